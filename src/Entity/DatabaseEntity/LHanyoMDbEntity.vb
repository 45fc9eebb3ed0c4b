Imports exec_kanri_bat_2017.Intfs.DatabaseEntity

Namespace Entity.DatabaseEntity
    ''' <summary>
    ''' 汎用マスタ更新 (l_hanyo_m) の1行
    ''' </summary>
    Public Class LHanyoMDbEntity
        Implements ILHanyoMDbEntity

        ''' <summary>
        ''' Held as Decimal and not nullable, so a row whose value was never set reads 0. If this
        ''' type is given to DatabaseEntityManagerPostgres, GetMyTableNmae strips DbEntity to get
        ''' LHanyoM, puts an underscore before each capital but the first (L_Hanyo_M) and
        ''' upper-cases the result to L_HANYO_M.
        ''' </summary>
        Public Property MHanyoMUpdSeq As Decimal Implements ILHanyoMDbEntity.MHanyoMUpdSeq
        ''' <summary>
        ''' Each ToString member here is an auto-property with its own store, so setting the Decimal
        ''' beside it leaves it unchanged; code that writes one must also write the other if both
        ''' are read.
        ''' </summary>
        Public Property MHanyoMUpdSeqToString As String Implements ILHanyoMDbEntity.MHanyoMUpdSeqToString
        ''' <summary>
        ''' This member, MstDataStatKbn and the two MHanyoMUpdSeq members are the four this class
        ''' has beyond MHanyoMDbEntity, whose other members it repeats with the same names and
        ''' types.
        ''' </summary>
        Public Property MstUpdKbn As String Implements ILHanyoMDbEntity.MstUpdKbn
        Public Property MstDataStatKbn As String Implements ILHanyoMDbEntity.MstDataStatKbn
        ''' <summary>
        ''' Date and time are kept as strings, not DateTime, so nothing is parsed or range-checked
        ''' when they are set; their text is whatever the writer puts in.
        ''' </summary>
        Public Property AddDateTime As String Implements ILHanyoMDbEntity.AddDateTime
        Public Property UpdDateTime As String Implements ILHanyoMDbEntity.UpdDateTime
        Public Property HanyoCode As String Implements ILHanyoMDbEntity.HanyoCode
        Public Property HanyoKey As Decimal Implements ILHanyoMDbEntity.HanyoKey
        Public Property HanyoKeyToString As String Implements ILHanyoMDbEntity.HanyoKeyToString
        Public Property Key1Char As String Implements ILHanyoMDbEntity.Key1Char
        Public Property Key2Char As String Implements ILHanyoMDbEntity.Key2Char
        Public Property Key3Char As String Implements ILHanyoMDbEntity.Key3Char
        ''' <summary>
        ''' The key numbers are plain Decimal while the Naiyo numbers are Nullable(Of Decimal), so a
        ''' key number cannot hold Nothing and defaults to 0, and an unset key can't be told from a
        ''' real 0.
        ''' </summary>
        Public Property Key1Number As Decimal Implements ILHanyoMDbEntity.Key1Number
        Public Property Key1NumberToString As String Implements ILHanyoMDbEntity.Key1NumberToString
        Public Property Key2Number As Decimal Implements ILHanyoMDbEntity.Key2Number
        Public Property Key2NumberToString As String Implements ILHanyoMDbEntity.Key2NumberToString
        Public Property Key3Number As Decimal Implements ILHanyoMDbEntity.Key3Number
        Public Property Key3NumberToString As String Implements ILHanyoMDbEntity.Key3NumberToString
        Public Property Naiyo1Char As String Implements ILHanyoMDbEntity.Naiyo1Char
        Public Property Naiyo2Char As String Implements ILHanyoMDbEntity.Naiyo2Char
        Public Property Naiyo3Char As String Implements ILHanyoMDbEntity.Naiyo3Char
        Public Property Naiyo4Char As String Implements ILHanyoMDbEntity.Naiyo4Char
        Public Property Naiyo5Char As String Implements ILHanyoMDbEntity.Naiyo5Char
        ''' <summary>
        ''' HasValue is False when no value is held, and reading Value then throws
        ''' InvalidOperationException, so check HasValue or use GetValueOrDefault first.
        ''' </summary>
        Public Property Naiyo1Number As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo1Number
        Public Property Naiyo1NumberToString As String Implements ILHanyoMDbEntity.Naiyo1NumberToString
        Public Property Naiyo2Number As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo2Number
        Public Property Naiyo2NumberToString As String Implements ILHanyoMDbEntity.Naiyo2NumberToString
        Public Property Naiyo3Number As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo3Number
        Public Property Naiyo3NumberToString As String Implements ILHanyoMDbEntity.Naiyo3NumberToString
        Public Property Naiyo4Number As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo4Number
        Public Property Naiyo4NumberToString As String Implements ILHanyoMDbEntity.Naiyo4NumberToString
        Public Property Naiyo5Number As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo5Number
        Public Property Naiyo5NumberToString As String Implements ILHanyoMDbEntity.Naiyo5NumberToString
        ''' <summary>
        ''' The Float members are Nullable(Of Decimal) like the Number ones, so fractional digits
        ''' are kept exactly in base ten rather than as a binary floating value.
        ''' </summary>
        Public Property Naiyo1Float As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo1Float
        Public Property Naiyo1FloatToString As String Implements ILHanyoMDbEntity.Naiyo1FloatToString
        Public Property Naiyo2Float As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo2Float
        Public Property Naiyo2FloatToString As String Implements ILHanyoMDbEntity.Naiyo2FloatToString
        Public Property Naiyo3Float As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo3Float
        Public Property Naiyo3FloatToString As String Implements ILHanyoMDbEntity.Naiyo3FloatToString
        Public Property Naiyo4Float As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo4Float
        Public Property Naiyo4FloatToString As String Implements ILHanyoMDbEntity.Naiyo4FloatToString
        Public Property Naiyo5Float As Nullable(Of Decimal) Implements ILHanyoMDbEntity.Naiyo5Float
        Public Property Naiyo5FloatToString As String Implements ILHanyoMDbEntity.Naiyo5FloatToString
        Public Property Naiyo1Kbn As String Implements ILHanyoMDbEntity.Naiyo1Kbn
        Public Property Naiyo2Kbn As String Implements ILHanyoMDbEntity.Naiyo2Kbn
        Public Property Naiyo3Kbn As String Implements ILHanyoMDbEntity.Naiyo3Kbn
        Public Property Naiyo4Kbn As String Implements ILHanyoMDbEntity.Naiyo4Kbn
        Public Property Naiyo5Kbn As String Implements ILHanyoMDbEntity.Naiyo5Kbn

    End Class
End Namespace

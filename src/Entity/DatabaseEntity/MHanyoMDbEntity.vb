Imports exec_kanri_bat_2017.Intfs.DatabaseEntity

Namespace Entity.DatabaseEntity
    ''' <summary>
    ''' 汎用マスタ (m_hanyo_m) の1行
    ''' </summary>
    Public Class MHanyoMDbEntity
        Implements IMHanyoMDbEntity

        ''' <summary>
        ''' Each property implements an IMHanyoMDbEntity member, so a rename or type change has to
        ''' be made in the interface as well. Given to DatabaseEntityManagerPostgres,
        ''' MHanyoMDbEntity becomes MHanyoM, then M_Hanyo_M, then M_HANYO_M.
        ''' </summary>
        Public Property HanyoCode As String Implements IMHanyoMDbEntity.HanyoCode
        ''' <summary>
        ''' A plain Decimal, so it defaults to 0 and cannot hold Nothing. HanyoKeyToString is a
        ''' separate auto-property that setting this one does not change.
        ''' </summary>
        Public Property HanyoKey As Decimal Implements IMHanyoMDbEntity.HanyoKey
        Public Property HanyoKeyToString As String Implements IMHanyoMDbEntity.HanyoKeyToString
        ''' <summary>
        ''' Kept as strings rather than DateTime, so no format or range is enforced when they are
        ''' set.
        ''' </summary>
        Public Property AddDateTime As String Implements IMHanyoMDbEntity.AddDateTime
        Public Property UpdDateTime As String Implements IMHanyoMDbEntity.UpdDateTime
        Public Property Key1Char As String Implements IMHanyoMDbEntity.Key1Char
        Public Property Key2Char As String Implements IMHanyoMDbEntity.Key2Char
        Public Property Key3Char As String Implements IMHanyoMDbEntity.Key3Char
        ''' <summary>
        ''' Unlike the Naiyo numbers below, the key numbers are not nullable, so an unset key reads
        ''' 0 and can't be told apart from a stored 0.
        ''' </summary>
        Public Property Key1Number As Decimal Implements IMHanyoMDbEntity.Key1Number
        Public Property Key1NumberToString As String Implements IMHanyoMDbEntity.Key1NumberToString
        Public Property Key2Number As Decimal Implements IMHanyoMDbEntity.Key2Number
        Public Property Key2NumberToString As String Implements IMHanyoMDbEntity.Key2NumberToString
        Public Property Key3Number As Decimal Implements IMHanyoMDbEntity.Key3Number
        Public Property Key3NumberToString As String Implements IMHanyoMDbEntity.Key3NumberToString
        Public Property Naiyo1Char As String Implements IMHanyoMDbEntity.Naiyo1Char
        Public Property Naiyo2Char As String Implements IMHanyoMDbEntity.Naiyo2Char
        Public Property Naiyo3Char As String Implements IMHanyoMDbEntity.Naiyo3Char
        Public Property Naiyo4Char As String Implements IMHanyoMDbEntity.Naiyo4Char
        Public Property Naiyo5Char As String Implements IMHanyoMDbEntity.Naiyo5Char
        ''' <summary>
        ''' Nullable, so HasValue is False when no value is held; reading Value in that case throws
        ''' InvalidOperationException, so test HasValue or use GetValueOrDefault.
        ''' </summary>
        Public Property Naiyo1Number As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo1Number
        Public Property Naiyo1NumberToString As String Implements IMHanyoMDbEntity.Naiyo1NumberToString
        Public Property Naiyo2Number As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo2Number
        Public Property Naiyo2NumberToString As String Implements IMHanyoMDbEntity.Naiyo2NumberToString
        Public Property Naiyo3Number As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo3Number
        Public Property Naiyo3NumberToString As String Implements IMHanyoMDbEntity.Naiyo3NumberToString
        Public Property Naiyo4Number As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo4Number
        Public Property Naiyo4NumberToString As String Implements IMHanyoMDbEntity.Naiyo4NumberToString
        Public Property Naiyo5Number As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo5Number
        Public Property Naiyo5NumberToString As String Implements IMHanyoMDbEntity.Naiyo5NumberToString
        ''' <summary>
        ''' Held as Nullable(Of Decimal) despite the Float name, so fractional values keep their
        ''' exact base-ten digits instead of a binary approximation.
        ''' </summary>
        Public Property Naiyo1Float As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo1Float
        Public Property Naiyo1FloatToString As String Implements IMHanyoMDbEntity.Naiyo1FloatToString
        Public Property Naiyo2Float As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo2Float
        Public Property Naiyo2FloatToString As String Implements IMHanyoMDbEntity.Naiyo2FloatToString
        Public Property Naiyo3Float As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo3Float
        Public Property Naiyo3FloatToString As String Implements IMHanyoMDbEntity.Naiyo3FloatToString
        Public Property Naiyo4Float As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo4Float
        Public Property Naiyo4FloatToString As String Implements IMHanyoMDbEntity.Naiyo4FloatToString
        Public Property Naiyo5Float As Nullable(Of Decimal) Implements IMHanyoMDbEntity.Naiyo5Float
        Public Property Naiyo5FloatToString As String Implements IMHanyoMDbEntity.Naiyo5FloatToString
        ''' <summary>
        ''' Plain string auto-properties that accept any text, Nothing included, with no check when
        ''' set.
        ''' </summary>
        Public Property Naiyo1Kbn As String Implements IMHanyoMDbEntity.Naiyo1Kbn
        Public Property Naiyo2Kbn As String Implements IMHanyoMDbEntity.Naiyo2Kbn
        Public Property Naiyo3Kbn As String Implements IMHanyoMDbEntity.Naiyo3Kbn
        Public Property Naiyo4Kbn As String Implements IMHanyoMDbEntity.Naiyo4Kbn
        Public Property Naiyo5Kbn As String Implements IMHanyoMDbEntity.Naiyo5Kbn

    End Class
End Namespace

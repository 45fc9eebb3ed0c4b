Namespace Intfs.DatabaseEntity
    ''' <summary>
    ''' 汎用マスタテーブルアクセスインターフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IMHanyoMDbEntity


        ''' <summary> 汎用コード </summary>
        Property HanyoCode As String
        ''' <summary> 汎用キー </summary>
        Property HanyoKey As Decimal
        ''' <summary> 汎用キーの出力用 </summary>
        Property HanyoKeyToString As String
        ''' <summary> 追加日時 </summary>
        Property AddDateTime As String
        ''' <summary> 更新日時 </summary>
        Property UpdDateTime As String
        ''' <summary> キー１（文字） </summary>
        Property Key1Char As String
        ''' <summary> キー２（文字） </summary>
        Property Key2Char As String
        ''' <summary> キー３（文字） </summary>
        Property Key3Char As String
        ''' <summary> キー１（数値） </summary>
        Property Key1Number As Decimal
        ''' <summary> キー１（数値）の出力用 </summary>
        Property Key1NumberToString As String
        ''' <summary> キー２（数値） </summary>
        Property Key2Number As Decimal
        ''' <summary> キー２（数値）の出力用 </summary>
        Property Key2NumberToString As String
        ''' <summary> キー３（数値） </summary>
        Property Key3Number As Decimal
        ''' <summary> キー３（数値）の出力用 </summary>
        Property Key3NumberToString As String
        ''' <summary> 内容１（文字） </summary>
        Property Naiyo1Char As String
        ''' <summary> 内容２（文字） </summary>
        Property Naiyo2Char As String
        ''' <summary> 内容３（文字） </summary>
        Property Naiyo3Char As String
        ''' <summary> 内容４（文字） </summary>
        Property Naiyo4Char As String
        ''' <summary> 内容５（文字） </summary>
        Property Naiyo5Char As String
        ''' <summary> 内容１（数値） </summary>
        Property Naiyo1Number As Nullable(Of Decimal)
        ''' <summary> 内容１（数値）の出力用 </summary>
        Property Naiyo1NumberToString As String
        ''' <summary> 内容２（数値） </summary>
        Property Naiyo2Number As Nullable(Of Decimal)
        ''' <summary> 内容２（数値）の出力用 </summary>
        Property Naiyo2NumberToString As String
        ''' <summary> 内容３（数値） </summary>
        Property Naiyo3Number As Nullable(Of Decimal)
        ''' <summary> 内容３（数値）の出力用 </summary>
        Property Naiyo3NumberToString As String
        ''' <summary> 内容４（数値） </summary>
        Property Naiyo4Number As Nullable(Of Decimal)
        ''' <summary> 内容４（数値）の出力用 </summary>
        Property Naiyo4NumberToString As String
        ''' <summary> 内容５（数値） </summary>
        Property Naiyo5Number As Nullable(Of Decimal)
        ''' <summary> 内容５（数値）の出力用 </summary>
        Property Naiyo5NumberToString As String
        ''' <summary> 内容１（小数） </summary>
        Property Naiyo1Float As Nullable(Of Decimal)
        ''' <summary> 内容１（小数）の出力用 </summary>
        Property Naiyo1FloatToString As String
        ''' <summary> 内容２（小数） </summary>
        Property Naiyo2Float As Nullable(Of Decimal)
        ''' <summary> 内容２（小数）の出力用 </summary>
        Property Naiyo2FloatToString As String
        ''' <summary> 内容３（小数） </summary>
        Property Naiyo3Float As Nullable(Of Decimal)
        ''' <summary> 内容３（小数）の出力用 </summary>
        Property Naiyo3FloatToString As String
        ''' <summary> 内容４（小数） </summary>
        Property Naiyo4Float As Nullable(Of Decimal)
        ''' <summary> 内容４（小数）の出力用 </summary>
        Property Naiyo4FloatToString As String
        ''' <summary> 内容５（小数） </summary>
        Property Naiyo5Float As Nullable(Of Decimal)
        ''' <summary> 内容５（小数）の出力用 </summary>
        Property Naiyo5FloatToString As String
        ''' <summary> 内容１（区分） </summary>
        Property Naiyo1Kbn As String
        ''' <summary> 内容２（区分） </summary>
        Property Naiyo2Kbn As String
        ''' <summary> 内容３（区分） </summary>
        Property Naiyo3Kbn As String
        ''' <summary> 内容４（区分） </summary>
        Property Naiyo4Kbn As String
        ''' <summary> 内容５（区分） </summary>
        Property Naiyo5Kbn As String

    End Interface
End Namespace

Namespace Intfs.DatabaseEntity
    ''' <summary>
    ''' 汎用ヘッダーテーブルアクセスインターフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface IMHanyoHDbEntity


        ''' <summary> 汎用コード </summary>
        Property HanyoCode As String
        ''' <summary> 追加日時 </summary>
        Property AddDateTime As String
        ''' <summary> 更新日時 </summary>
        Property UpdDateTime As String
        ''' <summary> 汎用名称 </summary>
        Property HanyoName As String

    End Interface

End Namespace

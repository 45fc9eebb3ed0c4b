Namespace Intfs.DatabaseEntity
''' <summary>
'''仕分マトリックスマスタDBEntityI/F
''' </summary>
Public Interface IMSiwakeMtrxDbEntity

    ''' <summary>HT基地局番号</summary>
    Property HtBaseNo() As String

    ''' <summary>サービスレベル</summary>
    Property ServiceLevel() As String

    ''' <summary>受付け日</summary>
    Property AcceptDate() As String

    ''' <summary>区分</summary>
    Property Kbn() As String

    ''' <summary>FILLER</summary>
    Property Filler() As String

    ''' <summary>作成日付（西暦年月日時分秒）</summary>
    Property CreateDate() As String

End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
'''仕分郵便マスタDBEntityI/F
''' </summary>
Public Interface IMSiwakeYubinDbEntity

    ''' <summary>レコード区分</summary>
    Property RecordKbn() As String

    ''' <summary>キーコード</summary>
    Property KeyCode() As String

    ''' <summary>仕分けコード-T･Q</summary>
    Property SiwakeCodeTq() As String

    ''' <summary>仕分けコード-M･L</summary>
    Property SiwakeCodeMl() As String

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

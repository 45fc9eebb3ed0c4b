Namespace Intfs.DatabaseEntity
''' <summary>
'''出荷指示カスタムテーブルDBEntityI/F
''' </summary>
Public Interface ITSyukaSijiCustomDbEntity

    ''' <summary>取込日付（YYYYMMDD）</summary>
    Property TorikomiDate() As String

    ''' <summary>取込回数</summary>
    Property TorikomiKaisu() As Decimal

    ''' <summary>取込回数(文字列)</summary>
    Property TorikomiKaisuToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
'''送り状発行テーブルDBEntityI/F
''' </summary>
Public Interface ITOkurijoHakoDbEntity

    ''' <summary>取込日付（YYYYMMDD）</summary>
    Property TorikomiDate() As String

    ''' <summary>取込回数</summary>
    Property TorikomiKaisu() As Decimal

    ''' <summary>取込回数(文字列)</summary>
    Property TorikomiKaisuToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>送り状発行M_送り状連番</summary>
    Property OkurijoHakoM() As Decimal

    ''' <summary>送り状発行M_送り状連番(文字列)</summary>
    Property OkurijoHakoMToString() As String

    ''' <summary>送り状発行M_送り状番号</summary>
    Property OkurijoBango() As String

    ''' <summary>送り状発行P①_送り状連番</summary>
    Property OkurijoHakoSeq() As Decimal

    ''' <summary>送り状発行P①_送り状連番(文字列)</summary>
    Property OkurijoHakoSeqToString() As String

    ''' <summary>送り状発行P①_送り込み種別</summary>
    Property OkurijoHakoKbn() As String

    ''' <summary>送り状発行P①_出荷予定STRK済フラグ</summary>
    Property SyukaYoteiStrkFlag() As String

    ''' <summary>送り状発行P①_出荷予定STRK済Seq番号</summary>
    Property SyukaYoteiStrkSeq() As Decimal

    ''' <summary>送り状発行P①_出荷予定STRK済Seq番号(文字列)</summary>
    Property SyukaYoteiStrkSeqToString() As String

    ''' <summary>送り状発行P①_出荷予定STRK済実行日時</summary>
    Property SyukaYoteiStrkDate() As String

    ''' <summary>送り状発行P②_出荷結果STRK済フラグ</summary>
    Property SyukaKekaStrkFlag() As String

    ''' <summary>送り状発行P②_出荷結果STRK済Seq番号</summary>
    Property SyukaKekaStrkSeq() As Decimal

    ''' <summary>送り状発行P②_出荷結果STRK済Seq番号(文字列)</summary>
    Property SyukaKekaStrkSeqToString() As String

    ''' <summary>送り状発行P②_出荷結果STRK済実行日時</summary>
    Property SyukaKekaStrkDate() As String

    ''' <summary>送り状発行P②_送り状送信済フラグ</summary>
    Property OkurijoKenpinFlag() As String

End Interface
End Namespace

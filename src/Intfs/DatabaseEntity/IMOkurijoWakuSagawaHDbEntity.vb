Namespace Intfs.DatabaseEntity
''' <summary>
'''送り状枠佐川ヘッダマスタDBEntityI/F
''' </summary>
Public Interface IMOkurijoWakuSagawaHDbEntity

    ''' <summary>送り状種別</summary>
    Property OkurijoSyubetu() As String

    ''' <summary>運賃請求書コード</summary>
    Property UnchinSksCode() As String

    ''' <summary>運賃請求書コード枝番</summary>
    Property UnchinSksCodeEda() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

    ''' <summary>送り状番号</summary>
    Property OkurijoBango() As String

End Interface
End Namespace

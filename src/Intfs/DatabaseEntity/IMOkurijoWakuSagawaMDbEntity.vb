Namespace Intfs.DatabaseEntity
''' <summary>
'''送り状枠佐川マスタDBEntityI/F
''' </summary>
Public Interface IMOkurijoWakuSagawaMDbEntity

    ''' <summary>送り状種別</summary>
    Property OkurijoSyubetu() As String

    ''' <summary>運賃請求書コード</summary>
    Property UnchinSksCode() As String

    ''' <summary>運賃請求書コード枝番</summary>
    Property UnchinSksCodeEda() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>明細Seq</summary>
    Property MeisaiSeq() As Decimal

    ''' <summary>明細Seq(文字列)</summary>
    Property MeisaiSeqToString() As String

    ''' <summary>送り状番号FROM</summary>
    Property OkurijoBangoF() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

    ''' <summary>送り状番号TO</summary>
    Property OkurijoBangoT() As String

    ''' <summary>接続数</summary>
    Property OkurijoBangoSuryo() As Decimal

    ''' <summary>接続数(文字列)</summary>
    Property OkurijoBangoSuryoToString() As String

    ''' <summary>取得日付</summary>
    Property GetDate() As String

    ''' <summary>取得時間</summary>
    Property GetTime() As String

    ''' <summary>有効期限</summary>
    Property YukoKigen() As String

    ''' <summary>使用済フラグ</summary>
    Property UsedFlg() As String

End Interface
End Namespace

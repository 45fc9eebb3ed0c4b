Namespace Intfs.DatabaseEntity
''' <summary>
'''安心決済テーブルDBEntityI/F
''' </summary>
Public Interface ITAnsinKessaiDbEntity

    ''' <summary>取込日付（YYYYMMDD）</summary>
    Property TorikomiDate() As String

    ''' <summary>取込回数</summary>
    Property TorikomiKaisu() As Decimal

    ''' <summary>取込回数(文字列)</summary>
    Property TorikomiKaisuToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>【安心決済】受付番号</summary>
    Property AskUketukeBango() As String

    ''' <summary>【安心決済】掛売店コード</summary>
    Property AskKameitenCode() As String

    ''' <summary>【安心決済】注文日時</summary>
    Property AskChumonDate() As String

    ''' <summary>【安心決済】取引先(ER:85hanz)</summary>
    Property AskTorihikisakiName() As String

    ''' <summary>【安心決済】「掛売り決済後の請求金額 教育関連用」の額</summary>
    Property AskKesaiKingaku() As Nullable(Of Decimal)

    ''' <summary>【安心決済】決済金額(文字列)</summary>
    Property AskKesaiKingakuToString() As String

    ''' <summary>【安心決済】カイインID（旧：お客さまID)</summary>
    Property AskKaiinId() As String

    ''' <summary>与信取得対象外フラグ</summary>
    Property YosinSyutokuErrorFlag() As String

    ''' <summary>出荷登録対象外フラグ</summary>
    Property SyukaTourokuErrorFlag() As String


End Interface
End Namespace

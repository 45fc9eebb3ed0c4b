Namespace Intfs.DatabaseEntity
''' <summary>
'''仮訪・確訪テーブルDBEntityI/F
''' </summary>
Public Interface ITKarihoKakuhoDbEntity

    ''' <summary>仮訪・確訪取込履歴SEQ</summary>
    Property KkTorikomiRirekiSeq() As Decimal

    ''' <summary>仮訪・確訪取込履歴SEQ(文字列)</summary>
    Property KkTorikomiRirekiSeqToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>仮訪確訪区分</summary>
    Property KarihoKakuhoKbn() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

    ''' <summary>送り状種別</summary>
    Property OkurijoSyubetu() As String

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

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>センターコード</summary>
    Property CenterCode() As String

    ''' <summary>変更されたデータか</summary>
    Property HenkoFlag() As String

    ''' <summary>エラーがあるか</summary>
    Property exec_kanri_bat_2017ErrorFlag() As String

    ''' <summary>与信データ取得のエラーがあるか</summary>
    Property YosinSyutokuErrorFlag() As String

    ''' <summary>与信データ取り消しのエラーがあるか</summary>
    Property YosinTorikesiErrorFlag() As String

End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
'''払票発行テーブルDBEntityI/F
''' </summary>
Public Interface ITHaraihyoHakoDbEntity

    ''' <summary>取込日付（YYYYMMDD）</summary>
    Property TorikomiDate() As String

    ''' <summary>取込回数</summary>
    Property TorikomiKaisu() As Decimal

    ''' <summary>取込回数(文字列)</summary>
    Property TorikomiKaisuToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>払票発行回数</summary>
    Property HaraihyoHakoKaisu() As String

    ''' <summary>払票発行日（YYYYMMDD)</summary>
    Property HaraihyoHakoDate() As String

    ''' <summary>払票発行時間(HHMMSS)</summary>
    Property HaraihyoHakoTime() As String

    ''' <summary>運賃請求書コード</summary>
    Property UnchinSksCode() As String

    ''' <summary>運賃請求書コード枝番</summary>
    Property UnchinSksCodeEda() As String

    ''' <summary>運賃管理番号</summary>
    Property UnchinKanriBango() As String

    ''' <summary>出荷日（6桁）</summary>
    Property SyukaDate() As String

    ''' <summary>送り状番号</summary>
    Property OkurijoBango() As String

    ''' <summary>DIK_お客様番号</summary>
    Property DikOkyakuBango() As String

    ''' <summary>DIK_ご照会番号</summary>
    Property DikKakuninBango() As String

    ''' <summary>DIK_支払期限</summary>
    Property DikSiharaiKigen() As String

    ''' <summary>払票OCR情報</summary>
    Property HaraihyoOcrInfo() As String

    ''' <summary>払票バーコード情報</summary>
    Property HaraihyoBarcodeInfo() As String

    ''' <summary>払票発行PGSeq</summary>
    Property HaraihyoHakoSeq() As Decimal

    ''' <summary>払票発行PGSeq(文字列)</summary>
    Property HaraihyoHakoSeqToString() As String

    ''' <summary>DIK_PG取込済フラグ</summary>
    Property DikStrkFlag() As String

    ''' <summary>DIK_PG取込済みSeq番号</summary>
    Property DikStrkSeq() As Decimal

    ''' <summary>DIK_PG取込済みSeq番号(文字列)</summary>
    Property DikStrkSeqToString() As String

    ''' <summary>DIK_PG取込済み実行日時</summary>
    Property DikStrkDate() As String

End Interface
End Namespace

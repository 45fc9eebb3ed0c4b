'''====================================================================================
''' System      : 送り状発行システム
''' ClassName   : "ILHaraihyoHakoDbEntity.vb"
''' Description : Iテーブルデータアクセスインターフェイス（集計表発行）
'''====================================================================================
Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' Summary-sheet issue record keyed by HaraihyoHakoSeq, holding the F and T label-number range
    ''' it covers. Decimal fields have string twins for output.
    ''' </summary>
    Public Interface ILHaraihyoHakoDbEntity

        ''' <summary> 集計表発行№ </summary>
        Property HaraihyoHakoSeq As Decimal
        ''' <summary> 集計表発行№ </summary>
        Property HaraihyoHakoSeqToString As String
        ''' <summary> 運賃請求書コード </summary>
        Property UnchinSksCode As String
        ''' <summary> 運賃請求書コード枝番 </summary>
        Property UnchinSksCodeEda As String
        ''' <summary> 送り状種別 </summary>
        Property OkurijoSyubetu As String
        ''' <summary> 出荷拠点コード </summary>
        Property SyukaKyoten As String
        ''' <summary> 請求書発行日 </summary>
        Property HaraihyoHakoDate As String
        ''' <summary>  請求書発行時刻 </summary>
        Property HaraihyoHakoTime As String
        ''' <summary> 請求書発行枚数 </summary>
        Property HaraihyoHakoMaisu As Decimal
        ''' <summary> 請求書発行枚数 </summary>
        Property HaraihyoHakoMaisuToString As String
        ''' <summary> F送り状番号 </summary>
        Property OkurijoBangoF As String
        ''' <summary> T送り状番号 </summary>
        Property OkurijoBangoT As String
        ''' <summary> 管理拠点判定フラグ </summary>
        Property KanriKyotenFlag As String

    End Interface

End Namespace

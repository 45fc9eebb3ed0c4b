'''====================================================================================
''' System      : 送り状発行システム
''' ClassName   : "ILOkurijoHakoMDbEntity.vb"
''' Description : Iテーブルデータアクセスインターフェイス（送り状発行БMテーブル）
'''====================================================================================
Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' Detail record keyed by OkurijoHakoSeq, holding the F and T label-number range. Each Decimal
    ''' has a string twin for output.
    ''' </summary>
    Public Interface ILOkurijoHakoMDbEntity

        ''' <summary> 送り状発行№ </summary>
        Property OkurijoHakoSeq As Decimal
        ''' <summary> 送り状発行№の出力用 </summary>
        Property OkurijoHakoSeqToString As String
        ''' <summary> 出荷拠点コード </summary>
        Property SyukaKyoten As String
        ''' <summary> 運賃請求書コード </summary>
        Property UnchinSksCode As String
        ''' <summary> 運賃請求書枝番 </summary>
        Property UnchinSksCodeEda As String
        ''' <summary> 送り状種別 </summary>
        Property OkurijoSyubetu As String
        ''' <summary> F送り状番号 </summary>
        Property OkurijoBangoF As String
        ''' <summary> T送り状番号 </summary>
        Property OkurijoBangoT As String

    End Interface
End Namespace

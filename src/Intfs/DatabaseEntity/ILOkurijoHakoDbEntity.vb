'''====================================================================================
''' System      : 送り状発行システム
''' ClassName   : "ILOkurijoHakoDbEntity.vb"
''' Description : Iテーブルデータアクセスインターフェイス（送り状発行ヘッダ）
'''====================================================================================
Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' Label-issue header sharing OkurijoHakoSeq with the detail record. TorikomiKaisu,
    ''' OkurijoHakoMaisu and SyukaSijiKensu are Decimal, each with a string twin for output.
    ''' OkurijoSyubetu and CoolKbn are stored as codes in strings.
    ''' </summary>
    Public Interface ILOkurijoHakoDbEntity

        ''' <summary> 送り状発行№ </summary>
        Property OkurijoHakoSeq As Decimal
        ''' <summary> 送り状発行№の出力用 </summary>
        Property OkurijoHakoSeqToString As String
        ''' <summary> 出荷拠点コード </summary>
        Property SyukaKyoten As String
        ''' <summary> 送り状発行日 </summary>
        Property OkurijoHakoDate As String
        ''' <summary> 送り状発行時刻 </summary>
        Property OkurijoHakoTime As String
        ''' <summary> 取込み年月日 </summary>
        Property TorikomiDate As String
        ''' <summary> 取込み回数 </summary>
        Property TorikomiKaisu As Decimal
        ''' <summary> 取込み回数 </summary>
        Property TorikomiKaisuToString As String
        ''' <summary> 送り状種別 </summary>
        Property OkurijoSyubetu As String
        ''' <summary> クール区分 </summary>
        Property CoolKbn As String
        ''' <summary> 送り状発行枚数 </summary>
        Property OkurijoHakoMaisu As Decimal
        ''' <summary> 送り状発行枚数 </summary>
        Property OkurijoHakoMaisuToString As String
        ''' <summary> 集荷指示件数 </summary>
        Property SyukaSijiKensu As Decimal
        ''' <summary> 集荷指示件数 </summary>
        Property SyukaSijiKensuToString As String
        ''' <summary> 送り状発行区分 </summary>
        Property OkurijoHakoKbn As String
        ''' <summary> 管理拠点判定フラグ </summary>
        Property KanriKyotenFlag As String

    End Interface

End Namespace

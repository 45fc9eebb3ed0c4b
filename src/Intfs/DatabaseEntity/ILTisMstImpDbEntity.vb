Namespace Intfs.DatabaseEntity
    ''' <summary>
    ''' マスタ取込み履歴（L）テーブルアクセスインターフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface ILTisMstImpDbEntity


        ''' <summary> 取込み履歴№ </summary>
        Property TisTorikomiRirekiSeq As Decimal
        ''' <summary> 取込み履歴№の出力用 </summary>
        Property TisTorikomiRirekiSeqToString As String
        ''' <summary> 出荷拠点コード </summary>
        Property SyukaKyoten As String
        ''' <summary> 取込み年月日 </summary>
        Property TorikomiDate As String
        ''' <summary> 取込み時刻 </summary>
        Property TorikomiTime As String
        ''' <summary> 取込み回数 </summary>
        Property TorikomiKaisu As Decimal
        ''' <summary> 取込み回数の出力用 </summary>
        Property TorikomiKaisuToString As String
        ''' <summary> 取込み成功件数 </summary>
        Property TrkmSeijoKensu As Decimal
        ''' <summary> 取込み成功件数の出力用 </summary>
        Property TrkmSeijoKensuToString As String
        ''' <summary> 取込み警告件数 </summary>
        Property TrkmKekokuKensu As Decimal
        ''' <summary> 取込み警告件数の出力用 </summary>
        Property TrkmKekokuKensuToString As String
        ''' <summary> 取込み異常件数 </summary>
        Property TrkmIjouKensu As Decimal
        ''' <summary> 取込み異常件数の出力用 </summary>
        Property TrkmIjouKensuToString As String
        ''' <summary> 取込み警告フラグ </summary>
        Property TorikomiKeikokuFlag As String
        ''' <summary> コード(MIN値） </summary>
        Property TisMinCode As String
        ''' <summary> コード(MAX値） </summary>
        Property TisMaxCode As String

    End Interface
End Namespace

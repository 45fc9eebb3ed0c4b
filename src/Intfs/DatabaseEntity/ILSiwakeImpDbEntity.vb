Namespace Intfs.DatabaseEntity
    ''' <summary>
    ''' 仕訳マスタ取込（L）テーブルアクセス用インタフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface ILSiwakeImpDbEntity


        ''' <summary> 取込み№ </summary>
        Property SiwakeImpSeq As Decimal
        ''' <summary> 取込み№の出力用 </summary>
        Property SiwakeImpSeqToString As String
        ''' <summary> 取込み年月日 </summary>
        Property TorikomiDate As String
        ''' <summary> 取込み時刻 </summary>
        Property TorikomiTime As String
        ''' <summary> 取込み件数（仕訳） </summary>
        Property TorikomiKensuSwk As Decimal
        ''' <summary> 取込み件数（仕訳）の出力用 </summary>
        Property TorikomiKensuSwkToString As String
        ''' <summary> 取込み件数（勘定科目（Ｖ_仕訳科目_L）） </summary>
        Property TorikomiKensuSvl As Decimal
        ''' <summary> 取込み件数（勘定科目（Ｖ_仕訳科目_L））の出力用 </summary>
        Property TorikomiKensuSvlToString As String
        ''' <summary> 仕訳CD枝番№  </summary>
        Property TorikomiKensuJis As Decimal
        ''' <summary> 仕訳CD枝番№の出力用  </summary>
        Property TorikomiKensuJisToString As String
        ''' <summary> 取込み件数（自動仕訳マトリックス） </summary>
        Property TorikomiKensuMtrx As Decimal
        ''' <summary> 取込み件数（自動仕訳マトリックス）の出力用 </summary>
        Property TorikomiKensuMtrxToString As String
        ''' <summary> 創作日付 </summary>
        Property CreateDate As String

    End Interface
End Namespace

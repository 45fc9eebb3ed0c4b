Namespace Intfs.DatabaseEntity
    ''' <summary>
    ''' 仕訳マスタ取込（L）テーブルアクセス用インタフェース
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface ILSeinoSiwakemstImpDbEntity


        ''' <summary> 取込み№ </summary>
        Property SeinoImpSeq As Decimal
        ''' <summary> 取込み№の出力用 </summary>
        Property SeinoImpSeqToString As String
        ''' <summary> 取込み年月日 </summary>
        Property TorikomiDate As String
        ''' <summary> 取込み時刻 </summary>
        Property TorikomiTime As String
        ''' <summary> 取込み区分 </summary>
        Property TorikomiKbn As String
        ''' <summary> 取込み件数 </summary>
        Property TorikomiKensuSeino As Nullable(Of Decimal)
        ''' <summary> 取込み件数の出力用 </summary>
        Property TorikomiKensuSeinoToString As String

    End Interface
End Namespace

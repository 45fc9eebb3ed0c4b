Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' 出荷登録処理履歴（ヘッダ）アクセス用インターフェース
    ''' </summary>
    Public Interface ILShukaTorokuShoriRirekiDbEntity

        ''' <summary> 出荷登録処理№ </summary>
        Property ShukaTorokuShoriSeq() As Decimal
        ''' <summary> 出荷登録処理№(出力用) </summary>
        Property ShukaTorokuShoriSeqToString() As String
        ''' <summary> 処理日 </summary>
        Property ShoriDate() As String
        ''' <summary> 処理時刻 </summary>
        Property ShoriTime() As String
        ''' <summary> 処理回数 </summary>
        Property ShoriKaisu() As Decimal
        ''' <summary> 処理回数(出力用)  </summary>
        Property ShoriKaisuToString() As String
        ''' <summary> 処理件数_正常 </summary>
        Property ShoriSeijoKensu() As Decimal
        ''' <summary> 処理件数_正常(出力用) </summary>
        Property ShoriSeijoKensuToString() As String
        ''' <summary> 処理件数_異常 </summary>
        Property ShoriIjouKensu() As Decimal
        ''' <summary> 処理件数_異常(出力用) </summary>
        Property ShoriIjouKensuToString() As String

    End Interface
End Namespace

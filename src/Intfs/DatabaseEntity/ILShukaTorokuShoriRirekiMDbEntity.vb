Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' 出荷登録処理履歴（明細）アクセス用インターフェース
    ''' </summary>
    Public Interface ILShukaTorokuShoriRirekiMDbEntity

        ''' <summary> 出荷登録処理№ </summary>
        Property ShukaTorokuShoriSeq() As Decimal
        ''' <summary> 出荷登録処理№(出力用) </summary>
        Property ShukaTorokuShoriSeqToString() As String
        ''' <summary> 明細シーケンス </summary>
        Property MeisaiSeq() As Decimal
        ''' <summary> 明細シーケンス(出力用) </summary>
        Property MeisaiSeqToString() As String
        ''' <summary> 追加日時 </summary>
        Property AddDateTime() As String
        ''' <summary> 更新日時 </summary>
        Property UpdDateTime() As String
        ''' <summary> 加盟店コード </summary>
        Property AskKameitenCode() As String
        ''' <summary> 出荷指示№ </summary>
        Property SyukaSijiBango() As String
        ''' <summary> 送り状番号 </summary>
        Property OkurijoBango() As String
        ''' <summary> 結果コード </summary>
        Property AskKekaCode() As String
        ''' <summary> エラーコード </summary>
        Property AskErrorCode() As String
        ''' <summary> 送信日時 </summary>
        Property AskSousinDateTime() As String
        ''' <summary> エラーメッセージ </summary>
        Property ErrorMessage() As String
        ''' <summary> 出荷結果ストロークフラグ </summary>
        Property SyukaKekaStrkFlag() As String
        ''' <summary> 出荷結果ストローク№ </summary>
        Property SyukaKekaStrkSeq() As Decimal
        ''' <summary> 出荷結果ストローク№(出力用) </summary>
        Property SyukaKekaStrkSeqToString() As String
        ''' <summary> 出荷結果ストローク日 </summary>
        Property SyukaKekaStrkDate() As String

    End Interface
End Namespace

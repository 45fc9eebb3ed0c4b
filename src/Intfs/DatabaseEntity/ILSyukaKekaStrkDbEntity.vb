Namespace Intfs.DatabaseEntity
''' <summary>
''' Lテーブルアクセスインターフェース（出荷結果）
''' </summary>
''' <remarks></remarks>
Public Interface ILSyukaKekaStrkDbEntity
    ''' <summary>
    ''' 出荷結果ストローク№
    ''' </summary>
    ''' <value>出荷結果ストローク№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク№を返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkSeq As Decimal
    ''' <summary>
    ''' 出荷結果ストローク№
    ''' </summary>
    ''' <value>出荷結果ストローク№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク№を返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkSeqToString As String
    ''' <summary>
    ''' 出荷拠点コード
    ''' </summary>
    ''' <value>出荷拠点コードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷拠点コードを返す</returns>
    ''' <remarks></remarks>
    Property SyukaKyoten As String
    ''' <summary>
    ''' 出荷結果ストローク日
    ''' </summary>
    ''' <value>出荷結果ストローク日を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク日を返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkDate As String
    ''' <summary>
    ''' 出荷結果ストローク時刻
    ''' </summary>
    ''' <value>出荷結果ストローク時刻を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク時刻を返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkTime As String
    ''' <summary>
    ''' 出荷結果ストローク件数
    ''' </summary>
    ''' <value>出荷結果ストローク件数を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク件数を返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkKensu As Decimal
    ''' <summary>
    ''' 出荷結果ストローク件数
    ''' </summary>
    ''' <value>出荷結果ストローク件数を設定するための値を文字列で指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷結果ストローク件数を文字列で返す</returns>
    ''' <remarks></remarks>
    Property SyukaKekaStrkKensuToString As String
    ''' <summary>
    ''' 管理拠点判定フラグ
    ''' </summary>
    ''' <value>管理拠点判定フラグを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>管理拠点判定フラグを返す</returns>
    ''' <remarks></remarks>
    Property KanriKyotenFlag As String
    ''' <summary>
    ''' 備考
    ''' </summary>
    ''' <value>備考を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>備考を返す</returns>
    ''' <remarks></remarks>
    Property Biko As String

End Interface
End Namespace

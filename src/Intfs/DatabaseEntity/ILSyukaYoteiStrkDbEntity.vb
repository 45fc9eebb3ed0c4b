Namespace Intfs.DatabaseEntity
''' <summary>
''' Lテーブルアクセスインターフェース（出荷予定）
''' </summary>
''' <remarks></remarks>
Public Interface ILSyukaYoteiStrkDbEntity
    ''' <summary>
    ''' 出荷予定ストローク№
    ''' </summary>
    ''' <value>属性 property value の説明</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク№を返す</returns>
    ''' <remarks></remarks>
    Property SyukaYoteiStrkSeq As Decimal
    ''' <summary>
    ''' 出荷予定ストローク№
    ''' </summary>
    ''' <value>出荷予定ストローク№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク№を返す</returns>
    Property SyukaYoteiStrkSeqToString As String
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
    ''' 出荷予定ストローク日
    ''' </summary>
    ''' <value>出荷予定ストローク日を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク日を返す</returns>
    ''' <remarks></remarks>
    Property SyukaYoteiStrkDate As String
    ''' <summary>
    ''' 出荷予定ストローク時刻
    ''' </summary>
    ''' <value>出荷予定ストローク時刻を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク時刻を返す</returns>
    ''' <remarks></remarks>
    Property SyukaYoteiStrkTime As String
    ''' <summary>
    ''' 出荷予定ストローク件数
    ''' </summary>
    ''' <value>属性 property value の説明</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク件数を返す</returns>
    ''' <remarks></remarks>
    Property SyukaYoteiStrkKensu As Decimal
    ''' <summary>
    ''' 出荷予定ストローク件数
    ''' </summary>
    ''' <value>属性 property value の説明</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷予定ストローク件数を返す</returns>
    ''' <remarks></remarks>
    Property SyukaYoteiStrkKensuToString As String
    ''' <summary>
    ''' 管理拠点判定フラグ
    ''' </summary>
    ''' <value>管理拠点判定フラグを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>管理拠点判定フラグを返す</returns>
    ''' <remarks></remarks>
    Property KanriKyotenFlag() As String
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

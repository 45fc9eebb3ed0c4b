Namespace Intfs.DatabaseEntity
''' <summary>
''' 品種マスタテーブルアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface IMItemDbEntity
    ''' <summary>
    ''' 品種コード
    ''' </summary>
    ''' <value>品種コードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種コードを返す</returns>
    ''' <remarks></remarks>
    Property ItemCode As String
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
    ''' 追加日時
    ''' </summary>
    ''' <value>追加日時を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>追加日時を返す</returns>
    ''' <remarks></remarks>
    Property AddDateTime As String
    ''' <summary>
    ''' 更新日時
    ''' </summary>
    ''' <value>更新日時を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>更新日時を返す</returns>
    ''' <remarks></remarks>
    Property UpdDateTime As String
    ''' <summary>
    ''' 品種名称
    ''' </summary>
    ''' <value>品種名称を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種名称を返す</returns>
    ''' <remarks></remarks>
    Property ItemName As String
    ''' <summary>
    ''' 品種名称_品種バリエーション
    ''' </summary>
    ''' <value>品種名称_品種バリエーションを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種名称_品種バリエーションを返す</returns>
    ''' <remarks></remarks>
    Property ItemVariation As String
End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
''' 拠点マスタテーブルアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface IMKyotenDbEntity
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
    ''' 拠点名称
    ''' </summary>
    ''' <value>拠点名称を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>拠点名称を返す</returns>
    ''' <remarks></remarks>
    Property KyotenName As String
    ''' <summary>
    ''' パスワード
    ''' </summary>
    ''' <value>パスワードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>パスワードを返す</returns>
    ''' <remarks></remarks>
    Property Password As String
    ''' <summary>
    ''' 無効フラグ
    ''' </summary>
    ''' <value>無効フラグを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>無効フラグを返す</returns>
    ''' <remarks></remarks>
    Property MukouFlag As String
    ''' <summary>
    ''' B2アカウント（未使用）
    ''' </summary>
    ''' <value>B2アカウント（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>B2アカウント（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property B2Acount As String
    ''' <summary>
    ''' B2パスワード（未使用）
    ''' </summary>
    ''' <value>B2パスワード（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>B2パスワード（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property B2Password As String
    ''' <summary>
    ''' B2起動フラグ（未使用）
    ''' </summary>
    ''' <value>B2起動フラグ（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>B2起動フラグ（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property B2StartupFlag As String
    ''' <summary>
    ''' 発店コード（未使用）
    ''' </summary>
    ''' <value>発店コード（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>発店コード（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property HattenCode As String
    ''' <summary>
    ''' 転送先名（未使用）
    ''' </summary>
    ''' <value>転送先名（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>転送先名（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property TensyoName As String
    ''' <summary>
    ''' 使用期限（未使用）
    ''' </summary>
    ''' <value>使用期限（未使用）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>使用期限（未使用）を返す</returns>
    ''' <remarks></remarks>
    Property SiyouKigen As String
    ''' <summary>
    ''' 管理拠点判定フラグ
    ''' </summary>
    ''' <value>管理拠点判定フラグを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>管理拠点判定フラグを返す</returns>
    ''' <remarks></remarks>
    Property KanriKyotenFlag As String

End Interface
End Namespace

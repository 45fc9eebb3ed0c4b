Namespace Intfs.DatabaseEntity
''' <summary>
''' 品名マスタアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface IMHinNameDbEntity
    ''' <summary>
    ''' 品名コード
    ''' </summary>
    ''' <value>品名コードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品名コードを返す</returns>
    ''' <remarks></remarks>
    Property HinCode As String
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
    ''' 品名名
    ''' </summary>
    ''' <value>品名名を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品名名を返す</returns>
    ''' <remarks></remarks>
    Property HinName As String
    ''' <summary>
    ''' 荷扱い注意１
    ''' </summary>
    ''' <value>荷扱い注意１を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>荷扱い注意１を返す</returns>
    ''' <remarks></remarks>
    Property Niatsukai1 As String
    ''' <summary>
    ''' 荷扱い注意２
    ''' </summary>
    ''' <value>荷扱い注意２を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>荷扱い注意２を返す</returns>
    ''' <remarks></remarks>
    Property Niatsukai2 As String
    ''' <summary>
    ''' 記事欄
    ''' </summary>
    ''' <value>記事欄を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>記事欄を返す</returns>
    ''' <remarks></remarks>
    Property KijiRan As String
End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
''' 営業所マスタテーブルアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface IMEigyoshoDbEntity
    ''' <summary>
    ''' センターコード
    ''' </summary>
    ''' <value>センターコードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>センターコードを返す</returns>
    ''' <remarks></remarks>
    Property CenterCode As String
    ''' <summary>
    ''' 受付日付
    ''' </summary>
    ''' <value>受付日付を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>受付日付を返す</returns>
    ''' <remarks></remarks>
    Property AcceptDate As String
    ''' <summary>
    ''' センターカタカナ名
    ''' </summary>
    ''' <value>センターカタカナ名を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>センターカタカナ名を返す</returns>
    ''' <remarks></remarks>
    Property CenterName As String
    ''' <summary>
    ''' 仕訳コードカナ（ヘッダ）
    ''' </summary>
    ''' <value>仕訳コードカナ（ヘッダ）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>仕訳コードカナ（ヘッダ）を返す</returns>
    ''' <remarks></remarks>
    Property SiwakeCodeEt As String
End Interface
End Namespace

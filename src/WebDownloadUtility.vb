' Downloads one file over HTTP into a local folder through a shared WebClient, keeping every
' setting and the outcome in shared fields, so those fields describe one download at a time.
' Callers set DLURL, DLFileName, DLFileSavePath, Message and the proxy settings, then call
' Download, which only starts an asynchronous transfer. The progress handler writes StatusDisp,
' and the completion handler moves the result from Running to OK or Err and fills ErrMsg.
' DownloadFg wraps this into a blocking call that waits for the result, throws BaseException on
' anything but OK and always disposes the client. Option Compare Text makes the string equality
' tests here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Data
Imports System.Data.OleDb
Imports System.Net
Imports Ysd.SCat.Core.Exceptions
Imports Ysd.SCat.Core.Infrastructures


''' <summary>
''' ファイルダウンロード用のユーティリティ
''' </summary>
''' <remarks></remarks>
Public Class WebDownloadUtility

    ''' <summary>
    ''' プロキシ情報設定時の認証タイプを表す定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum menmProxyAuthType
        ''' <summary>
        ''' Download sets the client's Proxy to Nothing for this value, so the request goes straight
        ''' to the server.
        ''' </summary>
        NoProxy = 0
        ''' <summary>
        ''' The field's default selects this value, and Download leaves the WebClient's own proxy
        ''' untouched for it, the same as for any unknown number.
        ''' </summary>
        InternetOption = 1
        ''' <summary>
        ''' Download keeps the client's default proxy and gives it the current Windows user's
        ''' default credentials.
        ''' </summary>
        Windows = 2
        ''' <summary>
        ''' Download gives the proxy a NetworkCredential from ProxyUser and ProxyPassword, but only
        ''' when ProxyUser is not empty; NoProxy = False and SetNoProxy with anything but "1" both
        ''' choose this value.
        ''' </summary>
        Application = 3
    End Enum
    ''' <summary>
    ''' ダウンロード結果を表す定数
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum menmResult
        ''' <summary>
        ''' Set by the completion handler when the transfer ends with no error in its event
        ''' arguments.
        ''' </summary>
        OK = 0
        ''' <summary>
        ''' Initial value, and the value ClearStatus sets at the start of each download; DownloadFg
        ''' keeps waiting and CancelDownload acts only while the result is this.
        ''' </summary>
        Running = 1
        ''' <summary>
        ''' Set when DLURL is empty or when the completion handler receives an error; ErrMsg then
        ''' holds the reason.
        ''' </summary>
        Err = -1
        Warn = 9
    End Enum

    ''' <summary> ステータス表示 </summary>
    Public Shared Property StatusDisp As String
    ''' <summary>ダウンロードクライアント</summary>
    Private Shared mDownloadClient As WebClient = Nothing
    ''' <summary>「ダウンロード元URL未設定」メッセージ</summary>
    Private Const mcstrMsg_INIMst_DLURL As String = "ダウンロード元URL未設定"
    ''' <summary>「終了」メッセージ（マスタダウンロード用）</summary>
    Private Const mcstrMsg_End As String = "ダウンロード完了"
    ''' <summary>ダウンロード元URL</summary>
    Private Shared mstrDLURL As String = String.Empty
    ''' <summary>ダウンロードファイル名</summary>
    Private Shared mstrDLFileName As String = String.Empty
    ''' <summary>ダウンロード先フォルダパス（全体パス）</summary>
    Private Shared mstrDLFileSavePath As String = String.Empty
    ''' <summary>ダウンロードの表示メッセージ</summary>
    Private Shared mstrMessage As String = String.Empty
    ''' <summary>ダウンロードの結果</summary>
    Private Shared mintResult As menmResult = menmResult.Running
    ''' <summary>ダウンロード結果のエラーメッセージ</summary>
    Private Shared mstrErrMsg As String = String.Empty
    ''' <summary>プロキシ設定種別</summary>
    Private Shared _proxyAuthType As Integer = menmProxyAuthType.InternetOption
    ''' <summary>プロキシアクセス用ユーザID</summary>
    Private Shared _proxyUser As String = String.Empty
    ''' <summary>プロキシアクセス用パスワード</summary>
    Private Shared _proxyPassword As String = String.Empty
    ''' <summary>ダウンロードURL時間設定フラグ</summary>
    Private Shared _urlTimestamp As Boolean = True

    ''' <summary>
    ''' ダウンロード元URL設定
    ''' </summary>
    ''' <value>ダウンロード元URLを設定するための値を指定する</value>
    ''' <remarks></remarks>
    Public Shared WriteOnly Property DLURL() As String
        Set(ByVal Value As String)
            '取得したダウンロードURLをメンバー変数に保持
            mstrDLURL = Value
        End Set
    End Property

    ''' <summary>
    ''' ダウンロードするファイル名を設定する
    ''' </summary>
    ''' <value>ダウンロードするファイル名を設定するための値を指定する</value>
    ''' <remarks></remarks>
    Public Shared WriteOnly Property DLFileName() As String
        Set(ByVal Value As String)
            '取得したダウンロードファイル名をメンバー変数に保持
            mstrDLFileName = Value
        End Set
    End Property

    ''' <summary>
    ''' ダウンロードしたファイルの保存先を設定する
    ''' </summary>
    ''' <value>ダウンロードしたファイルの保存先を設定するための値を指定する</value>
    ''' <remarks></remarks>
    Public Shared WriteOnly Property DLFileSavePath() As String
        Set(ByVal Value As String)
            '取得した保存先をメンバー変数に保持
            mstrDLFileSavePath = Value
        End Set
    End Property

    ''' <summary>
    ''' ステータスバーに表示するメッセージを設定する
    ''' </summary>
    ''' <value>ステータスバーに表示するメッセージを設定するための値を指定する</value>
    ''' <remarks></remarks>
    Public Shared WriteOnly Property Message() As String
        Set(ByVal Value As String)
            '取得した表示メッセージをメンバー変数に保持
            mstrMessage = Value
        End Set
    End Property

    ''' <summary>
    ''' ダウンロード結果を取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property DLResult() As menmResult
        Get
            Return mintResult
        End Get
    End Property

    ''' <summary>
    ''' ダウンロード結果のエラーメッセージを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property ErrMsg() As String
        Get
            ' ClearStatus does not reset this, so while a new download is Running it can still
            ' hold the previous download's error or completion text.
            Return mstrErrMsg
        End Get
    End Property


    ''' <summary>
    ''' プロキシ設定種別プロパティ（直接Set）
    ''' </summary>
    ''' <value>プロキシ設定種別をSetする場合セットする</value>
    ''' <returns>プロキシ設定種別をGetする場合返却する</returns>
    ''' <remarks></remarks>
    Public Shared Property ProxyAuthType As Integer
        Get
            ' Any integer is stored as given; values outside the enum fall to the do-nothing
            ' branch in Download, the same as InternetOption.
            Return _proxyAuthType
        End Get
        Set(ByVal value As Integer)
            '結果の設定
            _proxyAuthType = value
        End Set
    End Property
    ''' <summary>
    ''' プロキシ設定種別を設定する（文字列からの数値変換で設定）
    ''' </summary>
    ''' <param name="value">プロキシ設定種別（文字列）</param>
    ''' <remarks></remarks>
    Public Shared Sub SetProxyAuthType(ByVal value As String)
        '数値ならCType変換する
        If IsNumeric(value) Then
            '結果の設定
            _proxyAuthType = CType(value, Integer)
        End If
    End Sub

    ''' <summary>
    ''' プロキシ設定種別がプロキシなしの場合に成立する
    ''' </summary>
    ''' <remarks>プロキシ設定種別がプロキシなしの場合に成立する（設定する場合は、なしを設定した場合に種別をなしで設定する）
    ''' ※すべてのプロキシ関連設定を設定するプロパティ
    ''' </remarks>
    Public Shared Property NoProxy As Boolean
        Get
            '結果判定後にブール値返却
            Return (_proxyAuthType = menmProxyAuthType.NoProxy)
        End Get
        Set(value As Boolean)
            '判定し設定
            If value Then
                ' NoProxy and ProxyAuthType share one field, so True here also replaces a Windows
                ' or InternetOption setting.
                _proxyAuthType = menmProxyAuthType.NoProxy
            Else
                ' False does not restore the earlier type: it always selects Application, so a
                ' type of 2 followed by NoProxy = False leaves 3.
                _proxyAuthType = menmProxyAuthType.Application
            End If
        End Set
    End Property
    ''' <summary>
    ''' プロキシ利用設定を設定する（文字列で設定）
    ''' </summary>
    ''' <param name="value">プロキシ設定無し（値"1"以外の場合はアプリケーション内ユーザ認証）</param>
    ''' <remarks></remarks>
    Public Shared Sub SetNoProxy(ByVal value As String)
        'プロキシなしか否かを判断
        If value = "1" Then
            'プロキシなしの場合、種別設定
            _proxyAuthType = menmProxyAuthType.NoProxy
        Else
            'プロキシなしでない場合、種別設定
            _proxyAuthType = menmProxyAuthType.Application
        End If
    End Sub

    ''' <summary>
    ''' プロキシアクセス用ユーザID
    ''' </summary>
    ''' <value>プロキシアクセス用ユーザID（プロキシの認証方法：アプリケーション内ユーザ認証の場合の値)</value>
    ''' <returns>プロキシアクセス用ユーザID（プロキシの認証方法：アプリケーション内ユーザ認証の場合の値)</returns>
    ''' <remarks></remarks>
    Public Shared Property ProxyUser As String
        Get
            ' Read only in the Application branch of Download, where an empty value means no
            ' credentials are attached.
            Return _proxyUser
        End Get
        Set(ByVal value As String)
            '結果の設定
            _proxyUser = value
        End Set
    End Property

    ''' <summary>
    ''' プロキシアクセス用パスワード
    ''' </summary>
    ''' <value>プロキシアクセス用パスワード（プロキシの認証方法：アプリケーション内ユーザ認証の場合の値)</value>
    ''' <returns>プロキシアクセス用パスワード（プロキシの認証方法：アプリケーション内ユーザ認証の場合の値)</returns>
    ''' <remarks></remarks>
    Public Shared Property ProxyPassword As String
        Get
            Return _proxyPassword
        End Get
        Set(ByVal value As String)
            '結果の設定
            _proxyPassword = value
        End Set
    End Property

    ''' <summary>
    '''　ダウンロードURL時間設定フラグ
    ''' </summary>
    ''' <remarks>
    ''' 機能; 環境設定値を取得設定する<br/>
    ''' </remarks>
    Public Shared Property UrlTimestamp As String
        Get
            '結果判定

            If _urlTimestamp Then
                ' Reports the flag as "1" or "0", the same strings the setter accepts.
                Return "1"
            Else
                Return "0"
            End If
        End Get
        Set(value As String)
            '結果設定

            If value = "1" Then
                ' Only "1" turns the flag on; any other text, empty or Nothing included, turns it
                ' off.
                _urlTimestamp = True
            Else
                _urlTimestamp = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' ファイルダウンロードを行う(ダウンロード中画面で行う)
    ''' </summary>
    ''' <remarks>ダウンロードが成功しなかった場合は例外を送出する</remarks>
    Public Shared Sub DownloadFg()

        ' Every failure, including the BaseException built below for a non-OK result, reaches the
        ' Catch and is wrapped in a new BaseException, and Finally disposes the client whatever
        ' happened, so the next Download creates a fresh one.
        Try
            'ファイルダウンロード処理
            Download()
            '処理中の場合継続
            While DLResult = menmResult.Running
                ' Pumps pending window messages so WebClient events posted to this thread can run
                ' and set the result while the loop waits; an empty DLURL has already set Err, so
                ' the loop is skipped.
                Application.DoEvents()
            End While

            'ダウンロード結果チェック
            Select Case DLResult
                ' Only OK passes; Err or any other value builds a message with the error text plus
                ' the server, file name and folder that were used.
                Case menmResult.OK
                    '終了

                Case Else
                    '正常終了以外の場合はエラーとして終了する
                    Dim msg As String = _
                        "エラー内容：" & ErrMsg & vbCrLf & _
                        "ダウンロードサーバ：" & mstrDLURL & vbCrLf & _
                        "ダウンロードファイル名：" & mstrDLFileName & vbCrLf & _
                        "ダウンロード先フォルダ：" & mstrDLFileSavePath

                    Throw New BaseException(msg, True)

            End Select

        Catch ex As Exception
            Throw New BaseException(ex, True)
        Finally
            'リソースの解放
            Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' データのダウンロードを行う
    ''' ※ファイルダウンロード画面処理用のダウンロード処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub Download()

        ' The local target is Path.Combine(DLFileSavePath, DLFileName), so folder X and file a.csv
        ' give X\a.csv.
        Try
            'ダウンロードFFファイル用のパス
            Dim wstrDLFFPath As String = System.IO.Path.Combine(mstrDLFileSavePath, mstrDLFileName)
            '現在の日時を取得する
            Dim str_now As String
            Dim url As Uri

            'ダウンロード元パスの取得
            If mstrDLURL.Length.Equals(0) Then
                ' An empty DLURL fails before ClearStatus runs and before any client exists, so
                ' the result is Err with its own message and no event follows; a Nothing value
                ' throws on Length instead and ends in the Catch.
                mintResult = menmResult.Err
                mstrErrMsg = mcstrMsg_INIMst_DLURL
                Exit Sub
            End If

            '各種設定値クリア
            ClearStatus()

            '現在の日時を取得する
            str_now = Now.ToString("yyyyMMddHHmmssfff")

            ' The URL is plain concatenation, so DLURL must end with its separator: dir/ plus
            ' a.csv gives dir/a.csv. With the flag on, "?" and the 17-digit yyyyMMddHHmmssfff
            ' stamp are appended, which gives each call a different URL so a cache keyed on it
            ' will not match an earlier request.
            If _urlTimestamp = True Then
                ' ダウンロードURLに時刻をつけてダウンロードファイルパスを設定
                url = New Uri(mstrDLURL & mstrDLFileName & "?" & str_now)
            Else
                ' ダウンロードURLをダウンロードファイルパスを設定
                url = New Uri(mstrDLURL & mstrDLFileName)
            End If

            ' The client and its two handlers are created together, once, until Dispose clears the
            ' field; adding the handlers on every call would make each event run its handler more
            ' than once.
            If mDownloadClient Is Nothing Then
                ' ダウンロードクライアントの設定
                mDownloadClient = New WebClient
                ' WebClientのダウンロードの進捗状況が変更したときのイベント追加
                AddHandler mDownloadClient.DownloadProgressChanged, AddressOf DownloadClient_DownloadProgressChanged
                ' WebClientのダウンロードが終了したときのイベント追加
                AddHandler mDownloadClient.DownloadFileCompleted, AddressOf DownloadClient_DownloadFileCompleted
            End If

            'プロキシの認証方式の設定
            Select Case ProxyAuthType
                Case menmProxyAuthType.NoProxy
                    'プロキシを使用しない
                    mDownloadClient.Proxy = Nothing

                ' The client's existing proxy object stays in place here; only its credentials are
                ' replaced.
                Case menmProxyAuthType.Windows
                    'Windows資格情報を使って、プロキシにアクセスする
                    mDownloadClient.Proxy.Credentials = CredentialCache.DefaultCredentials

                Case menmProxyAuthType.Application
                    'ユーザー名が指定されている場合
                    If ProxyUser.Length > 0 Then
                        'ユーザー名とパスワードをセットする
                        mDownloadClient.Proxy.Credentials = _
                            New NetworkCredential(ProxyUser, ProxyPassword)
                    End If

                Case Else
                    'インターネットオプションの設定を使用(何もしない)

            End Select

            'ダウンロード開始(非同期)
            ' ダウンロードURLからダウンロードファイルパスにダウンロード
            mDownloadClient.DownloadFileAsync(url, wstrDLFFPath)

        Catch ex As Exception
            ' Only errors raised while starting end up here, such as New Uri rejecting a malformed
            ' URL; errors in the transfer itself arrive later through the completion handler.
            Throw New BaseException(ex, True)
        End Try

    End Sub
    ''' <summary>
    ''' ダウンロードの中止
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Sub CancelDownload()
        '処理中の場合

        Try


            ' Only a Running download is cancelled; after OK or Err, or when no client exists, the
            ' call does nothing.
            Select Case DLResult
                Case menmResult.Running
                    ' ダウンロードのキャンセル
                    If mDownloadClient IsNot Nothing Then mDownloadClient.CancelAsync()
                Case Else
                    '終了済みの場合は、何もしない

            End Select

        Catch ex As Exception
            Throw New BaseException(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' 各種ステータスclear
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Sub ClearStatus()
        '実行中
        mintResult = menmResult.Running
        '表示メッセージのクリア
        _statusDisp = ""

    End Sub

    ''' <summary>
    ''' ダウンロードの進捗状況が変更したイベントが発生した時発生する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Shared Sub DownloadClient_DownloadProgressChanged _
            (ByVal sender As Object, _
            ByVal e As DownloadProgressChangedEventArgs)

        '進捗状況
        _statusDisp = mstrMessage & "…" & e.ProgressPercentage & "%(" & _
                       e.BytesReceived & "/" & e.TotalBytesToReceive & ")"

    End Sub

    ''' <summary>
    ''' ダウンロード完了時に発生
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Shared Sub DownloadClient_DownloadFileCompleted _
        (ByVal sender As Object, _
        ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

        ' The handler looks only at e.Error: its message becomes ErrMsg with result Err, and
        ' otherwise the result is OK with the fixed completion text. StatusDisp keeps the last
        ' progress line, e.g. Message "DL" at 512 of 1024 bytes reads DL…50%(512/1024).
        If e.Error IsNot Nothing Then
            'エラーが発生した
            mintResult = menmResult.Err
            mstrErrMsg = e.Error.Message
            Return
        End If

        'エラーが発生していない場合、ダウンロード完了と判断する
        mintResult = menmResult.OK
        mstrErrMsg = mcstrMsg_End


    End Sub

    ''' <summary>
    ''' 解放処理
    ''' </summary>
    Public Shared Sub Dispose()
        ' Clearing the field after disposing lets the next Download build a new client with its
        ' handlers; a second call finds Nothing and does nothing.
        If Not mDownloadClient Is Nothing Then
            mDownloadClient.Dispose()
            mDownloadClient = Nothing
        End If
    End Sub

End Class

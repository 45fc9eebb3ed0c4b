' Collects diagnostic information from a machine that runs the service and hands the result to
' support. On execute, the form validates its input, opens a PostgreSQL connection through
' SharedInfo and _pgMgr, and fills a work folder through GetInfoUtility with command output,
' directory listings, copied files and table dumps. It then archives the folder and either sends
' the archive by SMTP or opens its folder and a mailto link in the default mail client. Connection
' settings live in SharedInfo, which the connection and query helpers read, and the database
' manager is closed when the form closes. Pattern XML files in the chosen folder are read against
' an XSD into a DataSet, and the rows are mapped into comment and master entities. Option Compare
' Text makes every = and <> on strings in this class a text comparison rather than a binary one.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports exec_kanri_bat_2017.Entity
Imports exec_kanri_bat_2017.Entity.DatabaseEntity
Imports exec_kanri_bat_2017.Manager
Imports exec_kanri_bat_2017.Utility
Imports Microsoft.Win32
Imports Ysd.SCat.Core.DataAccess
Imports Ysd.SCat.Core.Exceptions
Imports Ysd.SCat.Core.Forms
Imports Ysd.SCat.Core.Utility

Public Class SSS

#Region " 定数 "
    Private Const RESULT_OK As String = "OK"

    Private Const SUPPORT_TEL As String = "000-0000-0000"

    ''' <summary>
    ''' Schema file name; it is joined to the application folder's Xsd subfolder in myHanyoMstXsd,
    ''' and ConvXmlToDs loads that schema before any pattern data.
    ''' </summary>
    Private Const FILENAME_HANYO_MST_XSD As String = "HanyoMst.xsd"

    ''' <summary>
    ''' Mail settings used by SendMail for the SMTP message, and by StartMailer, which puts the
    ''' recipient into the mailto link.
    ''' </summary>
    Private Const SMTP_HOST As String = "mail.gw.example"
    Private Const FROM_MAIL_ADDRESS As String = "info@sender.example"
    Private Const FROM_MAIL_NAME As String = "test"
    Private Const TO_MAIL_ADDRESS As String = "support@receiver.example"
    Private Const TO_MAIL_NAME As String = "test"

#End Region

#Region " 変数宣言 "
    ''' <summary>
    ''' Shift_JIS is used both to read pattern files from disk and to turn that text back into bytes
    ''' in ConvXmlToDs, so the file is decoded and re-encoded with one encoding.
    ''' </summary>
    Private ReadOnly myEnc As Encoding = Encoding.GetEncoding("Shift_JIS")
    ' 汎用マスタのXMLスキーマパス
    Private ReadOnly myHanyoMstXsd As String = My.Application.Info.DirectoryPath & "\Xsd\" & FILENAME_HANYO_MST_XSD

    Private ReadOnly myTable As String() = {"HENKAN_TBL_SITEI_TIME", "NOHIN_SITEI_TIME_KBN"}
    ''' <summary>
    ''' Joined to the application folder and assigned to fbdPattern.FolderPathSaveDir in SSS_Load.
    ''' </summary>
    Private XML_FOLDER_NAME As String = "PATTERN"

    ''' <summary>
    ''' Joined to Application.StartupPath; the leading backslash is what makes that plain
    ''' concatenation a valid path. If this file exists, StartMailer skips launching the mail
    ''' client.
    ''' </summary>
    Private NO_MAIL_DEBUG As String = "\NoMail.txt"
    ''' <summary>
    ''' If this file exists in the startup folder, ExecDbTableBat returns without writing the table
    ''' column CSV.
    ''' </summary>
    Private Const NO_TABLE As String = "\NoTable.txt"
    ''' <summary>
    ''' Joined to GetInfoUtil.WorkFolder, so the column CSV lands inside the folder that is
    ''' archived.
    ''' </summary>
    Private Const TABLE_COLUMNS As String = "\AllTableColumns.csv"

#End Region

#Region " 外部開放用プロパティ "

    '外部開放用プロパティ
    Private _pgMgr As DataAccess.MyDataBaseManager

    ''' <summary>
    ''' Set once when the form is created and refreshed with the same 14-digit format each time
    ''' execution passes validation in btnExec1_Click.
    ''' </summary>
    Private _SysDate As String = Now.ToString("yyyyMMddHHmmss")
    ''' <summary>
    ''' Set by ExecKanriBat to a timestamp, an underscore and the company name; GetMailBody quotes
    ''' it, so the body is only correct once ExecKanriBat has run.
    ''' </summary>
    Private _KekkaFileName As String = ""

#End Region


#Region " エラーメッセージ "
    ''' <summary>
    ''' 表示用エラーメッセージ
    ''' </summary>
    ''' <param name="ins">追記メッセージ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FatalErrorMessage(Optional ByVal ins As String = Nothing) As String
        ' The optional text is placed first, followed by a blank line and then the fixed message.
        ' Only Nothing skips that prefix: an empty string still adds an empty line plus the blank
        ' line.
        Dim resultMessage As New StringBuilder
        '追記があるときのみ
        If ins IsNot Nothing Then
            resultMessage.AppendLine(ins)
            resultMessage.AppendLine()
        End If

        resultMessage.AppendLine("エラーが発生しました。")
        resultMessage.AppendLine("お手数ですがサポートチームまでお問い合わせください。")
        Return resultMessage.ToString
    End Function

    ''' <summary>
    ''' 表示用不備メッセージ
    ''' </summary>
    ''' <param name="ins">追記メッセージ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CancelMessage(Optional ByVal ins As String = Nothing) As String
        ' Same layout as FatalErrorMessage, but the fixed part is only the request to contact
        ' support.
        Dim resultMessage As New StringBuilder
        '追記があるときのみ
        If ins IsNot Nothing Then
            resultMessage.AppendLine(ins)
            resultMessage.AppendLine()
        End If

        resultMessage.AppendLine("お手数ですがサポートチームまでご連絡ください。")
        Return resultMessage.ToString
    End Function


#End Region


#Region " 共通化メソッド "
    ''' <summary>
    ''' 作業フォルダの名前を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WorkDirectoryKanriBat() As String
        ' The folder box holds the sentinel text until a folder is chosen, so a match means the
        ' install path is used. Example: "D:\out" gives "D:\out\GetDataSC".
        If txtOutPutFolder.Text = "インストール先" Then
            Return txtInstallPath.Text & "\GetDataSC"
        Else
            Return txtOutPutFolder.Text & "\GetDataSC"
        End If
    End Function

    ''' <summary>
    ''' The IsExSps name wins regardless of isShort; isShort only picks the short form of the other
    ''' name.
    ''' </summary>
    Private Function ServiceName(Optional isShort As Boolean = False) As String
        If SharedInfo.IsExSps Then
            Return "エキスプレス送り状発行システム"
        Else
            If isShort Then
                Return "スマートCat"
            Else
                Return "スマートCat（イージー出荷）"
            End If
        End If
    End Function

    ''' <summary>
    ''' Tag added to the mail subject. IsExSps is checked first, so SP mode only shows "(SP)" when
    ''' IsExSps is False, and neither mode gives an empty tag.
    ''' </summary>
    Private Function ServiceTag() As String
        If SharedInfo.IsExSps Then
            Return "(EX)"
        Else
            If SharedInfo.IsSpMode Then
                Return "(SP)"
            Else
                Return String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds the default description shown in lblXmlInfo at load. It is replaced when a pattern
    ''' with a comment is selected.
    ''' </summary>
    Private Function CommentName() As String
        ' コメント用
        Dim resultMessage As New StringBuilder

        ' サービス名
        Dim svcName As String = "スマートCat"
        ' The IsExSps branch below also splits the settings line across two lines, unlike the
        ' other branch.
        If SharedInfo.IsExSps Then
            svcName = "エキスプレス送り状発行システム"
        End If

        ' 説明文
        resultMessage.AppendLine(svcName & "の管理情報を収集させていただくツールとなります")
        resultMessage.AppendLine(" ")
        resultMessage.AppendLine("主な取得情報は下記の通りです。")
        If SharedInfo.IsExSps Then
            resultMessage.AppendLine("・【" & svcName & "】の設定情報")
            resultMessage.AppendLine("  （管理マスタメンテ画面）の情報取得")
        Else
            ' 説明文（スマートキャット）
            resultMessage.AppendLine("・【" & svcName & "】の設定情報（管理マスタメンテ画面）の情報取得")
        End If

        resultMessage.AppendLine("・送り状等の発行履歴")
        resultMessage.AppendLine("・端末のスペック（OS、メモリ、プリンタ情報の取得）")
        resultMessage.AppendLine(" ")
        resultMessage.AppendLine("※" & svcName & "およびPC端末の設定情報と、")
        resultMessage.AppendLine("  操作履歴のログを取得するものであり、")
        resultMessage.AppendLine("  実際に個人情報が含まれる取込ファイルや印刷内容（累積情報）を")
        resultMessage.AppendLine("  取得するものではございません。")
        resultMessage.AppendLine(" ")
        resultMessage.AppendLine("結果ファイルは、圧縮ファイルとして出力されますので、")
        resultMessage.AppendLine("お客様にてファイルを解凍し、中身を確認していただくことも可能でございます。")

        Return resultMessage.ToString
    End Function

    Private Function GetMailSubject() As String
        ' Example: SP mode with company "ABC" gives "[時間帯変更実行結果(SP)]ABC". The same subject is used
        ' for SMTP and for the mailto link.
        Return "[時間帯変更実行結果" & ServiceTag() & "]" & txtCompanyName.Text
    End Function

    Private Function GetMailBody() As String
        Dim body As New StringBuilder
        body.AppendLine(ServiceName() & "配達時間帯指定区分変更対応マニュアルを参考に")
        ' The archive is named after _KekkaFileName plus ".lzh". The body asks the user to attach
        ' that file, because a mailto link carries no attachment.
        body.AppendLine("結果ファイル [" & _KekkaFileName & ".lzh] を添付し、")
        body.AppendLine("メールをお送りいただけますようお願い申し上げます。")
        body.AppendLine("")
        body.AppendLine("宛先・件名・本文はそのまま送信してください。")
        body.AppendLine("")
        body.AppendLine("作業は以上で終了です。")
        body.AppendLine("")
        body.AppendLine("ご協力、誠にありがとうございました。")
        body.AppendLine("")
        Return body.ToString()
    End Function

    ''' <summary>
    ''' 入力値をセットする[出力先フォルダ]フォルダを参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOutPutFolder_Click(sender As Object, e As EventArgs) Handles btnOutPutFolder.Click

        '出力先フォルダ選択
        fbdPattern.ShowDialog(False, Me)

        ' Once the dialog has closed, an empty folder disables pattern selection. Otherwise
        ' SetPatternFileName(1) clears errors, resets the selection and reports a missing folder,
        ' which is shown before the combo box is disabled.
        If String.IsNullOrEmpty(txtOutPutFolder.Text) Then
            cmbPattern.Enabled = False
        Else
            If SetPatternFileName(1) Then
                cmbPattern.Enabled = True
            Else
                Me.MyErrorShow()
                cmbPattern.Enabled = False
            End If
        End If

        txtOutPutFolder.ErrorCheck()
    End Sub

    ''' <summary>
    ''' Runs the whole job: validate, refresh _SysDate, connect, collect into an archive, then mail.
    ''' Every failure after validation logs a message and closes the form instead of leaving it open
    ''' for another try.
    ''' </summary>
    Private Sub btnExec1_Click(sender As Object, e As EventArgs) Handles btnExec1.Click
        Dim lResultList As New List(Of String)

        ' 開始ログ出力
        LogMessageUtility.InfoMessage("処理を開始します。", False)

        '共通エラーチェック
        '==================================================
        If BodyErrorCheck() = False Then
            ' Validation errors collected by MyErrorAdd are shown, and the form stays open so the
            ' input can be corrected.
            Me.MyErrorShow()
            Exit Sub
        End If

        Me._SysDate = Now.ToString("yyyyMMddHHmmss")

        'データベース接続
        '==================================================
        If Me.ConnectDatabase = False Then
            ' ConnectDatabase returns False both on a real failure and when chkSkipPostgres is
            ' checked, so either case ends here and the form closes.
            LogMessageUtility.InfoMessage(FatalErrorMessage("接続に失敗しました。"), True)
            Me.Close()
            Exit Sub
        End If

        LogMessageUtility.InfoMessage("インストール先:" & txtInstallPath.Text, False)

        '管理bat
        Try
            ' The wait window is closed on both the success path and in the Catch, so an exception
            ' in ExecKanriBat does not leave it open.
            btnExec1.WaitWindowLoad()
            ' ExecKanriBat returns what wkFolderArc returned, or String.Empty when the work folder
            ' could not be created; either value is added to the list used as attachments.
            lResultList.Add(Me.ExecKanriBat)
            btnExec1.WaitWindowClose()
        Catch ex As Exception
            LogMessageUtility.ErrorMessage(LogMessageUtility.GetBaseExceptionInfo(ex, ""), False)
            btnExec1.WaitWindowClose()
            LogMessageUtility.InfoMessage(FatalErrorMessage("管理情報収集処理で問題が発生しました。"), True)
            Me.Close()
            Exit Sub
        End Try

        ' Whether AllowSendMail.txt exists in the startup folder picks the path: direct SMTP
        ' sending, or opening the result folder plus the user's mail client.
        If System.IO.File.Exists(Application.StartupPath & "\AllowSendMail.txt") Then
            ' メール送信処理
            If SendMail(lResultList) = False Then
                LogMessageUtility.InfoMessage(FatalErrorMessage("実行結果メール送信処理で問題が発生しました。"), True)
                Me.Close()
                Exit Sub
            End If
        Else
            ' メーラ起動
            StartMailer(lResultList)
        End If

        ' 終了ログ出力
        LogMessageUtility.InfoMessage("処理が終了しました。", True)

        ' ボタンテキスト変更
        btnExec1.Text = "処理が終了しました。"

        ' The panel is disabled before closing so the button cannot be pressed again while the
        ' form shuts down.
        pnlExec1.Enabled = False
        Me.Close()
    End Sub

#End Region

#Region " フォーム "

#Region " クローズ "

    ''' <summary>
    ''' フォームを閉じた後にデータベース切断
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SSS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Any exception from closing the manager is swallowed, so a failing close does not
        ' interrupt form disposal.
        Try
            'データベースクローズ
            If _pgMgr IsNot Nothing Then
                _pgMgr.Close()
                _pgMgr = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " 実行 "

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SSS_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' A fresh form starts with no manager; ConnectDatabase creates one only at execute time.
        _pgMgr = Nothing

        'テキストボックス内容をクリア
        txtCompanyName.Text = String.Empty
        fbdPattern.FolderPathSaveDir = My.Application.Info.DirectoryPath & "\" & XML_FOLDER_NAME

        ' The sentinel text meaning "use the install path"; WorkDirectoryKanriBat,
        ' SetPatternFileName and MoveWorkDirectory all compare against it.
        txtOutPutFolder.Text = "インストール先"
        txtInstallPath.Text = String.Empty
        txtDbUser.Text = String.Empty
        txtDbPassword.Text = String.Empty
        txtDbName.Text = String.Empty
        txtDbHost.Text = String.Empty
        txtDbPort.Text = String.Empty

        ' The title uses the long service name, and SP mode appends a suffix.
        Me.Text = ServiceName() & " 管理情報収集ツール"

        If SharedInfo.IsSpMode Then
            Me.Text += "　セキュリティーパッケージ版"
        End If

        ' コメント用
        Dim lComment As StringBuilder = New StringBuilder()

        ' サービス名
        Dim svcName As String = ServiceName(True)

        ' 説明文
        lComment.AppendLine()
        lComment.AppendLine(svcName & "をご契約の法人名を入力してください。")
        lComment.AppendLine()
        lComment.AppendLine("※ご契約法人名がわからない場合は、")
        lComment.AppendLine("エグザンプル商事の営業担当にご確認いただくか")
        lComment.AppendLine("ご自身の会社名を入力してください。")
        ' The instruction label uses the short service name from ServiceName(True).
        lblInfo.Text = lComment.ToString()

        lblXmlInfo.Text = CommentName()

        ' DB設定専用
        If (Control.ModifierKeys And Keys.Shift) = Keys.Shift Then
            pnlOption.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' DB設定チェック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkSkipPostgres_CheckedChanged(sender As Object, e As EventArgs) Handles chkSkipPostgres.CheckedChanged
        ' When checked, the name field holds a full connection string, so host and port are
        ' disabled. The field's display name changes with it.
        Dim chk As Forms.CheckBoxEx = CType(sender, Forms.CheckBoxEx)
        If chk.Checked Then
            lblDbName.Text = "DB接続文字列"
            txtDbName.ControlSetting.ViewItemName = "DB接続文字列"

            txtDbHost.Enabled = False
            txtDbPort.Enabled = False
        Else
            lblDbName.Text = "DB名"
            txtDbName.ControlSetting.ViewItemName = "DB名"

            txtDbHost.Enabled = True
            txtDbPort.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' コンボボックス選択変更時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbPattern_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbPattern.SelectedValueChanged
        ' With no pattern selected, the label is cleared and no file is read.
        If String.IsNullOrEmpty(cmbPattern.Text) Then
            lblXmlInfo.Text = ""
            Return
        End If

        Dim commentList As New List(Of Entity.BoundaryEntity.SSSI)
        ' Only the first row of the pattern's comment table is shown; later rows are read but
        ' ignored.
        Me.GetXMLfileComment(commentList)

        'Xmlデータの取得範囲
        If commentList.Count > 0 Then
            lblXmlInfo.Text = commentList.Item(0).Comment
        Else
            lblXmlInfo.Text = ""
        End If

    End Sub


#End Region

#Region " チェック "

    ''' <summary>
    ''' 出力先フォルダの存在チェック
    ''' </summary>
    ''' <param name="pMode">0:必須チェックをしない 1:必須チェックをする</param>
    ''' <returns>True:問題なし False:問題あり</returns>
    ''' <remarks></remarks>
    Private Function SetPatternFileName(pMode As Integer) As Boolean
        ' pMode 2, used by BodyErrorCheck, keeps the current pattern selection; modes 0 and 1
        ' clear it. A missing folder returns False in every mode, but only modes other than 0
        ' record an error. The sentinel text is accepted without any disk check.
        MyErrorClear()
        If pMode <> 2 Then
            cmbPattern.SelectedIndex = -1
        End If

        If txtOutPutFolder.Text <> "インストール先" Then
            If Not My.Computer.FileSystem.DirectoryExists(txtOutPutFolder.Text) Then
                '指定されたフォルダが存在しません。  必須チェック時のみ (2)
                If pMode <> 0 Then
                    MyErrorAdd("指定されたフォルダが存在しません。" & vbCrLf & "[ " & txtOutPutFolder.Text & " ]", txtOutPutFolder)
                End If

                Return False
            End If
        End If

        Return True
    End Function


    ''' <summary>
    ''' データベース接続処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ConnectDatabase() As Boolean

        '保存用変数
        Dim saveInstallPath As String = txtInstallPath.Text

        ' Name, host and port are copied into SharedInfo only when a user is typed, so empty
        ' fields leave SharedInfo's existing values in place.
        If txtDbUser.Text.Length > 0 Then
            SharedInfo.DbUserName = txtDbUser.Text
            SharedInfo.DbPassWord = txtDbPassword.Text
            SharedInfo.DbName = txtDbName.Text
            SharedInfo.DbAddress = txtDbHost.Text
            SharedInfo.DbPort = txtDbPort.Text
        End If


        ' PostgreSQLに繋ぎます
        LogMessageUtility.InfoMessage("PosgreSQLに繋ぎます", False)

        'PostgreSQL 接続
        '==================================================

        Try
            ' User and password, however, are written even when empty.
            SharedInfo.DbUserName = txtDbUser.Text
            SharedInfo.DbPassWord = txtDbPassword.Text

            ' Checking the skip box throws at once, which jumps to the Catch, so no connection is
            ' attempted and the function returns False.
            If chkSkipPostgres.Checked Then
                Throw New Exception()
            End If

            ' Candidate install folders, probed in this order when no valid path was typed. Under
            ' IsExSps the first three are replaced and path2 stays.
            Dim dpathSc3 As String = "C:\YSmartCat\SmartCat3"
            Dim dpathSc2 As String = "C:\YSmartCat\SmartCat2"
            Dim path1 As String = "C:\Program Files (x86)\YSD\SmartCat"
            Dim path2 As String = "C:\Program Files\YSD\SmartCat"

            If SharedInfo.IsExSps Then
                dpathSc3 = "C:\YSmartCat\ExSPS"
                dpathSc2 = "C:\Program Files (x86)\YSD\ExSPS"
                path1 = "C:\Program Files\YSD\ExSPS"
            End If

            ' A typed path that does not exist is discarded, so the probe below runs instead.
            If Not String.IsNullOrEmpty(txtInstallPath.Text) AndAlso Not Directory.Exists(txtInstallPath.Text) Then
                txtInstallPath.Text = String.Empty
            End If

            ' Example: nothing typed, the first candidate missing and the second present gives the
            ' second. If none exist, the tool's own folder is used.
            If String.IsNullOrEmpty(txtInstallPath.Text) Then
                If Directory.Exists(dpathSc3) Then
                    txtInstallPath.Text = dpathSc3
                ElseIf Directory.Exists(dpathSc2) Then
                    txtInstallPath.Text = dpathSc2
                ElseIf Directory.Exists(path1) Then
                    txtInstallPath.Text = path1
                ElseIf Directory.Exists(path2) Then
                    txtInstallPath.Text = path2
                Else
                    txtInstallPath.Text = My.Application.Info.DirectoryPath
                End If
            End If

            ' Trailing backslashes are dropped, so "C:\X\" becomes "C:\X".
            SharedInfo.ApplicationFolderPath = txtInstallPath.Text.TrimEnd("\"c)

            'データベースオープン
            _pgMgr = New DataAccess.MyDataBaseManager()
            ' The first open failure is retried with NoDecrypt set, but only when the manager
            ' reports UseConnectText. Otherwise the exception goes to the outer Catch.
            Try
                _pgMgr.MyOpen(SharedInfo, "")
            Catch ex As Exception
                ' 接続文字列で繋いでみます
                If Not _pgMgr.UseConnectText Then
                    Throw
                End If
                _pgMgr.NoDecrypt = True
                _pgMgr.MyOpen(SharedInfo, "")
            End Try

            LogMessageUtility.InfoMessage("接続成功しました", False)

            ' SharedInfo.DbType and MyDatabase are set only after a successful open, so the query
            ' helpers see them only when connected.
            SharedInfo.DbType = "1"

            ' PostgresSQLマネージャー保存
            SharedInfo.MyDatabase = _pgMgr

            ' テキストボックスに保存
            txtDbUser.Text = SharedInfo.DbUserName
            txtDbPassword.Text = SharedInfo.DbPassWord
            txtDbName.Text = SharedInfo.DbName
            txtDbHost.Text = SharedInfo.DbAddress
            txtDbPort.Text = SharedInfo.DbPort

            Dim logBuf As New StringBuilder

            logBuf.Append("接続DB: ").AppendLine("PostgreSQL")
            logBuf.Append("接続先アドレス: ").AppendLine(SharedInfo.DbAddress)
            logBuf.Append("接続先ポート: ").AppendLine(SharedInfo.DbPort)
            logBuf.Append("データベース名: ").AppendLine(SharedInfo.DbName)
            logBuf.Append("DBユーザ: ").AppendLine(SharedInfo.DbUserName)
            ' The password is always masked in the log; the other settings are written as they
            ' are.
            logBuf.Append("DBパスワード: ").AppendLine("*** 非表示 ***")
            LogMessageUtility.InfoMessage(logBuf.ToString(), False)

            Return True

        Catch ex As Exception
            '切断
            LogMessageUtility.InfoMessage("接続失敗しました", False)
            ' On failure the manager is dropped, and the install path is restored to what was
            ' typed before probing.
            _pgMgr = Nothing
            txtInstallPath.Text = saveInstallPath
        End Try

        ' SharedInfo's credentials and database name are reset from the fields, or cleared when no
        ' user was typed. Host and port are left as they are.
        If txtDbUser.Text.Length > 0 Then
            SharedInfo.DbUserName = txtDbUser.Text
            SharedInfo.DbPassWord = txtDbPassword.Text
            SharedInfo.DbName = txtDbName.Text
        Else
            SharedInfo.DbUserName = String.Empty
            SharedInfo.DbPassWord = String.Empty
            SharedInfo.DbName = String.Empty
        End If
        Return False
    End Function

    ''' <summary>
    ''' 最終送り状発行日返し
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckLastHakoDate() As Boolean
        ' Asks for confirmation when the service looks unused. The last issue date is read only
        ' when IsPostgres; otherwise it stays empty, parsing fails and the question is asked
        ' anyway.
        LogMessageUtility.InfoMessage("最終送り状発行日を取得します", False)

        Dim lastHakoDate As String = String.Empty
        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            lastHakoDate = pgMgr.GetHakoDate()
        End If

        LogMessageUtility.InfoMessage("最終送り状発行日: " & SharedFormat.DateYmdF(lastHakoDate), False)

        Dim tmpDate As DateTime
        Try
            tmpDate = DateTime.Parse(lastHakoDate)
        Catch ex As Exception
            LogMessageUtility.InfoMessage("最終送り状発行日の日付変換に失敗しました", False)
            Dim messageBuf As New StringBuilder()
            Dim svcName As String = ServiceName(True)


            messageBuf.AppendLine("こちらの" & svcName & "は1カ月以上ご利用が無いようです。")
            messageBuf.AppendLine("・正しければ「はい」")
            messageBuf.AppendLine("・誤っていれば「いいえ」を押してください。")
            ' A date that cannot be parsed also leads to the question; "Yes" returns True and any
            ' other answer returns False.
            Dim result As DialogResult = MessageBoxExBase.ShowQues(messageBuf.ToString, True)

            If result <> Windows.Forms.DialogResult.Yes Then
                Return False
            End If

            Return True
        End Try

        '前回の発行日を取得後、1ヶ月前の日付を取得
        Dim beforeMonth As DateTime = Now.AddMonths(-1)

        ' Example: a date 40 days old is earlier than Now.AddMonths(-1), so the question appears;
        ' a date 10 days old returns True without asking.
        If DateTime.Compare(tmpDate, beforeMonth) < 0 Then
            Dim messageBuf As New StringBuilder()
            Dim svcName As String = ServiceName(True)

            messageBuf.AppendLine("こちらの" & svcName & "は1カ月以上ご利用が無いようです。")
            messageBuf.AppendLine("・正しければ「はい」")
            messageBuf.AppendLine("・誤っていれば「いいえ」を押してください。")
            Dim result As DialogResult = MessageBoxExBase.ShowQues(messageBuf.ToString, True)

            If result <> Windows.Forms.DialogResult.Yes Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' SQL実行エラーチェック処理(実行前(BEFORE))
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSqlBefore(ByRef lHanyoMList As List(Of LHanyoMDbEntity)) As Boolean

        LogMessageUtility.InfoMessage("実行前チェック処理をおこないます", False)
        ' Each check SQL runs with flag "0" and adds rows to the caller's list. The first query
        ' that returns False stops the loop; an empty list, or a database other than PostgreSQL,
        ' returns True.
        Dim sqls As List(Of String) = SqlCheckUtility.GetBeforeCheckSql()

        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            For i As Integer = 0 To sqls.Count - 1
                ' Progress is logged 1-based, as (i + 1, total).
                LogMessageUtility.InfoMessage(LogMessageUtility.Processing(i + 1, sqls.Count), False)
                If Not pgMgr.GetRowSql(sqls(i), "0", lHanyoMList) Then
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' SQL実行処理(ヘッダ,明細)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExecuteSql(hanyoHList As List(Of MHanyoHDbEntity), hanyoMList As List(Of MHanyoMDbEntity)) As Boolean

        LogMessageUtility.InfoMessage("実行処理をおこないます", False)
        ' Statements are built from the header and detail lists and run in order. Exceptions from
        ' ExecuteSql propagate to the caller; otherwise the result is True.
        Dim sqls As List(Of String) = SqlExecuteUtility.GetSql(hanyoHList, hanyoMList)

        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            For i As Integer = 0 To sqls.Count - 1
                pgMgr.ExecuteSql(sqls(i))
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' SQL実行チェック処理(実行後(AFTER))
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckSqlAfter(ByRef lHanyoMList As List(Of LHanyoMDbEntity)) As Boolean

        LogMessageUtility.InfoMessage("実行後チェック処理をおこないます", False)
        ' Same loop as CheckSqlBefore, but it uses the after-check SQL and flag "1", so rows from
        ' the two phases can be told apart.
        Dim sqls As List(Of String) = SqlCheckUtility.GetAfterCheckSql()

        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            For i As Integer = 0 To sqls.Count - 1
                LogMessageUtility.InfoMessage(LogMessageUtility.Processing(i + 1, sqls.Count), False)
                If Not pgMgr.GetRowSql(sqls(i), "1", lHanyoMList) Then
                    Return False
                End If
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' SQL実行処理(汎用キー採番)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExecuteKeySaibanSql(lHanyoMList As List(Of LHanyoMDbEntity)) As Boolean

        LogMessageUtility.InfoMessage("汎用キー採番実行処理をおこないます", False)
        ' Builds key-numbering statements from the history list and runs them in order; exceptions
        ' propagate.
        Dim sqls As List(Of String) = SqlExecuteUtility.GetKeySaibanSql(lHanyoMList)

        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            For i As Integer = 0 To sqls.Count - 1
                pgMgr.ExecuteSql(sqls(i))
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' SQL実行処理(更新履歴前後)
    ''' </summary>
    ''' <param name="lHanyoMList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExecuteRirekiSql(lHanyoMList As List(Of LHanyoMDbEntity)) As Boolean

        Dim delNoDatas As Boolean = False

        '更新履歴用
        If lHanyoMList(0).MstDataStatKbn = "0" Then
            LogMessageUtility.InfoMessage("更新履歴(更新前)実行処理をおこないます", False)
            delNoDatas = False
        Else
            LogMessageUtility.InfoMessage("更新履歴(更新後)実行処理をおこないます", False)
            delNoDatas = True
        End If

        ' The statements come from the whole list and run in order on PostgreSQL only.
        Dim sqls As List(Of String) = SqlExecuteUtility.GetLSql(lHanyoMList)

        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            For i As Integer = 0 To sqls.Count - 1
                pgMgr.ExecuteSql(sqls(i))
            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' 共通エラーチェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function BodyErrorCheck() As Boolean

        '不備リスト削除
        MyErrorClear()

        '通常エラーチェックを実行
        If MyErrorCheck(Me) = False Then Return False

        ' 出力先が入力されているか
        If String.IsNullOrEmpty(txtOutPutFolder.Text) Then
            ' An empty folder box is reported against the browse button, since the text box is
            ' filled through the dialog.
            MyErrorAdd("パターンフォルダを指定してください。", btnOutPutFolder)
            Return False
        End If

        ' Mode 2 checks that the folder exists and keeps the chosen pattern.
        If Not SetPatternFileName(2) Then
            Return False
        End If


        ' DBユーザ／パスワードは入力任意項目です。
        If Not String.IsNullOrEmpty(txtDbUser.Text) Then
            ' PostgreSQL接続をスキップ?
            If chkSkipPostgres.Checked Then
                ' DBパスワード
                If String.IsNullOrEmpty(txtDbPassword.Text) Then
                    ' In skip mode the name field holds the connection string and host and port
                    ' are disabled, so only the password is required.
                    MyErrorAdd("DBパスワードは入力必須です。", txtDbPassword)
                    Return False
                End If
            Else
                ' DBパスワード
                If String.IsNullOrEmpty(txtDbPassword.Text) Then
                    ' A normal connection needs the password, name, host and port once a user is
                    ' given; the first empty field stops the check.
                    MyErrorAdd("DBパスワードは入力必須です。", txtDbPassword)
                    Return False
                End If
                ' DB名
                If String.IsNullOrEmpty(txtDbName.Text) Then
                    MyErrorAdd("DB名は入力必須です。", txtDbName)
                    Return False
                End If
                ' DBホスト
                If String.IsNullOrEmpty(txtDbHost.Text) Then
                    MyErrorAdd("DBホストは入力必須です。", txtDbHost)
                    Return False
                End If
                ' DBポート
                If String.IsNullOrEmpty(txtDbPort.Text) Then
                    MyErrorAdd("DBポートは入力必須です。", txtDbPort)
                    Return False
                End If
            End If
        Else
            If chkSkipPostgres.Checked Then
                ' DBパスワード
                If Not String.IsNullOrEmpty(txtDbPassword.Text) Then
                    ' With no user, any filled DB field is rejected, so the settings come either
                    ' entirely from the input or entirely from SharedInfo. In skip mode, host and
                    ' port are not checked because they are disabled.
                    MyErrorAdd("不正です。", txtDbPassword)
                    Return False
                End If
                ' DB接続文字列
                If Not String.IsNullOrEmpty(txtDbName.Text) Then
                    MyErrorAdd("不正です。", txtDbName)
                    Return False
                End If
            Else
                ' DBパスワード
                If Not String.IsNullOrEmpty(txtDbPassword.Text) Then
                    MyErrorAdd("不正です。", txtDbPassword)
                    Return False
                End If
                ' DB名
                If Not String.IsNullOrEmpty(txtDbName.Text) Then
                    MyErrorAdd("不正です。", txtDbName)
                    Return False
                End If
                ' DBホスト
                If Not String.IsNullOrEmpty(txtDbHost.Text) Then
                    MyErrorAdd("不正です。", txtDbHost)
                    Return False
                End If
                ' DBポート
                If Not String.IsNullOrEmpty(txtDbPort.Text) Then
                    MyErrorAdd("不正です。", txtDbPort)
                    Return False
                End If
            End If
        End If

        Return True
    End Function

#End Region

#Region " 取得 "

    ''' <summary>
    ''' XMLファイルの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetXMLfile(ByRef hanyoHList As List(Of MHanyoHDbEntity), ByRef hanyoMList As List(Of MHanyoMDbEntity)) As Boolean
        'ファイルの読込
        Dim lStrXmlData As String = File.ReadAllText(txtOutPutFolder.Text & "\" & cmbPattern.Text & ".xml", myEnc)
        ' The path is the folder, the selected pattern name and ".xml". Rows are appended to the
        ' caller's lists rather than replacing them.
        Dim dst As DataSet = ConvXmlToDs(lStrXmlData, myHanyoMstXsd)

        'ヘッダ取得範囲
        Dim lCntRow As Integer
        ' The schema must define the header and detail tables; a missing one makes Tables(...)
        ' return Nothing and the loop fail.
        For lCntRow = 0 To dst.Tables("汎用ヘッダ").Rows.Count - 1
            Dim hanyoH As New MHanyoHDbEntity
            With dst.Tables("汎用ヘッダ").Rows(lCntRow)
                ' 汎用コード
                hanyoH.HanyoCode = .Item("HANYO_CODE").ToString
                ' 登録日時
                hanyoH.AddDateTime = .Item("ADD_DATE_TIME").ToString
                ' 更新日時
                hanyoH.UpdDateTime = .Item("UPD_DATE_TIME").ToString
                ' 汎用名称
                hanyoH.HanyoName = .Item("HANYO_NAME").ToString
            End With
            hanyoHList.Add(hanyoH)
        Next

        'データの取得範囲
        For lCntRow = 0 To dst.Tables("汎用明細").Rows.Count - 1
            Dim hanyoM As New MHanyoMDbEntity

            With dst.Tables("汎用明細").Rows(lCntRow)
                ' 汎用コード
                hanyoM.HanyoCode = .Item("HANYO_CODE").ToString
                ' 汎用キー
                hanyoM.HanyoKeyToString = .Item("HANYO_KEY").ToString
                ' 登録日時
                hanyoM.AddDateTime = .Item("ADD_DATE_TIME").ToString
                ' 更新日時
                hanyoM.UpdDateTime = .Item("UPD_DATE_TIME").ToString
                ' キー1(文字)
                hanyoM.Key1Char = .Item("KEY1_CHAR").ToString
                ' キー2(文字)
                hanyoM.Key2Char = .Item("KEY2_CHAR").ToString
                ' キー3(文字)
                hanyoM.Key3Char = .Item("KEY3_CHAR").ToString
                ' キー1(数字)
                hanyoM.Key1NumberToString = .Item("KEY1_NUMBER").ToString
                ' キー2(数字)
                hanyoM.Key2NumberToString = .Item("KEY2_NUMBER").ToString
                ' キー3(数字)
                hanyoM.Key3NumberToString = .Item("KEY3_NUMBER").ToString
                ' 内容1(文字)
                hanyoM.Naiyo1Char = .Item("NAIYO1_CHAR").ToString
                ' 内容2(文字)
                hanyoM.Naiyo2Char = .Item("NAIYO2_CHAR").ToString
                ' 内容3(文字)
                hanyoM.Naiyo3Char = .Item("NAIYO3_CHAR").ToString
                ' 内容4(文字)
                hanyoM.Naiyo4Char = .Item("NAIYO4_CHAR").ToString
                ' 内容5(文字)
                hanyoM.Naiyo5Char = .Item("NAIYO5_CHAR").ToString
                ' 内容1(数字)
                hanyoM.Naiyo1NumberToString = .Item("NAIYO1_NUMBER").ToString
                ' 内容2(数字)
                hanyoM.Naiyo2NumberToString = .Item("NAIYO2_NUMBER").ToString
                ' 内容3(数字)
                hanyoM.Naiyo3NumberToString = .Item("NAIYO3_NUMBER").ToString
                ' 内容4(数字)
                hanyoM.Naiyo4NumberToString = .Item("NAIYO4_NUMBER").ToString
                ' 内容5(数字)
                hanyoM.Naiyo5NumberToString = .Item("NAIYO5_NUMBER").ToString
                ' 内容1(小数)
                hanyoM.Naiyo1FloatToString = .Item("NAIYO1_FLOAT").ToString
                ' 内容2(小数)
                hanyoM.Naiyo2FloatToString = .Item("NAIYO2_FLOAT").ToString
                ' 内容3(小数)
                hanyoM.Naiyo3FloatToString = .Item("NAIYO3_FLOAT").ToString
                ' 内容4(小数)
                hanyoM.Naiyo4FloatToString = .Item("NAIYO4_FLOAT").ToString
                ' 内容5(小数)
                hanyoM.Naiyo5FloatToString = .Item("NAIYO5_FLOAT").ToString
                ' 内容1(区分)
                hanyoM.Naiyo1Kbn = .Item("NAIYO1_KBN").ToString
                ' 内容2(区分)
                hanyoM.Naiyo2Kbn = .Item("NAIYO2_KBN").ToString
                ' 内容3(区分)
                hanyoM.Naiyo3Kbn = .Item("NAIYO3_KBN").ToString
                ' 内容4(区分)
                hanyoM.Naiyo4Kbn = .Item("NAIYO4_KBN").ToString
                ' 内容5(区分)
                hanyoM.Naiyo5Kbn = .Item("NAIYO5_KBN").ToString
            End With

            ' Numeric and decimal columns are passed as text through the *ToString properties, so
            ' parsing them is left to the entity.
            hanyoMList.Add(hanyoM)
        Next

        Return True
    End Function


    Private Sub GetXMLfileComment(ByRef commentList As List(Of Entity.BoundaryEntity.SSSI))
        'ファイルの読込
        Dim lStrXmlData As String = File.ReadAllText(txtOutPutFolder.Text & "\" & cmbPattern.Text & ".xml", myEnc)
        ' Uses the same file and schema as GetXMLfile.
        Dim dst As DataSet = ConvXmlToDs(lStrXmlData, myHanyoMstXsd)

        Dim lCntRow As Integer

        'データの取得範囲
        If dst.Tables.Contains("説明") AndAlso dst.Tables("説明").Rows.Count > 0 Then
            For lCntRow = 0 To dst.Tables("説明").Rows.Count - 1
                Dim ssi As New Entity.BoundaryEntity.SSSI

                With dst.Tables("説明").Rows(lCntRow)
                    If dst.Tables("説明").Columns.Contains("COMMENT") Then
                        ' コメント
                        ssi.Comment = .Item("COMMENT").ToString
                    Else
                        ssi.Comment = ""
                    End If
                End With

                commentList.Add(ssi)
            Next
        End If
    End Sub

    ''' <summary>
    ''' XMLファイルの読込処理
    ''' </summary>
    ''' <param name="aStrXml">XMLフォーマットテキスト</param>
    ''' <param name="aStrXsdPath">スキーマパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConvXmlToDs(aStrXml As String, aStrXsdPath As String) As DataSet

        'テキストのXMLフォーマットデータをDataSetに変換する
        Dim xmlByteArray() As Byte = myEnc.GetBytes(aStrXml)
        ' The text is turned back into bytes and read from memory, so the reader sees the same
        ' content that was loaded from disk.
        Dim stream As MemoryStream = New MemoryStream(xmlByteArray)
        Dim xmlTReader As XmlTextReader = New XmlTextReader(stream)
        ' With no resolver, the reader does not fetch external DTDs or entities the XML refers to.
        xmlTReader.XmlResolver = Nothing
        Dim hanyoMstDs As DataSet = New DataSet

        Try
            hanyoMstDs = New DataSet
            ' The schema is loaded before the data, so table names and column types come from the
            ' XSD rather than being inferred from the XML.
            hanyoMstDs.ReadXmlSchema(aStrXsdPath)
            hanyoMstDs.ReadXml(xmlTReader)
        Catch ex As Exception
            ' Any read or schema error is rethrown wrapped in BaseException, and Finally still
            ' closes the reader.
            Throw New BaseException(ex, True)
        Finally
            xmlTReader.Close()
        End Try

        Return hanyoMstDs
    End Function

#End Region

#Region " 実行 "

    ''' <summary>
    ''' 管理情報取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Function ExecKanriBat() As String
        ' Collects everything into a work folder, archives it and returns the archive result.
        ' Example: company "ABC" gives a name of 14 timestamp digits, "_ABC".
        Dim GetInfoUtil As New GetInfoUtility(SharedInfo)

        ' ファイル名用日付
        _KekkaFileName = DateTime.Now.ToString("yyyyMMddHHmmss") & "_" & txtCompanyName.Text

        ' If the work folder cannot be created, String.Empty is returned before anything is
        ' collected.
        If Not GetInfoUtil.CreateWorkFolder(WorkDirectoryKanriBat(), _KekkaFileName) Then
            Return String.Empty
        End If

        ' Sets the bar's maximum to 28, which matches the 28 parameterless calls below, one after
        ' each collection step.
        btnExec1.WaitWindowSetPgBarMaximum(28)

        ' The OS version, environment variables, network configuration and printer list are all
        ' directed at pcdata.txt.
        GetInfoUtil.getInfoShell("cmd", "/c ver", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoShell("cmd", "/c set", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoShell("ipconfig", "/all", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoShell("cscript", "C:\Windows\System32\Printing_Admin_Scripts\ja-JP\prnmngr.vbs -l", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()

        ' Lists the install folder recursively, then copies its XML and text files under the
        ' "Apath" label.
        GetInfoUtil.getInfoDir(txtInstallPath.Text, "/s", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy(txtInstallPath.Text & "\*.xml", "Apath", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy(txtInstallPath.Text & "\*.txt", "Apath", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()

        ' "%Dpath%" is passed unexpanded as an environment-style placeholder; it is not resolved
        ' here.
        GetInfoUtil.getInfoDir("%Dpath%", "/s", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy("%Dpath%\UserSetting\*.xml", "DpathUser", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy("%Dpath%\*.xml", "Dpath", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy("%Dpath%\*.txt", "Dpath", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoCopy("%Dpath%\*.log", "Dpath", "pcdata.txt")
        btnExec1.WaitWindowSetPgBarMaximum()

        ' Each table is dumped to its own CSV, with the SQL activity directed at sqllog.txt.
        GetInfoUtil.getInfoDatacopy("m_hanyo_h", "m_hanyo_h.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_hanyo_m", "m_hanyo_m.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_kyoten", "m_kyoten.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_h", "m_okurijo_waku_h.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_m", "m_okurijo_waku_m.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_sagawa_h", "m_okurijo_waku_sagawa_h.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_sagawa_m", "m_okurijo_waku_sagawa_m.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_seino_h", "m_okurijo_waku_seino_h.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_okurijo_waku_seino_m", "m_okurijo_waku_seino_m.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("m_torikomi_henkan", "m_torikomi_henkan.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("l_syuka_siji_imp", "l_syuka_siji_imp.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("l_okurijo_hako", "l_okurijo_hako.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("l_okurijo_hako_m", "l_okurijo_hako_m.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("l_syuka_yotei_strk", "l_syuka_yotei_strk.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        GetInfoUtil.getInfoDatacopy("t_okurijo_hako", "t_okurijo_hako.csv", "sqllog.txt")
        btnExec1.WaitWindowSetPgBarMaximum()
        ' Writes the result of a statistics query built by SqlCheckUtility to a CSV in the work
        ' folder.
        GetInfoUtil.getCsvBySql(SqlCheckUtility.GetSqlStatisticsByTimeKbn(), "statistics_by_time_kbn.csv")
        btnExec1.WaitWindowSetPgBarMaximum()

        ' テーブル別構造の的なやつ
        ExecDbTableBat(GetInfoUtil)

        ' The log folder is created if missing, so CopyLog always has a source folder.
        If Not Directory.Exists(Application.StartupPath & "\log") Then
            Directory.CreateDirectory(Application.StartupPath & "\log")
        End If

        GetInfoUtil.CopyLog(Application.StartupPath & "\log")

        GetInfoUtil.CreateFileCompanyName(txtCompanyName.Text)

        Dim result As String
        ' Archiving happens only after every output has been written, and the work folder is
        ' deleted afterwards, so only the archive remains.
        result = GetInfoUtil.wkFolderArc()

        GetInfoUtil.DeleteWorkFolder()

        Return result
    End Function

    Private Sub MoveWorkDirectory()
        ' The destination follows the same sentinel rule as WorkDirectoryKanriBat, and the True
        ' argument overwrites existing files.
        If txtOutPutFolder.Text = "インストール先" Then
            My.Computer.FileSystem.MoveDirectory(WorkDirectoryKanriBat(), txtInstallPath.Text & "\GetDataSC", True)
        Else
            My.Computer.FileSystem.MoveDirectory(WorkDirectoryKanriBat(), txtOutPutFolder.Text & "\GetDataSC", True)
        End If
    End Sub

    Private Sub ExecDbTableBat(GetInfoUtil As GetInfoUtility)
        If File.Exists(Application.StartupPath & NO_TABLE) Then
            Return
        End If

        ' The column listing is written only for PostgreSQL; SqlBuilder.ToSql produces the
        ' statement passed to OutputCsvBySql.
        If SharedInfo.IsPostgres Then
            Dim pgMgr As New DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
            Dim sql As SqlBuilder = SqlCheckUtility.GetPostgreTableSql()
            pgMgr.OutputCsvBySql(GetInfoUtil.WorkFolder & TABLE_COLUMNS, sql.ToSql(), True)
        End If
    End Sub

    Private Function SendMail(attachments As List(Of String)) As Boolean
        Try
            ' The Using block disposes the message, which also releases the attachment files it
            ' opened.
            Dim client As New SmtpClient()
            Dim body As New StringBuilder
            Using msg As New MailMessage()
                msg.From = New MailAddress(FROM_MAIL_ADDRESS, FROM_MAIL_NAME)
                client.Host = SMTP_HOST
                msg.Subject = GetMailSubject()
                msg.Body = GetMailBody()
                msg.To.Add(New MailAddress(TO_MAIL_ADDRESS, TO_MAIL_NAME))

                ' Each entry is opened as a file attachment, so every path in the list must point
                ' to an existing file or the Catch below is reached.
                For Each attach As String In attachments
                    msg.Attachments.Add(New Attachment(attach))
                Next

                ' The message is logged before sending, so SendMailLog.log has an entry even when
                ' the send fails.
                LoggingMail(msg)

                client.Send(msg)
            End Using
        Catch ex As Exception
            ' エラーログ出力
            Dim logPath As String = Application.StartupPath & "\" & MethodBase.GetCurrentMethod().Name _
                & "_" & Now.ToString("yyyyMMddHHmmssfff") & ".log"

            Using sw As New StreamWriter(logPath, False)
                sw.WriteLine(LogMessageUtility.GetBaseExceptionInfo(ex, ""))
                sw.Close()
            End Using

            Dim message As New StringBuilder
            message.AppendLine("メール送信時にエラーが発生しました。確認してください。")
            message.AppendLine("※アプリケーションフォルダにエラーログを出力済")
            ' After a warning, False makes btnExec1_Click show the fatal message and close the
            ' form.
            MessageBoxExBase.ShowWarning(message.ToString())
            Return False
        End Try

        Return True
    End Function

    Private Sub LoggingMail(ByRef msg As MailMessage)
        ' Opened in append mode, so every sent mail is added as a block between START and END
        ' markers.
        Dim logPath As String = Application.StartupPath & "\SendMailLog.log"

        Using sw As New StreamWriter(logPath, True)
            sw.WriteLine("---- MAIL START ----")
            sw.WriteLine("処理日時: " & Now.ToString("yyyy/MM/dd HH:mm:ss.fff"))

            For Each mailAddress As MailAddress In msg.To
                sw.WriteLine("TO: " & mailAddress.DisplayName & "<" & mailAddress.Address & ">")
            Next
            For Each mailAddress As MailAddress In msg.CC
                sw.WriteLine("CC: " & mailAddress.DisplayName & "<" & mailAddress.Address & ">")
            Next
            For Each mailAddress As MailAddress In msg.Bcc
                sw.WriteLine("BCC: " & mailAddress.DisplayName & "<" & mailAddress.Address & ">")
            Next

            sw.WriteLine("件名: " & msg.Subject)
            sw.WriteLine("From: " & msg.From.DisplayName & "<" & msg.From.Address & ">")
            sw.WriteLine("本文: ")
            sw.WriteLine(msg.Body)
            If msg.Attachments.Count > 0 Then
                sw.WriteLine("添付ファイル: ")
                For Each attachment As System.Net.Mail.Attachment In msg.Attachments
                    ' Attachment.Name holds the file name only, not the full path.
                    sw.WriteLine(attachment.Name)
                Next
            End If

            sw.WriteLine("---- MAIL E N D ----")
        End Using
    End Sub

    ''' <summary>
    ''' Opens each distinct parent folder of the results in the shell, then launches the default
    ''' mail client through a mailto link.
    ''' </summary>
    Private Sub StartMailer(attachments As List(Of String))
        ' 親フォルダ群
        Dim dirs As New List(Of String)

        ' 親フォルダを開く
        For Each item As String In attachments
            Dim dir As String = Path.GetDirectoryName(item)
            ' Under Option Compare Text, this duplicate check ignores case, so "C:\Out" and
            ' "c:\out" open only one window.
            If Not dirs.Exists(Function(x) x = dir) Then
                dirs.Add(Path.GetDirectoryName(item))
            End If
        Next

        For Each dir As String In dirs
            System.Diagnostics.Process.Start(dir)
        Next

        ' NoMail.txt存在チェック
        If Not File.Exists(Application.StartupPath & NO_MAIL_DEBUG) Then
            ' ファイルが存在しない場合
            ' デフォルトメーラーを確認
            Const MAIL_REG_KEY As String = "mailto"
            Try
                ' A missing mailto registration under HKEY_CLASSES_ROOT, or an error while reading
                ' it, is logged and the mail client is not launched.
                Dim regKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(MAIL_REG_KEY, False)
                If regKey Is Nothing Then
                    LogMessageUtility.InfoMessage("mailtoのレジストリキーが存在しないのでメーラー起動をキャンセルしました", False)
                    Return
                End If
                regKey.Close()
            Catch ex As Exception
                LogMessageUtility.ErrorMessage("レジストリ参照で例外が発生したのでメーラー起動をキャンセルしました", False)
                LogMessageUtility.ErrorMessage(LogMessageUtility.GetBaseExceptionInfo(ex, ""), False)
                Return
            End Try

            ' メーラー起動
            Dim sb As New StringBuilder
            ' Subject and body are escaped with Uri.EscapeDataString, so spaces become %20 and
            ' line breaks %0D%0A inside the link.
            sb.Append("mailto:")
            sb.Append(TO_MAIL_ADDRESS)

            sb.Append("?subject=")
            sb.Append(Uri.EscapeDataString(GetMailSubject()))

            sb.Append("&body=")
            sb.Append(Uri.EscapeDataString(GetMailBody()))

            LogMessageUtility.InfoMessage("メーラー起動パラメータ: " & sb.ToString(), False)
            Try
                ' A Win32Exception, such as no handler for the link, is only logged; any other
                ' exception is rethrown to the caller.
                System.Diagnostics.Process.Start(sb.ToString())
            Catch ex As Win32Exception
                LogMessageUtility.ErrorMessage(LogMessageUtility.GetBaseExceptionInfo(ex, ""), False)
            Catch ex As Exception
                Throw
            End Try
        Else
            LogMessageUtility.InfoMessage("NoMail.txtの指定によりメーラー起動をキャンセルしました", False)
        End If
    End Sub

#End Region

#End Region

End Class

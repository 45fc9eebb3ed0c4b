Imports System.Reflection
Imports exec_kanri_bat_2017.Errors
Imports exec_kanri_bat_2017.Forms
Imports exec_kanri_bat_2017.MyApplication

''' <summary>The main form's folder choice, input checks and connection, the error handler and the text box, as MainModule joins them.</summary>
<Collection("UI")>
Public Class SssTests

    ''' <summary>
    ''' Must be called inside Ui.Run, on its STA thread; DoEvents lets the form's Load and Shown
    ''' work finish before the caller reads or sets controls.
    ''' </summary>
    Private Shared Function ShowMain() As SSS
        Dim form As New SSS With {.SharedInfo = New SharedInformation()}
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' ConnectDatabase is a non-public instance method, so it is invoked by reflection; its Boolean
    ''' result is passed back so tests can open the database without clicking Execute.
    ''' </summary>
    Private Shared Function ConnectDatabase(form As SSS) As Boolean
        Return CBool(GetType(SSS).GetMethod("ConnectDatabase", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing))
    End Function

    <Fact>
    Public Sub TheChosenOutputFolderFillsTheBoxAndIsRememberedForTheNextStart()
        ' NewTempFolder gives a folder that exists, so the dialog can accept it.
        Dim chosen As String = NewTempFolder()
        Ui.Run(Sub()
                   Using form = ShowMain()
                       ' Ui's timer copies FolderToChoose into the dialog's SelectedPath before
                       ' pressing OK; it is reset to Nothing before the second form, so that
                       ' form's folder can only come from what the first form kept.
                       Ui.FolderToChoose = chosen
                       form.btnOutPutFolder.PerformClick()
                       Ui.FolderToChoose = Nothing
                       Assert.Equal(chosen, form.txtOutPutFolder.Text)
                       Assert.True(form.cmbPattern.Enabled)
                   End Using
                   Using form = ShowMain()
                       form.btnOutPutFolder.PerformClick()
                       Assert.Equal(chosen, form.txtOutPutFolder.Text)
                   End Using
               End Sub)
        ' Run clears Messages first, so this proves neither form showed a message box.
        Assert.Empty(Ui.Messages)
    End Sub

    <Theory>
    <InlineData("", False)>
    <InlineData("/no/such/folder", True)>
    Public Sub ACancelledFolderDialogLeavesTheComboOffAndReportsAMissingFolder(path As String, reported As Boolean)
        ' FolderDialogButton is shared module state; the Finally restores okButton even if an
        ' assertion fails, so later tests are not left cancelling dialogs.
        Ui.FolderDialogButton = "cancelButton"
        Try
            Ui.Run(Sub()
                       Using form = ShowMain()
                           form.txtOutPutFolder.Text = path
                           form.btnOutPutFolder.PerformClick()
                           Assert.False(form.cmbPattern.Enabled)
                       End Using
                   End Sub)
        Finally
            Ui.FolderDialogButton = "okButton"
        End Try
        ' Cancelling with an empty path shows nothing, while cancelling with a path that does not
        ' exist shows the missing-folder message.
        Assert.Equal(reported, Ui.Messages.Any(Function(m) m.StartsWith("指定されたフォルダが存在しません。")))
    End Sub

    ''' <summary>
    ''' Each row makes exactly one field invalid and expects its message twice: on that field's
    ''' error provider and as the only message box.
    ''' </summary>
    <Theory>
    <InlineData("", "インストール先", "", "", "ご契約法人名は入力必須です。", "txtCompanyName")>
    <InlineData("ABC", "/no/such/folder", "", "", "指定されたフォルダが存在しません。" & vbCrLf & "[ /no/such/folder ]", "txtOutPutFolder")>
    <InlineData("ABC", "インストール先", "scmain", "", "DBパスワードは入力必須です。", "txtDbPassword")>
    <InlineData("ABC", "インストール先", "", "127.0.0.1", "不正です。", "txtDbHost")>
    Public Sub ExecuteChecksTheInputFirst(company As String, outPut As String, user As String, host As String, message As String, field As String)
        Ui.Run(Sub()
                   Using form = ShowMain()
                       form.txtCompanyName.Text = company
                       form.txtOutPutFolder.Text = outPut
                       form.txtDbUser.Text = user
                       form.txtDbHost.Text = host
                       form.btnExec1.PerformClick()
                       ' Find searches nested controls too, and Single fails unless exactly one
                       ' control has the name.
                       Assert.Equal(message, form.MyErrProvider.GetError(form.Controls.Find(field, True).Single()))
                       ' The form stays open and no database is set, showing that the checks stop
                       ' Execute before any connection is tried.
                       Assert.True(form.Visible)
                       Assert.Null(form.SharedInfo.MyDatabase)
                   End Using
               End Sub)
        Assert.Equal({message}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub TheConnectionFileBeatsTheDefaultsAndAFailedConnectionClosesTheForm()
        Dim failed As SSS = Nothing
        Ui.Run(Sub()
                   Using form = ShowMain()
                       Assert.True(ConnectDatabase(form))
                       Assert.Equal(exec_kanri_bat_2017.My.MyProject.Application.Info.DirectoryPath, form.txtInstallPath.Text)
                       Assert.Equal({"scmain", "scmain-stand-in", "scmain", "127.0.0.1", "59626"},
                                    {form.txtDbUser.Text, form.txtDbPassword.Text, form.txtDbName.Text, form.txtDbHost.Text, form.txtDbPort.Text})
                   End Using
                   failed = ShowMain()
                   failed.txtCompanyName.Text = "ABC"
                   failed.txtDbUser.Text = "scmain"
                   failed.txtDbPassword.Text = "wrong"
                   failed.txtDbName.Text = "scmain"
                   failed.txtDbHost.Text = "127.0.0.1"
                   failed.txtDbPort.Text = "59626"
                   failed.btnExec1.PerformClick()
               End Sub)
        Assert.True(failed.IsDisposed)
        ' Single requires that the failed connection produced exactly one message box.
        Assert.Contains("接続に失敗しました。", Ui.Messages.Single())
    End Sub

    <Fact>
    Public Sub TheConnectionFileIsTheSpFileInSpModeAndItsValuesAreKeptWhole()
        Dim sp As String = NewTempFolder()
        ' In SP mode the settings file is connect2sp.txt in PathUserSetting. ApplicationFolderPath
        ' is an empty folder, so a successful open can only have read the copied file.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "connect2.txt"), Path.Combine(sp, "connect2sp.txt"))
        Dim database As New DataAccess.MyDataBaseManager()
        Assert.True(database.MyOpen(New SharedInformation With {.ActivationMode = "SP", .PathUserSetting = sp, .ApplicationFolderPath = NewTempFolder()}))
        Assert.True(database.ExecuteReader("select 1").HasRows)
        database.Close()

        Dim plain As String = NewTempFolder()
        ' The first line is a connection string and the second holds the same fields split by "|".
        ' The password contains "=", which must not be treated as a key/value split.
        File.WriteAllLines(Path.Combine(plain, "connect2.txt"), {"Server=127.0.0.1;Port=59626;Database=scmain;User Id=scmain;Password=stand=in;", "scmain|stand=in|scmain|127.0.0.1|59626"})
        database = New DataAccess.MyDataBaseManager()
        ' Opening fails, but ConnectionString is still checked afterwards to show that the
        ' password reached it with its "=" intact.
        Assert.ThrowsAny(Of Exception)(Function() database.MyOpen(New SharedInformation With {.ApplicationFolderPath = plain}))
        Assert.Contains(";Password=stand=in;", database.ConnectionString)
    End Sub

    <Fact>
    Public Sub ClosingTheFormClosesTheConnection()
        Ui.Run(Sub()
                   ' No Using block is needed, because Close disposes a form shown without a
                   ' dialog.
                   Dim form = ShowMain()
                   Assert.True(ConnectDatabase(form))
                   Dim database = form.SharedInfo.MyDatabase
                   Assert.True(database.ExecuteReader("select 1").HasRows)
                   form.Close()
                   ' A query on the same manager after Close must throw, which shows that closing
                   ' the form closed its connection.
                   Assert.ThrowsAny(Of InvalidOperationException)(Function() database.ExecuteReader("select 1"))
               End Sub)
    End Sub

    <Fact>
    Public Sub AnUnhandledErrorIsLoggedAndShown()
        Dim logFile As String = Path.Combine(NewTempFolder(), "YsdSystemError.log")
        Ui.Run(Sub()
                   Dim handler As New ExceptionHandlerEx With {.IsExportLog = True, .LogFilePath = logFile}
                   ' The test relies on constructing the handler being enough for it to receive
                   ' exceptions raised through Application.OnThreadException. The log goes to a
                   ' fresh folder, so any text found there came from this call.
                   Application.OnThreadException(New InvalidOperationException("unexpected fault"))
               End Sub)
        Assert.Contains("System.InvalidOperationException: unexpected fault", File.ReadAllText(logFile))
        Assert.Contains(Ui.Messages, Function(m) m.Contains("unexpected fault"))
    End Sub

    <Fact>
    Public Sub ATextBoxCutsItsTextToMaxLengthBytesAndCopiesFromIntoAnEmptyTo()
        Ui.Run(Sub()
                   Using form As New FormEx
                       Dim fromBox As New TextBoxEx With {.MaxLength = 5}
                       Dim toBox As New TextBoxEx
                       fromBox.ControlFromToTarget = toBox
                       form.Controls.AddRange({fromBox, toBox})
                       form.Show()
                       fromBox.Text = "あいうえ"
                       ' MaxLength counts bytes. At two bytes per character, "あいうえ" is 8 bytes; a
                       ' third character would make 6, which is over 5, so only "あい" (4 bytes) is
                       ' kept.
                       Assert.Equal("あい", fromBox.Text)
                       fromBox.Focus()
                       ' Moving focus from fromBox to the empty toBox copies fromBox's text into
                       ' it; DoEvents lets the focus events run first.
                       toBox.Focus()
                       Application.DoEvents()
                       Assert.Equal("あい", toBox.Text)
                       toBox.Text = "x"
                       fromBox.Focus()
                       toBox.Focus()
                       Application.DoEvents()
                       ' toBox already holds "x", so focusing it again leaves it unchanged.
                       Assert.Equal("x", toBox.Text)
                   End Using
               End Sub)
        ' Only the truncation shows a message; the copy into toBox adds none.
        Assert.Equal({"入力情報が最大桁数を超えているため切り捨てられました。ご確認ください。"}, Ui.Messages)
    End Sub

End Class

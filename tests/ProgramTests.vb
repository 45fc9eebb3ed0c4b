Imports exec_kanri_bat_2017.Forms

''' <summary>The start through MainModule.</summary>
<Collection("UI")>
Public Class ProgramTests

    <Fact>
    Public Sub StartLogsTheVersionAndOpensTheMainWindow()
        Dim title As String = Nothing, info As String = Nothing, xmlInfo As String = Nothing, errorLog As String = Nothing
        Ui.Run(AddressOf MainModule.Main,
               Sub(form)
                   ' Only a visible SSS form is read; any other form, or one not yet shown, is
                   ' passed over.
                   Dim main = TryCast(form, SSS)
                   If main Is Nothing OrElse Not main.Visible Then Return
                   title = main.Text
                   info = main.lblInfo.Text
                   xmlInfo = main.lblXmlInfo.Text
                   errorLog = main.SharedInfo.MyExHandler.LogFilePath
                   ' The values are copied into the outer variables before the window closes,
                   ' because the asserts below read them afterwards.
                   main.Close()
               End Sub)

        Assert.Equal("スマートCat（イージー出荷） 管理情報収集ツール", title)
        Assert.Contains("スマートCatをご契約の法人名を入力してください。", info)
        Assert.Contains("スマートCatの管理情報を収集させていただくツールとなります", xmlInfo)
        Assert.EndsWith("\YsdSystemError.log", errorLog)
        Dim log As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log", Now.ToString("yyyyMMdd") & ".log"))
        ' LogWriterUtility.Write puts each LogAdd value on its own line after the message,
        ' indented four spaces, hence the vbCrLf and spaces.
        Assert.Contains("[INFO] exec_kanri_bat_2017起動処理開始しました。" & vbCrLf & "    バージョン: " & GetType(SSS).Assembly.GetName().Version.ToString(), log)
    End Sub

    <Fact>
    Public Sub ASecondStartIsRefused()
        ' Each start runs from its own copy, so this log holds only this test's lines.
        Dim app As String = CopyOfProgram()
        Dim log As String = Path.Combine(app, "log", Now.ToString("yyyyMMdd") & ".log")
        Using first = StartProgram(app)
            Try
                ' Once the log file exists the first start is running, so the second start meets
                ' it.
                WaitUntil(Function() File.Exists(log))
                Using second = StartProgram(app)
                    SendToWindow("警告")
                    Assert.True(second.WaitForExit(30000))
                End Using
                Assert.False(first.HasExited)
            Finally
                ' Kill sits in Finally so the first process never outlives the test, even when an
                ' assert fails.
                first.Kill()
            End Try
        End Using
        Assert.Contains("[WARN] 既にシステムが起動しています。", File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub AStartWhoseLogCannotBeWrittenEnds()
        Dim app As String = CopyOfProgram()
        ' A file named log blocks Directory.CreateDirectory in the logger, so the start shows an
        ' エラー dialog and must then exit.
        File.WriteAllText(Path.Combine(app, "log"), "a file where the log folder belongs")
        Using program = StartProgram(app)
            SendToWindow("エラー")
            Assert.True(program.WaitForExit(30000))
        End Using
    End Sub

End Class

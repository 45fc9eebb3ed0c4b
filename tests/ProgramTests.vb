Imports exec_kanri_bat_2017.Forms

''' <summary>Jobs 1 and 2: the start through MainModule.</summary>
<Collection("UI")>
Public Class ProgramTests

    <Fact>
    Public Sub StartLogsTheVersionAndOpensTheMainWindow()
        Dim title As String = Nothing, info As String = Nothing, xmlInfo As String = Nothing, errorLog As String = Nothing
        Ui.Run(AddressOf MainModule.Main,
               Sub(form)
                   Dim main = TryCast(form, SSS)
                   If main Is Nothing OrElse Not main.Visible Then Return
                   title = main.Text
                   info = main.lblInfo.Text
                   xmlInfo = main.lblXmlInfo.Text
                   errorLog = main.SharedInfo.MyExHandler.LogFilePath
                   main.Close()
               End Sub)

        Assert.Equal("スマートCat（イージー出荷） 管理情報収集ツール", title)
        Assert.Contains("スマートCatをご契約の法人名を入力してください。", info)
        Assert.Contains("スマートCatの管理情報を収集させていただくツールとなります", xmlInfo)
        Assert.EndsWith("\YsdSystemError.log", errorLog)
        Dim log As String = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log", Now.ToString("yyyyMMdd") & ".log"))
        Assert.Contains("[INFO] exec_kanri_bat_2017起動処理開始しました。" & vbCrLf & "    バージョン: " & GetType(SSS).Assembly.GetName().Version.ToString(), log)
    End Sub

End Class

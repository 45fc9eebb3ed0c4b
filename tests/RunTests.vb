Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks

''' <summary>
''' 実行 pressed in the running program, with a company name typed, as a user does;
''' the archive is read back with lhasa.
''' </summary>
<Collection("UI")>
Public Class RunTests

    Private Const TITLE As String = "スマートCat（イージー出荷） 管理情報収集ツール"
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>A copy of the program with the connection file and the marker files named, started with ABC typed and 実行 pressed.</summary>
    Private Shared Function Execute(ParamArray markers As String()) As (App As String, Program As Process)
        ' Each run gets its own copy; marker files are empty, since only their presence counts.
        Dim app As String = CopyOfProgram()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "connect2.txt"), Path.Combine(app, "connect2.txt"), True)
        For Each marker As String In markers
            File.WriteAllText(Path.Combine(app, marker), "")
        Next
        Dim program = StartProgram(app)
        ' ABC goes into the first field, then three Tabs reach 実行 and space presses it.
        SendToWindow(TITLE, "type ABC; xdotool key Tab Tab Tab space")
        Return (app, program)
    End Function

    ''' <summary>Lists an archive with lhasa and unpacks it into a new folder.</summary>
    Private Shared Function Unpack(archive As String) As String
        Dim folder As String = NewTempFolder()
        ' bash receives the archive as $0 and the folder as $1; lha -x unpacks quietly into that
        ' folder.
        Assert.True(RunCommand("bash", "-c 'cd ""$1"" && lha -xq ""$0""' """ & archive & """ """ & folder & """"))
        Return folder
    End Function

    <Fact>
    Public Sub ExecuteCollectsEverythingIntoOneArchive()
        Dim csvWork As String = Path.Combine(New MyApplication.SharedInformation().GetAppDataRoot(), "CsvWork")
        If Directory.Exists(csvWork) Then Directory.Delete(csvWork, True)
        Dim run = Execute("NoTable.txt")
        Try
            ' Without AllowSendMail.txt the run stops here under Mono: opening the archive's folder raises an unhandled error.
            SendToWindow("エラー")
        Finally
            run.Program.Kill()
        End Try
        Dim results As String = Path.Combine(run.App, "GetDataSC")
        ' GetDataSC holds one archive and no folders, named by 14 digits, an underscore and the
        ' typed company name.
        Assert.Empty(Directory.GetDirectories(results))
        Dim archive As String = Directory.GetFiles(results).Single()
        Assert.Matches("^\d{14}_ABC\.lzh$", Path.GetFileName(archive))
        Dim folder As String = Unpack(archive)

        Dim pcdata As String = File.ReadAllText(Path.Combine(folder, "pcdata.txt"), SJis)
        For Each section As String In {"【cmd /c ver】" & vbCrLf & vbLf & "Linux", "【cmd /c set】" & vbCrLf & "", "PATH=", "【ipconfig /all】",
                                       "127.0.0.1", "prnmngr.vbs -l】" & vbCrLf & "Number of local printers", "■■■ ファイル一覧 ■■■　【" & run.App & ":/s】",
                                       " Directory of " & run.App, run.App & "/connect2.txt" & vbLf}
            Assert.Contains(section, pcdata)
        Next
        ' The file-copy section occurs six times in pcdata.txt.
        Assert.Equal(6, Regex.Matches(pcdata, "■■■ ファイルコピー ■■■").Count)
        Assert.True(File.Exists(Path.Combine(folder, "Apath", "connect2.txt")))
        Assert.True(Directory.Exists(Path.Combine(folder, "Dpath")) AndAlso Directory.Exists(Path.Combine(folder, "DpathUser")))

        Dim data As String = Path.Combine(folder, "Data")
        Dim tables As String() = {"m_hanyo_h", "m_hanyo_m", "m_kyoten", "m_okurijo_waku_h", "m_okurijo_waku_m", "m_okurijo_waku_sagawa_h",
            "m_okurijo_waku_sagawa_m", "m_okurijo_waku_seino_h", "m_okurijo_waku_seino_m", "m_torikomi_henkan", "l_syuka_siji_imp",
            "l_okurijo_hako", "l_okurijo_hako_m", "l_syuka_yotei_strk", "t_okurijo_hako"}
        For Each table As String In tables
            Assert.NotEmpty(File.ReadAllLines(Path.Combine(data, table & ".csv"), SJis))
        Next
        ' \N is how COPY writes a null, so this row came through COPY TO STDOUT.
        Assert.Contains("NOHIN_SITEI_TIME_KBN,2,2026/11/01 09:00:00,2026/11/01 09:00:00,1416,\N,", File.ReadAllText(Path.Combine(data, "m_hanyo_m.csv"), SJis))
        ' Fifteen COPY statements, one for each table in the list above.
        Assert.Equal(15, Regex.Matches(File.ReadAllText(Path.Combine(data, "sqllog.txt")), "COPY  \w+ TO STDOUT").Count)
        Assert.Equal({"2026/11,0,01,2", "2026/12,0,01,3", "2026/12,0,14,1"}, File.ReadAllLines(Path.Combine(data, "statistics_by_time_kbn.csv")))
        Assert.Empty(Directory.GetFiles(csvWork))

        Assert.Contains("exec_kanri_bat_2017起動処理開始しました。", File.ReadAllText(Directory.GetFiles(folder, "*.log").Single()))
        Assert.Equal("ABC", File.ReadAllText(Path.Combine(folder, "CompanyName_ABC.txt")))
        Assert.False(File.Exists(Path.Combine(folder, "AllTableColumns.csv")))
    End Sub

    <Fact>
    Public Sub WithAllowSendMailTheArchiveIsMailedToSupport()
        Dim mail As String
        ' The listener is up before the program starts, so the program's mail finds it.
        Using smtp As New SmtpListener()
            Dim run = Execute("AllowSendMail.txt")
            Try
                ' The 情報 dialog follows the send; Return dismisses it and the program must then
                ' exit.
                SendToWindow("情報")
                Assert.True(run.Program.WaitForExit(30000))
            Finally
                If Not run.Program.HasExited Then run.Program.Kill()
            End Try
            mail = smtp.Message()
            Dim archiveName As String = Path.GetFileName(Directory.GetFiles(Path.Combine(run.App, "GetDataSC")).Single())
            Dim log As String = File.ReadAllText(Path.Combine(run.App, "SendMailLog.log"))
            ' SendMailLog.log joins its lines with vbLf: recipient, subject with the company name,
            ' then sender.
            Assert.Contains("TO: test<support@receiver.example>" & vbLf & "件名: [時間帯変更実行結果]ABC" & vbLf & "From: test<info@sender.example>", log)
            Assert.Contains("添付ファイル: " & vbLf & archiveName, log)

            Assert.Contains("support@receiver.example", mail)
            ' The MIME part named after the archive is found, and its base64 body after the blank
            ' line ending the part headers is taken.
            Dim attachment As Match = Regex.Match(mail, "name=""?" & Regex.Escape(archiveName) & "[\s\S]*?\r\n\r\n([A-Za-z0-9+/=\r\n]+)")
            Assert.True(attachment.Success)
            Dim archive As String = Path.Combine(NewTempFolder(), archiveName)
            File.WriteAllBytes(archive, Convert.FromBase64String(attachment.Groups(1).Value))
            Assert.True(File.Exists(Path.Combine(Unpack(archive), "AllTableColumns.csv")))
        End Using
    End Sub

    <Fact>
    Public Sub AFailedSendIsLoggedBesideTheProgram()
        ' No SMTP listener runs here, so the send fails: a 警告 dialog comes first, then 情報.
        Dim run = Execute("AllowSendMail.txt")
        Try
            SendToWindow("警告")
            SendToWindow("情報")
            Assert.True(run.Program.WaitForExit(30000))
        Finally
            If Not run.Program.HasExited Then run.Program.Kill()
        End Try
        ' The failed send leaves one error report beside the program, named SendMail_ plus 17
        ' digits.
        Dim errorLog As String = Directory.GetFiles(run.App, "SendMail_*.log").Single()
        Assert.Matches("SendMail_\d{17}\.log$", errorLog)
        Dim report As String = File.ReadAllText(errorLog)
        ' The header of the system error message and the line after it must occur exactly once, so
        ' the outer error is reported only once.
        Dim outer As String = Regex.Match(report, "\[ システム定義のエラーメッセージ \]\r?\n.+").Value
        Assert.Single(Regex.Matches(report, Regex.Escape(outer)))
    End Sub

    ''' <summary>An SMTP server on loopback port 25, for the support address's mail host, that keeps one message.</summary>
    Private Class SmtpListener
        Implements IDisposable

        Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 25)
        Private ReadOnly _message As Task(Of String)

        Public Sub New()
            _listener.Start()
            ' Receive runs in the background and serves exactly one client, keeping the text of
            ' its message.
            _message = Task.Run(AddressOf Receive)
        End Sub

        Private Function Receive() As String
            Dim data As New StringBuilder
            Using client = _listener.AcceptTcpClient(), stream = client.GetStream(),
                  reader As New StreamReader(stream, Encoding.ASCII), writer As New StreamWriter(stream, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
                writer.WriteLine("220 localhost")
                Do
                    Dim line As String = reader.ReadLine()
                    ' QUIT or a closed stream ends the session.
                    If line Is Nothing OrElse line.ToUpperInvariant() = "QUIT" Then Exit Do
                    If line.ToUpperInvariant() = "DATA" Then
                        writer.WriteLine("354 end with .")
                        line = reader.ReadLine()
                        ' After DATA every line up to a lone "." is kept, each ended with CRLF.
                        While line IsNot Nothing AndAlso line <> "."
                            data.Append(line).Append(vbCrLf)
                            line = reader.ReadLine()
                        End While
                    End If
                    ' Every command gets 250 OK, and so does the end of DATA, which is all a
                    ' simple sender needs.
                    writer.WriteLine("250 OK")
                Loop
                writer.WriteLine("221 bye")
            End Using
            Return data.ToString()
        End Function

        Public Function Message() As String
            ' Waits up to 60 seconds for the session to end, then returns the message.
            Assert.True(_message.Wait(60000), "no mail arrived")
            Return _message.Result
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _listener.Stop()
        End Sub
    End Class

End Class

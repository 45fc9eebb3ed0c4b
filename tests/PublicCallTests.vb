Imports System.Net
Imports exec_kanri_bat_2017.DataAccess
Imports exec_kanri_bat_2017.Entity.DatabaseEntity
Imports exec_kanri_bat_2017.Manager.DatabaseEntityManagerBase
Imports exec_kanri_bat_2017.MyApplication
Imports exec_kanri_bat_2017.Utility
Imports Ysd.SCat.Core.DataAccess
Imports Ysd.SCat.Core.Exceptions

''' <summary>The program's public calls, against the host database stand-in where they use it.</summary>
<Collection("UI")>
Public Class PublicCallTests

    ''' <summary>
    ''' ExportCsvWriter writes Shift-JIS, so CSV output is read back with the same encoding.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("Shift_JIS")

    ''' <summary>Shared information with an open accessor, as ConnectDatabase leaves it with typed DB fields.</summary>
    Private Shared Function Connect() As SharedInformation
        ' The DB fields are all strings, as the program keeps them; MyOpen reads them, and the
        ' open manager is stored back in MyDatabase for the calls under test.
        Dim info As New SharedInformation With {.DbUserName = "scmain", .DbPassWord = "scmain-stand-in", .DbName = "scmain", .DbAddress = "127.0.0.1", .DbPort = "59626", .DbType = "1"}
        Dim database As New MyDataBaseManager()
        database.MyOpen(info)
        info.MyDatabase = database
        Return info
    End Function

    <Fact>
    Public Sub TripleDesTurnsStringsAndFilesBack()
        Dim hex As String = TripleDes.EncryptString("管理情報 password")
        ' 3DES works on 8-byte blocks, so the uppercase hex always comes in whole groups of 16
        ' digits.
        Assert.Matches("^([0-9A-F]{16})+$", hex)
        Assert.Equal("管理情報 password", TripleDes.DecryptString(hex))
        Dim connectFile As String() = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "connect2.txt"))
        ' The second line of connect2.txt holds fields split by |; its second field must decrypt
        ' with the default key and IV.
        Assert.Equal("scmain-stand-in", TripleDes.DecryptString(connectFile(1).Split("|"c)(1)))
        ' The key is 24 bytes (101 to 124) and the IV 8 bytes, the sizes 3DES takes; a different
        ' key must give different text yet still round-trip.
        Dim key As Byte() = Enumerable.Range(101, 24).Select(Function(b) CByte(b)).ToArray(), iv As Byte() = {8, 7, 6, 5, 4, 3, 2, 1}
        Dim own As String = TripleDes.EncryptString("管理情報 password", key, iv)
        Assert.NotEqual(hex, own)
        Assert.Equal("管理情報 password", TripleDes.DecryptString(own, key, iv))

        Dim folder As String = NewTempFolder()
        Dim plain As String = Path.Combine(folder, "plain.txt"), secret As String = Path.Combine(folder, "secret"), back As String = Path.Combine(folder, "back.txt")
        ' Twenty repeats make the file span many 8-byte blocks, so the file calls are checked past
        ' a single block.
        File.WriteAllText(plain, String.Concat(Enumerable.Repeat("出荷指示 0123456789", 20)))
        TripleDes.EncryptData(plain, secret, TripleDes.GetTDesKey(), TripleDes.GetTDesIV())
        Assert.NotEqual(File.ReadAllBytes(plain), File.ReadAllBytes(secret))
        TripleDes.DecryptData(secret, back, TripleDes.GetTDesKey(), TripleDes.GetTDesIV())
        Assert.Equal(File.ReadAllBytes(plain), File.ReadAllBytes(back))
    End Sub

    <Fact>
    Public Sub DownloadFgFetchesTheFileOrRaisesTheMessageItBuilds()
        Dim port As Integer = New Random().Next(40000, 50000)
        Dim requests As New List(Of String)
        Using server As New HttpListener()
            server.Prefixes.Add("http://127.0.0.1:" & port & "/dl/")
            server.Start()
            ' Serve runs on a callback thread and gets the listener and the request list through
            ' the state tuple.
            server.BeginGetContext(AddressOf Serve, Tuple.Create(server, requests))
            Dim folder As String = NewTempFolder()
            ' These settings are shared, so each DownloadFg call below reads them as they stand at
            ' that moment.
            WebDownloadUtility.NoProxy = True
            WebDownloadUtility.DLURL = "http://127.0.0.1:" & port & "/dl/"
            WebDownloadUtility.DLFileSavePath = folder
            WebDownloadUtility.DLFileName = "master.csv"
            WebDownloadUtility.DownloadFg()
            Assert.Equal("001,本社", File.ReadAllText(Path.Combine(folder, "master.csv")))
            ' Exactly one request for master.csv arrived, and DownloadFg added a query of 17
            ' digits to it.
            Assert.Matches("^/dl/master\.csv\?\d{17}$", requests.Single())

            WebDownloadUtility.DLFileName = "missing.csv"
            ' The 404 error reaches the caller as a BaseException whose message ends with the file
            ' name and target folder lines.
            Dim missing = Assert.Throws(Of BaseException)(Sub() WebDownloadUtility.DownloadFg())
            Assert.Contains("(404) Not Found", missing.Message)
            Assert.EndsWith("ダウンロードファイル名：missing.csv" & vbCrLf & "ダウンロード先フォルダ：" & folder, missing.Message)

            WebDownloadUtility.DLURL = ""
            Dim noUrl = Assert.Throws(Of BaseException)(Sub() WebDownloadUtility.DownloadFg())
            ' With an empty URL the message opens with the missing-URL error and an empty server
            ' line.
            Assert.StartsWith("エラー内容：ダウンロード元URL未設定" & vbCrLf & "ダウンロードサーバ：" & vbCrLf, noUrl.Message)
        End Using
    End Sub

    ''' <summary>Serves master.csv; any other file is missing.</summary>
    Private Shared Sub Serve(result As IAsyncResult)
        Dim state = DirectCast(result.AsyncState, Tuple(Of HttpListener, List(Of String)))
        ' Stopping the listener still fires the pending callback; returning here avoids
        ' EndGetContext on a closed listener.
        If Not state.Item1.IsListening Then Return
        Dim context = state.Item1.EndGetContext(result)
        ' The next request is armed before this one is handled, so a second download is always
        ' accepted.
        state.Item1.BeginGetContext(AddressOf Serve, state)
        If context.Request.Url.AbsolutePath = "/dl/master.csv" Then
            ' Only master.csv requests are recorded, so requests.Single() counts the successful
            ' downloads.
            state.Item2.Add(context.Request.Url.PathAndQuery)
            Dim body As Byte() = Encoding.UTF8.GetBytes("001,本社")
            context.Response.OutputStream.Write(body, 0, body.Length)
        Else
            ' Any other path gets 404 with an empty body; Close below sends either response.
            context.Response.StatusCode = 404
        End If
        context.Response.Close()
    End Sub

    <Fact>
    Public Sub DbEntityManagerPubReadsAndWritesTheHostDatabase()
        Dim info = Connect()
        Dim pub As New DbEntityManagerPub(info)
        ' The same stored dates come back in two forms: GetHakoDate as yyyy/MM/dd, GetAcceptDate
        ' as yyyyMMdd.
        Assert.Equal("2026/12/02", pub.GetHakoDate())
        Assert.Equal("20261201", pub.GetAcceptDate())
        Assert.Equal("2", pub.GetMaxHanyoKey("NOHIN_SITEI_TIME_KBN"))

        Dim list As New List(Of LHanyoMDbEntity) From {New LHanyoMDbEntity}
        ' With no row GetRowSql returns False and leaves the list as it was, still its one first
        ' entry.
        Assert.False(pub.GetRowSql("select * from m_hanyo_m where hanyo_code = 'NONE'", "0", list))
        Assert.Single(list)
        ' Rows are appended after the existing entry: one plus the two NOHIN_SITEI_TIME_KBN rows
        ' gives 3.
        Assert.True(pub.GetRowSql("select * from m_hanyo_m where hanyo_code = 'NOHIN_SITEI_TIME_KBN' order by hanyo_key", "0", list))
        Assert.Equal(3, list.Count)
        Dim first As Integer = CInt(list(1).MHanyoMUpdSeqToString)
        ' Each row read takes the next M_HANYO_M_UPD_SEQ value; if the first is 10, the second is
        ' 11 and GetNextSequence then gives 12.
        Assert.Equal({first, first + 1}, {CInt(list(1).MHanyoMUpdSeqToString), CInt(list(2).MHanyoMUpdSeqToString)})
        Assert.Equal({"1", "0", "0812", "A", "1"}, {list(1).MstUpdKbn, list(1).MstDataStatKbn, list(1).Key1Char, list(1).Key2Char, list(1).Naiyo1NumberToString})
        Assert.Equal(Now.ToString("yyyy/MM/dd"), list(1).UpdDateTime.Substring(0, 10))
        Assert.Equal(first + 2, pub.GetNextSequence("M_HANYO_M_UPD_SEQ"))

        ' The doubled quote stores the code O'NEIL, so GetMaxHanyoKey must cope with a quote in
        ' its argument.
        pub.ExecuteSql("insert into m_hanyo_m (hanyo_code, hanyo_key) values ('O''NEIL', 7)")
        Assert.Equal("7", pub.GetMaxHanyoKey("O'NEIL"))
        Assert.True(pub.HasRowBySql("select 1 from m_hanyo_m where hanyo_code = 'O''NEIL'"))
        pub.ExecuteSql("delete from m_hanyo_m where hanyo_code = 'O''NEIL'")
        Assert.False(pub.HasRowBySql("select 1 from m_hanyo_m where hanyo_code = 'O''NEIL'"))

        pub.ExecuteSql("insert into l_hanyo_m (hanyo_code) values ('X')")
        pub.TruncateTable("l_hanyo_m")
        Assert.False(pub.HasRowBySql("select 1 from l_hanyo_m"))
        pub.GatherSchemaStats()
        pub.GatherTableStats("m_hanyo_m")
        ' After both statistics calls the command timeout is back at its default value.
        Assert.Equal(info.MyDatabase.CommandTimeoutDefault, info.MyDatabase.CommandTimeout)

        Dim csv As String = Path.Combine(NewTempFolder(), "out.csv")
        Const sql As String = "select center_code, center_name from m_eigyosho"
        ' True adds the header line; fields come out unquoted, joined by commas.
        pub.OutputCsvBySql(csv, sql, True)
        Assert.Equal({"center_code,center_name", "0101,東京センター"}, File.ReadAllLines(csv, SJis))
        pub.OutputCsvBySql(csv, sql)
        ' Without the header only the data row remains, so a second call overwrites the file
        ' rather than appending.
        Assert.Equal({"0101,東京センター"}, File.ReadAllLines(csv, SJis))
        pub.OutputCsvBySql(csv, sql & " where false", True)
        ' An empty result gives an empty file, without even the header.
        Assert.Equal(0L, New FileInfo(csv).Length)
        info.MyDatabase.Close()
    End Sub

    <Fact>
    Public Sub TheHanyoMasterSqlDoesWhatItSays()
        Dim info = Connect()
        Dim pub As New DbEntityManagerPub(info)
        ' Each built statement runs through ExecuteSql in list order.
        Dim run = Sub(sqls As List(Of String)) sqls.ForEach(AddressOf pub.ExecuteSql)
        Dim rows = Function() As List(Of LHanyoMDbEntity)
                       Dim list As New List(Of LHanyoMDbEntity)
                       pub.GetRowSql("select * from m_hanyo_m where hanyo_code = 'TEST_CODE' order by hanyo_key", "1", list)
                       Return list
                   End Function
        pub.ExecuteSql("delete from m_hanyo_h where hanyo_code = 'TEST_CODE'")
        pub.ExecuteSql("delete from m_hanyo_m where hanyo_code = 'TEST_CODE'")
        pub.ExecuteSql("insert into m_hanyo_h (hanyo_code, hanyo_name) values ('TEST_CODE', 'old')")
        ' Seed: header name 'old' and detail rows with keys 1 (kept, A) and 2 (gone, no key2).
        pub.ExecuteSql("insert into m_hanyo_m (hanyo_code, hanyo_key, key1_char, key2_char) values ('TEST_CODE', 1, 'kept', 'A'), ('TEST_CODE', 2, 'gone', null)")

        run(SqlExecuteUtility.GetSql(
            New List(Of MHanyoHDbEntity) From {New MHanyoHDbEntity With {.HanyoCode = "TEST_CODE", .AddDateTime = "2026/12/01 00:00:00", .HanyoName = "it's new"}},
            New List(Of MHanyoMDbEntity) From {
                New MHanyoMDbEntity With {.HanyoCode = "TEST_CODE", .AddDateTime = "2026/12/01 00:00:00", .Key1Char = "z", .Naiyo1Char = "it's", .Naiyo1NumberToString = "5", .Naiyo2Char = ""},
                New MHanyoMDbEntity With {.HanyoCode = "TEST_CODE", .AddDateTime = "2026/12/01 00:00:00", .Key1Char = "b"}}))
        Dim merged = rows()
        ' After GetSql the kept row stays at key 1, the gone row is no longer there, and z and b
        ' take keys 2 and 3 in list order.
        Assert.Equal({"1 kept A", "2 z ", "3 b "}, merged.Select(Function(r) r.HanyoKeyToString & " " & r.Key1Char & " " & r.Key2Char))
        Assert.Equal({"it's", "5", ""}, {merged(1).Naiyo1Char, merged(1).Naiyo1NumberToString, merged(1).Naiyo2Char})
        ' The quote in it's survives, and an empty Naiyo2Char reads back as "" while stored as
        ' null, with its number column null too.
        Assert.True(pub.HasRowBySql("select 1 from m_hanyo_m where hanyo_code = 'TEST_CODE' and naiyo2_char is null and naiyo2_number is null"))
        Assert.True(pub.HasRowBySql("select 1 from m_hanyo_h where hanyo_code = 'TEST_CODE' and hanyo_name = 'it''s new'"))

        run(SqlExecuteUtility.GetKeySaibanSql(merged))
        ' Renumbering swaps keys 1 and 3, and z stays at 2.
        Assert.Equal({"1 b ", "2 z ", "3 kept A"}, rows().Select(Function(r) r.HanyoKeyToString & " " & r.Key1Char & " " & r.Key2Char))

        pub.TruncateTable("l_hanyo_m")
        run(SqlExecuteUtility.GetLSql(merged))
        ' GetLSql copies all three merged rows into l_hanyo_m with both status columns set to '1'.
        Assert.True(pub.HasRowBySql("select 1 from l_hanyo_m where hanyo_code = 'TEST_CODE' and mst_upd_kbn = '1' and mst_data_stat_kbn = '1' having count(*) = 3"))

        For Each sql As String In SqlCheckUtility.GetBeforeCheckSql().Concat(SqlCheckUtility.GetAfterCheckSql())
            Assert.True(pub.GetRowSql(sql, "0", New List(Of LHanyoMDbEntity)))
        Next
        Dim after As New List(Of LHanyoMDbEntity)
        ' The first after-check query, read in mode "1", returns two rows whose Key2Char are ""
        ' and "A".
        pub.GetRowSql(SqlCheckUtility.GetAfterCheckSql()(0), "1", after)
        Assert.Equal({"", "A"}, after.Select(Function(r) r.Key2Char))
        Dim csv As String = Path.Combine(NewTempFolder(), "out.csv")
        pub.OutputCsvBySql(csv, SqlCheckUtility.GetSqlStatisticsByTimeKbn())
        Assert.Equal({"2026/11,0,01,2", "2026/12,0,01,3", "2026/12,0,14,1"}, File.ReadAllLines(csv))
        pub.ExecuteSql("drop table if exists t_type_check")
        pub.ExecuteSql("create table t_type_check (d date, t time, ts timestamp)")
        ' The table with date, time and timestamp columns puts those types into the column list,
        ' with lengths 10, 8 and 19, the sizes of yyyy-MM-dd, HH:mm:ss and yyyy-MM-dd HH:mm:ss.
        pub.OutputCsvBySql(csv, SqlCheckUtility.GetPostgreTableSql().ToSql(), True)
        pub.ExecuteSql("drop table t_type_check")
        Dim columns As String() = File.ReadAllLines(csv, SJis)
        Assert.Contains("m_hanyo_m,,2,,hanyo_key,numeric,0,,", columns)
        ' Fields five to seven of each line are the column name, type and length.
        Assert.Equal({"d,date,10", "t,time,8", "ts,timestamp,19"}, columns.Where(Function(c) c.StartsWith("t_type_check,")).Select(Function(c) String.Join(",", c.Split(","c).Skip(4).Take(3))))
        ' The TEST_CODE rows are removed so the next run starts from the same seed.
        pub.ExecuteSql("delete from m_hanyo_h where hanyo_code = 'TEST_CODE'")
        pub.ExecuteSql("delete from m_hanyo_m where hanyo_code = 'TEST_CODE'")
        info.MyDatabase.Close()
    End Sub

    <Fact>
    Public Sub GetInfoDatacopySubWritesATableAndItsSqlIntoData()
        Dim info = Connect()
        info.MyDatabase.SqlLogFilePath = "before"
        info.MyDatabase.SqlLogFileName = "before.log"
        Dim util As New GetInfoUtility(info)
        util.CreateWorkFolder(NewTempFolder(), "work")
        util.getInfoDatacopySub("m_kyoten", "m_kyoten.csv", "table.log")
        ' The table's CSV lands in WorkFolderData in Shift-JIS, with dates written as yyyy/MM/dd
        ' HH:mm:ss.
        Assert.StartsWith("001,2026/11/01 09:00:00,2026/11/01 09:00:00,本社出荷拠点,,0,", File.ReadAllText(Path.Combine(util.WorkFolderData, "m_kyoten.csv"), SJis))
        Assert.Contains("SELECT * FROM m_kyoten", File.ReadAllText(Path.Combine(util.WorkFolderData, "table.log")))
        Assert.Equal(AbstractDataBaseManager.SqlLogExportModeList.None, info.MyDatabase.SqlLogExportMode)
        Assert.Equal({"before", "before.log"}, {info.MyDatabase.SqlLogFilePath, info.MyDatabase.SqlLogFileName})
        ' The connection must still work after the copy.
        Assert.True(info.MyDatabase.ExecuteReader("select 1").HasRows)
        info.MyDatabase.Close()
    End Sub

    <Fact>
    Public Sub PsqlIsReadToTheEndAndWithoutPostgresNoCopyIsMoved()
        Dim info = Connect()
        Dim util As New GetInfoUtility(info)
        util.CreateWorkFolder(NewTempFolder(), "work")
        ' The call runs on a task with a time limit, so a 200000-character result that is not read
        ' to the end fails the test instead of hanging it.
        Dim run = Threading.Tasks.Task.Run(Function() util.getInfoSQL("select repeat('x', 200000)", "big.txt"))
        Assert.True(run.Wait(60000))
        Assert.Contains(New String("x"c, 200000), File.ReadAllText(Path.Combine(util.WorkFolderData, "big.txt")))
        info.MyDatabase.Close()

        Dim other As New GetInfoUtility(New SharedInformation)
        other.CreateWorkFolder(NewTempFolder(), "work")
        ' Without connection fields getInfoDatacopy returns False and leaves no file in the data
        ' folder.
        Assert.False(other.getInfoDatacopy("m_kyoten", "m_kyoten.csv", "sqllog.txt"))
        Assert.Empty(Directory.GetFiles(other.WorkFolderData))
    End Sub

    <Fact>
    Public Sub PostgresUtilityWritesThePasswordFileAndPutsBackTheOneItReplaced()
        Dim pgpass As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "postgresql", "pgpass.conf")
        ' The user's own pgpass.conf is kept and written back in Finally.
        Dim kept As String = If(File.Exists(pgpass), File.ReadAllText(pgpass), Nothing)
        Dim info As New SharedInformation With {.DbAddress = "127.0.0.1", .DbPort = "59626", .DbName = "scmain", .DbUserName = "scmain", .DbPassWord = "secret"}
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(pgpass))
            File.WriteAllText(pgpass, "earlier")
            ' OutputPgpass moves the existing file to a name with a 17-digit suffix, then writes
            ' one host:port:db:user:password line.
            Dim backup As String = PostgresUtility.OutputPgpass(info)
            Assert.Matches("pgpass\.conf\.\d{17}$", backup)
            Assert.Equal("127.0.0.1:59626:scmain:scmain:secret", File.ReadAllText(pgpass).TrimEnd())
            ' DeletePgpass restores the earlier content from the backup and removes the backup.
            PostgresUtility.DeletePgpass(backup)
            Assert.Equal("earlier", File.ReadAllText(pgpass))
            Assert.False(File.Exists(backup))

            File.Delete(pgpass)
            ' With no earlier file no backup is made, the name is "", and DeletePgpass("") just
            ' deletes the file written.
            Assert.Equal("", PostgresUtility.OutputPgpass(info))
            PostgresUtility.DeletePgpass("")
            Assert.False(File.Exists(pgpass))
        Finally
            If kept IsNot Nothing Then File.WriteAllText(pgpass, kept) Else File.Delete(pgpass)
        End Try
    End Sub

End Class

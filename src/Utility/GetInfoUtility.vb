' Collects diagnostic material into a work folder and packs it into an LZH archive.
' CreateWorkFolder has to run first: it sets WorkFolder, which the other methods read, and creates
' the Data subfolder. The getInfo methods then append headed sections to Shift-JIS text logs in
' the work folder through WriteText. Commands such as dir and xcopy run through execShell after
' replacePath expands %Apath% and %Dpath%. Database material goes into the Data subfolder, either
' as psql session logs made with a temporary pgpass file or as CSV table exports; wkFolderArc
' archives the folder and DeleteWorkFolder removes it.
Option Compare Text

Imports System.IO
Imports System.Text

Imports Ysd.Scat.Logger
Imports exec_kanri_bat_2017.MyApplication

Namespace Utility
''' <summary>
''' 情報取得共通処理
''' </summary>
''' <remarks></remarks>
Public Class GetInfoUtility
#Region "メンバー"

    ''' <summary>共有情報</summary>
    ''' <remarks></remarks>
    Private _sharedInfo As SharedInformation

    ''' <summary>作業フォルダ</summary>
    ''' <remarks></remarks>
    Private _workFolder As String

    ''' <summary>作業フォルダ(Data格納)</summary>
    ''' <remarks></remarks>
    Private _workFolderData As String

    ''' <summary>共有情報</summary>
    ''' <remarks></remarks>
    Private ReadOnly Property SharedInfo() As SharedInformation
        Get
            Return _sharedInfo
        End Get
    End Property
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 作業フォルダ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WorkFolder() As String
        Get
            Return _workFolder
        End Get
        Set(ByVal Value As String)
            _workFolder = Value
        End Set
    End Property

    ''' <summary>
    ''' 作業フォルダ(Data格納)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property WorkFolderData() As String
        Get
            ' Derived from WorkFolder on each read: "C:\w\abc" gives "C:\w\abc\Data".
            Return _workFolder & "\Data"
        End Get
    End Property
#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="sInfo">共通情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sInfo As SharedInformation)
        ' sInfo supplies the database connection values and folder roots used by replacePath,
        ' getInfoSQL and the CSV exports.
        _sharedInfo = sInfo
    End Sub
#End Region

#Region "作業フォルダを作る"

    ''' <summary>
    ''' 作業フォルダを作る
    ''' </summary>
    ''' <param name="workFolderBase">作業親フォルダ</param>
    ''' <param name="strXmlFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateWorkFolder(ByVal workFolderBase As String, ByVal strXmlFileName As String) As Boolean
        ' Base "C:\w" and name "abc" create "C:\w\abc" and "C:\w\abc\Data". CreateDirectory also
        ' creates missing parents and does nothing for an existing folder, so a repeated name
        ' reuses what is already there.
        CreateWorkFolder = False

        Dim wkFolder As String
        wkFolder = workFolderBase & "\" & strXmlFileName
        Directory.CreateDirectory(wkFolder)

        WorkFolder = wkFolder

        ' データを格納するフォルダを作る
        Directory.CreateDirectory(WorkFolderData)

        CreateWorkFolder = True
    End Function
#End Region

#Region "作業フォルダを削除する"

    ''' <summary>
    ''' 作業フォルダを削除する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteWorkFolder() As Boolean
        ' Nothing or empty counts as nothing to delete and returns True; a folder that has already
        ' gone returns False; otherwise the folder and all its contents are removed.
        If String.IsNullOrEmpty(WorkFolder) Then
            Return True
        End If

        If Directory.Exists(WorkFolder) = False Then
            Return False
        End If

        My.Computer.FileSystem.DeleteDirectory(WorkFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)

        Return True
    End Function
#End Region

#Region "作業フォルダにテキストファイルを作る"

    ''' <summary>
    ''' 作業フォルダにテキストファイルを作る
    ''' </summary>
    ''' <param name="filename">ファイル名</param>
    ''' <param name="text">内容</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WriteText(ByVal filename As String, ByVal text As String) As Boolean
        ' Each call appends (the True argument) in Shift-JIS, so the repeated calls of one getInfo
        ' method build a single log file. Nothing is written while WorkFolder is Nothing or empty,
        ' because VB treats Nothing = "" as True.
        Dim myEnc As Encoding = Encoding.GetEncoding("shift_jis")

        If WorkFolder = "" Then
            Exit Function
        End If

        'テキストファイルの書き込み
        Dim wr As StreamWriter
        wr = New StreamWriter(WorkFolder & "\" & filename, True, myEnc)

        '列
        wr.Write(text)

        'ファイルを閉じる
        wr.Close()
    End Function
#End Region

#Region "シェル実行する"

    ''' <summary>
    ''' シェル実行する
    ''' </summary>
    ''' <param name="wkFileName">ファイル名</param>
    ''' <param name="wkArguments">パラメータ</param>
    ''' <param name="outFilename">出力先ファイル</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function execShell(ByVal wkFileName As String, ByVal wkArguments As String, ByVal outFilename As String) As Boolean
        ' Runs the program with no window and captures its output. It returns True once the child
        ' has exited, whatever the child's exit code was.
        Dim startInfo As New ProcessStartInfo
        execShell = False

        startInfo.RedirectStandardInput = False
        startInfo.RedirectStandardError = True
        startInfo.RedirectStandardOutput = True
        startInfo.UseShellExecute = False

        startInfo.RedirectStandardInput = True
        startInfo.CreateNoWindow = True

        startInfo.FileName = wkFileName
        startInfo.Arguments = wkArguments

        Dim output As String

        Using proc As Process = Process.Start(startInfo)

            ' Standard error is drained in the background and standard output is read to the end
            ' before WaitForExit, so the child cannot stall on a full pipe while being waited on.
            ' Output is kept only when there is an output file.
            proc.BeginErrorReadLine()
            output = proc.StandardOutput.ReadToEnd()
            ' Only standard output reaches the log file; what the child writes to standard error
            ' is not saved.
            If outFilename <> "" Then
                Call WriteText(outFilename, output)
            End If

            proc.WaitForExit()                 'プロセスの終了まで待機します。

        End Using


        execShell = True
    End Function
#End Region

#Region "cmd /c xxxxxx 結果を取得する"

    ''' <summary>
    ''' cmd /c xxxxxx 結果を取得する
    ''' </summary>
    ''' <param name="wkFileName">ファイル名</param>
    ''' <param name="wkArguments">パラメータ</param>
    ''' <param name="outFilename">出力先ファイル</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getInfoShell(ByVal wkFileName As String, ByVal wkArguments As String, ByVal outFilename As String) As Boolean

        ' The command's output is bracketed in the same log file, between a header showing the
        ' full command line and an end marker.
        Call WriteText(outFilename, ControlChars.CrLf)
        Call WriteText(outFilename, "■■■ 実行処理 ■■■　【" & wkFileName & " " & wkArguments & "】" & ControlChars.CrLf)

        Call execShell(wkFileName, wkArguments, outFilename)

        Call WriteText(outFilename, "■■■ 　終　了　　 ■■■" & ControlChars.CrLf)
    End Function
#End Region

#Region "フォルダのファイル一覧を取得する"

    ''' <summary>
    ''' フォルダのファイル一覧を取得する
    ''' </summary>
    ''' <param name="wkDirFolder">フォルダ</param>
    ''' <param name="wkArguments">オプション</param>
    ''' <param name="outFilename">出力先ファイル</param>
    ''' <returns>
    ''' True：成功
    ''' False：失敗
    ''' </returns>
    ''' <remarks></remarks>
    Public Function getInfoDir(ByVal wkDirFolder As String, ByVal wkArguments As String, ByVal outFilename As String) As Boolean
        getInfoDir = False

        If WorkFolder Is Nothing Then
            Return False
        End If

        wkDirFolder = replacePath(wkDirFolder)

        Call WriteText(outFilename, ControlChars.CrLf)
        Call WriteText(outFilename, "■■■ ファイル一覧 ■■■　【" & wkDirFolder & ":" & wkArguments & "】" & ControlChars.CrLf)

        ' The folder is quoted and the options are appended unquoted: getInfoDir("%Apath%\log",
        ' "/s", "x.txt") runs cmd /c dir "C:\App\log" /s when the application sits in C:\App.
        Call execShell("cmd", "/c dir """ & wkDirFolder & """ " & wkArguments, outFilename)

        Call WriteText(outFilename, "■■■ 　終　了　　 ■■■" & ControlChars.CrLf)

        getInfoDir = True
    End Function
#End Region

#Region "フォルダをコピーする"

    ''' <summary>
    ''' フォルダをコピーする
    ''' </summary>
    ''' <param name="wkFilename">作業フォルダにコピーするフォルダ</param>
    ''' <param name="outFolderName">コピー先フォルダ名</param>
    ''' <param name="outFileName">出力先ファイル</param>
    ''' <returns>
    ''' True：成功
    ''' False：失敗
    ''' </returns>
    ''' <remarks></remarks>
    Public Function getInfoCopy(ByVal wkFilename As String, ByVal outFolderName As String, ByVal outFileName As String) As Boolean
        getInfoCopy = False

        If WorkFolder Is Nothing Then
            Return False
        End If

        Dim destFolder As String
        ' The destination subfolder is created before xcopy runs, and /Y lets xcopy overwrite
        ' existing files without prompting.
        destFolder = WorkFolder & "\" & outFolderName
        Directory.CreateDirectory(destFolder)

        wkFilename = replacePath(wkFilename)

        Call WriteText(outFileName, ControlChars.CrLf)
        Call WriteText(outFileName, "■■■ ファイルコピー ■■■　【" & wkFilename & " → " & outFolderName & "】" & ControlChars.CrLf)

        Call execShell("xcopy", """" & wkFilename & """ """ & destFolder & """  /Y", outFileName)

        Call WriteText(outFileName, "■■■ 　終　了　　 ■■■" & ControlChars.CrLf)

        getInfoCopy = True
    End Function
#End Region

#Region "フォルダ、ファイル名のパスを置換する"

    ''' <summary>
    ''' フォルダ、ファイル名のパスを置換する
    ''' </summary>
    ''' <param name="wkPath">パス</param>
    ''' <returns>置換されたパス</returns>
    ''' <remarks></remarks>
    Private Function replacePath(ByVal wkPath As String) As String
        ' The trailing backslash is removed so "%Apath%\log" becomes "C:\App\log" rather than
        ' "C:\App\\log".
        Dim appDir As String = AppDomain.CurrentDomain.BaseDirectory

        If Mid(appDir, Len(appDir), 1) = "\" Then
            appDir = Mid(appDir, 1, Len(appDir) - 1)
        End If

        wkPath = wkPath.Replace("%Apath%", appDir)

        ' %Dpath% expands to a different app data root depending on IsPostgres.
        If SharedInfo.IsPostgres Then
            wkPath = wkPath.Replace("%Dpath%", SharedInfo.GetAppDataRoot2())
        Else
            wkPath = wkPath.Replace("%Dpath%", SharedInfo.GetAppDataRoot1())
        End If

        Return wkPath
    End Function
#End Region

#Region "作業フォルダを圧縮する"

    ''' <summary>
    ''' 作業フォルダを圧縮する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function wkFolderArc() As String
        wkFolderArc = ""


        Dim wkFile As String

        If WorkFolder Is Nothing Then
            Return wkFolderArc
        End If

        ' The archive sits beside the folder: "C:\w\abc" becomes "C:\w\abc.lzh".
        wkFile = Path.GetDirectoryName(WorkFolder) & "\" & Path.GetFileName(WorkFolder) & ".lzh"

        Try
            ' The version call only checks that the DLL can be loaded; any failure is rethrown as
            ' an ApplicationException.
            Call Unlha32Utility.UnlhaGetVersion()
        Catch
            Throw (New ApplicationException("Unlha32.dllがインストールされていません"))
        End Try

        Dim hWnd As Int32
        hWnd = 0

        Dim szCmdLine, szOutPut As String
        szCmdLine = String.Format("a ""{0}"" -x -r ""{1}"" ", wkFile, WorkFolder & "\")
        szOutPut = ""

        ' A nonzero return from Unlha counts as failure; the folder path ends in a backslash on
        ' the command line.
        If Unlha32Utility.Unlha(hWnd, szCmdLine, szOutPut, 0) Then
            Throw (New ApplicationException("圧縮に失敗しました"))
        End If

        Return wkFile
    End Function
#End Region

#Region "SQL実行する"

    ''' <summary>
    ''' SQL実行する
    ''' </summary>
    ''' <param name="Sql">実行SQL</param>
    ''' <param name="outFilename">出力先ファイル</param>
    ''' <returns>
    ''' True：成功
    ''' False：失敗
    ''' </returns>
    ''' <remarks></remarks>
    Public Function getInfoSQL(ByVal Sql As String, ByVal outFilename As String) As Boolean
        getInfoSQL = False

        If WorkFolderData Is Nothing Then
            Return False
        End If

        Dim wkPgpassBackupPath As String
        ' pgpass.conf is written before psql runs and is restored afterwards by DeletePgpass,
        ' which is given the backup path returned here.
        wkPgpassBackupPath = PostgresUtility.OutputPgpass(SharedInfo)

        Dim wkPsql As String

        ' psql from the fixed install path is preferred; otherwise it is looked up on PATH.
        If File.Exists("C:\sc-postgres10\bin\psql.exe") = True Then
            wkPsql = "C:\sc-postgres10\bin\psql.exe"
        Else
            wkPsql = "psql"
        End If

        Dim sb As New StringBuilder
        With sb
            ' -w stops psql from asking for a password, so the password has to come from the
            ' pgpass file. -L logs the queries and their results to the named file in the Data
            ' folder.
            .Append("-w ")
            .Append("-c ").Append("""").Append(Sql).Append(""" ")
            .Append("-h " & SharedInfo.DbAddress).Append(" ")
            .Append("-p " & SharedInfo.DbPort).Append(" ")
            .Append("-U " & SharedInfo.DbUserName).Append(" ")
            .Append("-d " & SharedInfo.DbName)
            .Append(" ")
            .Append("-L " & """" & WorkFolderData & "\" & outFilename & """")
        End With

        ' An empty output name keeps psql's standard output out of the text log; the -L file
        ' already holds it.
        Call execShell(wkPsql, sb.ToString(), "")

        PostgresUtility.DeletePgpass(wkPgpassBackupPath)

        getInfoSQL = True
    End Function
#End Region

#Region "データcopy処理"

    ''' <summary>
    ''' データcopy処理
    ''' </summary>
    ''' <param name="tname">テーブル名</param>
    ''' <param name="outCSV">出力先CSVファイル名</param>
    ''' <param name="outFilename">出力先ログファイル名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getInfoDatacopy(ByVal tname As String, ByVal outCSV As String, ByVal outFilename As String) As Boolean
        getInfoDatacopy = False

        If WorkFolderData Is Nothing Then
            Return False
        End If

        Dim impFolder As String
        Dim outPath As String

        ' The CSV is first written to the folder of the CSV import work file, which is created
        ' here if it is missing.
        impFolder = Path.GetDirectoryName(SharedInfo.GetCsvImpWorkFilePath)

        'インポート用フォルダの作成 *******************************
        Try
            If Directory.Exists(impFolder) = False Then
                Directory.CreateDirectory(impFolder)
            End If
        Catch ex As System.Exception
            LogMessageUtility.ErrorMessage(LogMessageUtility.GetBaseExceptionInfo(ex), False)
            LogMessageUtility.ErrorMessage("CsvWorkフォルダ作成に失敗しました: " & impFolder, False)
            Return True
        End Try

        outPath = Path.GetDirectoryName(SharedInfo.GetCsvImpWorkFilePath) & "\" & outCSV

        If SharedInfo.IsPostgres = True Then
            Dim pgSql As String
            pgSql = "\copy "
            pgSql = pgSql & tname & " to "
            ' Single quotes in the path are doubled, so C:\a'b\x.csv becomes 'C:\a''b\x.csv'
            ' inside the \copy command.
            pgSql = pgSql & "'" & outPath.Replace("'", "''") & "'" & " USING DELIMITERS ','" & " with encoding 'SJIS'"
            Call getInfoSQL(pgSql, outFilename)

            ' The CSV is moved into the Data folder afterwards; File.Move throws if the CSV was
            ' not produced or the target already exists.
            Call File.Move(outPath, WorkFolderData & "\" & outCSV)
            ' Only Postgres is handled; in any other case the function returns False.
            getInfoDatacopy = True
        End If
    End Function
#End Region

    '2018-03-01 300トリハダシ--->>>
#Region "データcopy処理（全テーブル出力対応 サブ）"
    Public Function getInfoDatacopySub(ByVal tname As String, ByVal outCSV As String, ByVal outFilename As String) As Boolean
        ' The database's SQL log settings are saved here, pointed at the Data folder for this
        ' export, and restored at the end, also when the export fails.
        Dim sqlLogExportMode As Ysd.SCat.Core.DataAccess.AbstractDataBaseManager.SqlLogExportModeList = SharedInfo.MyDatabase.SqlLogExportMode
        ' The current SQL log settings are saved in locals before they are redirected below.
        Dim sqlLogFilePath As String = SharedInfo.MyDatabase.SqlLogFilePath
        Dim sqlLogFileName As String = Nothing
        If SharedInfo.MyDatabase.SqlLogFileName IsNot Nothing Then
            sqlLogFilePath = SharedInfo.MyDatabase.SqlLogFilePath
            sqlLogFileName = SharedInfo.MyDatabase.SqlLogFileName
        End If
        SharedInfo.MyDatabase.SqlLogExportMode = Ysd.SCat.Core.DataAccess.AbstractDataBaseManager.SqlLogExportModeList.FileCreate
        SharedInfo.MyDatabase.SqlLogFilePath = Me.WorkFolderData
        ' While the export runs, the SQL the database manager executes is logged into outFilename
        ' in the Data folder.
        SharedInfo.MyDatabase.SqlLogFileName = outFilename

        Dim reader As Ysd.SCat.Core.DataAccess.AbstractDataReader = Nothing
        Try
            '通常全テーブル出力対応
            Dim sqlTxt As String = "SELECT * FROM " & tname
            ' The table name is put into the statement as given.
            reader = SharedInfo.MyDatabase.ExecuteReader(sqlTxt)

            'CSVに出力
            Dim writeStr As String
            Using csvWriter As New Ysd.SCat.Core.IO.ExportCsvWriter
                ' Fields are comma-separated and not enclosed. CR and LF are removed, so "a" CR LF
                ' "b" is written as "ab" and each record stays on one line; a DBNull value becomes
                ' an empty field through ToString.
                csvWriter.IsEncircle = False
                csvWriter.Delimiter = ","
                csvWriter.Open(Me.WorkFolderData & "\" & outCSV, False)

                While reader.Read()
                    For col As Integer = 0 To reader.FieldCount - 1
                        'CSV出力
                        writeStr = reader.Item(col).ToString().Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "")
                        csvWriter.WriteFieldAppend(writeStr)
                    Next

                    'レコード終端
                    csvWriter.WriteFieldEnd()
                End While
            End Using
            ' True is set only after every row is written; any exception passes through the
            ' Finally below to the caller.
            getInfoDatacopySub = True
        Finally
            ' The reader is closed and the SQL log settings are restored whether or not the export
            ' succeeded.
            If reader IsNot Nothing Then reader.Dispose()
            SharedInfo.MyDatabase.SqlLogExportMode = sqlLogExportMode
            If SharedInfo.MyDatabase.SqlLogFileName IsNot Nothing Then
                SharedInfo.MyDatabase.SqlLogFilePath = sqlLogFilePath
                SharedInfo.MyDatabase.SqlLogFileName = sqlLogFileName
            End If
        End Try
    End Function
#End Region
    ' 300トリハダシ------<<<

#Region "データcopy処理（sql実行）"

    ''' <summary>
    ''' データcopy処理
    ''' </summary>
    ''' <param name="sql">sql</param>
    ''' <param name="outCSV">outCSV</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getCsvBySql(ByVal sql As String, ByVal outCSV As String) As Boolean
        If WorkFolderData Is Nothing Then
            Return False
        End If

        Dim outPath As String

        outPath = Path.GetDirectoryName(SharedInfo.GetCsvImpWorkFilePath) & "\" & outCSV

        If SharedInfo.IsPostgres = True Then
            Try
                Dim myDBEntityPub As Manager.DatabaseEntityManagerBase.DbEntityManagerPub = New Manager.DatabaseEntityManagerBase.DbEntityManagerPub(SharedInfo)
                ' The CSV is written to the CSV import work folder first and then moved into the
                ' Data folder, as getInfoDatacopy does.
                myDBEntityPub.OutputCsvBySql(outPath, sql, False)
            Catch ex As System.Exception
                LogMessageUtility.ErrorMessage(LogMessageUtility.GetBaseExceptionInfo(ex), False)
                Return True
            End Try

            Call File.Move(outPath, WorkFolderData & "\" & outCSV)
            ' As in getInfoDatacopy, a non-Postgres database leaves the result False.
            getCsvBySql = True
        End If
    End Function
#End Region

#Region "ログをコピーする"

    ''' <summary>
    ''' ログをコピーする
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyLog(ByVal path As String)

        ' Overwrite is True, so the log folder's contents are merged into WorkFolder and replace
        ' files with the same names.
        My.Computer.FileSystem.CopyDirectory(path, WorkFolder, True)

    End Sub
#End Region

    '★上位システムから呼び出されるもの
#Region "会社名取得用テキストファイル作成"
    ''' <summary>
    ''' 会社名取得用テキストファイル作成
    ''' </summary>
    ''' <param name="companyName"></param>
    ''' <remarks></remarks>
    Public Sub CreateFileCompanyName(ByVal companyName As String)

        Dim myEnc As Encoding = Encoding.GetEncoding("shift_jis")

        ' Writes "ABC" into "CompanyName_ABC.txt" in the work folder.
        File.WriteAllText(WorkFolder & "\CompanyName_" & companyName & ".txt", companyName, myEnc)
    End Sub
#End Region

End Class
End Namespace

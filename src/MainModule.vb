' Program entry point. It logs the startup and version, then cleans the logs, and ends at once if
' that logging fails or another process with the same name is already running. Otherwise it
' prepares a SharedInformation with an exception handler that writes a log file, and runs the main
' form with it until the form closes.
Imports Ysd.Scat.Logger
Imports Ysd.SCat.Core.Exceptions
Imports Ysd.SCat.Core.Forms
Imports Ysd.SCat.Core.Utility
Imports exec_kanri_bat_2017.DataAccess
Imports exec_kanri_bat_2017.MyApplication
Imports exec_kanri_bat_2017.Errors
Imports exec_kanri_bat_2017.Utility

Module MainModule

    ''' <summary>
    ''' 　メイン処理
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Dim sharedInfo As SharedInformation

        Try
            Dim log As System.Collections.Hashtable

            log = LogWriterUtility.LogAdd("バージョン", SharedApplication.GetVersionForAssembly())
            LogWriterUtility.LogInfo("exec_kanri_bat_2017起動処理開始しました。", log)

            ' LogClean sits in the same Try as the startup log, so a failure in any of these calls
            ' shows an error and terminates before anything else runs.
            LogWriterUtility.LogClean()
        Catch ex As Exception
            MessageBoxExBase.ShowError("ログ出力に失敗するため起動できません。")
            Application.Exit()
            End
        End Try

        '二重起動
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            ' The list includes the current process, so a count above 1 means another process with
            ' the same name is running.
            MessageBoxExBase.ShowWarning("既にシステムが起動しています。")
            LogWriterUtility.LogWarn("既にシステムが起動しています。")
            Application.Exit()
            End
        End If

        Dim cmdLine As String() = System.Environment.GetCommandLineArgs()
        sharedInfo = New SharedInformation()
        sharedInfo.MyExHandler = New ExceptionHandlerEx()
        sharedInfo.MyExHandler.IsExportLog = True
        ' Unhandled errors go through this handler into YsdSystemError.log under the app data
        ' root.
        sharedInfo.MyExHandler.LogFilePath = sharedInfo.GetAppDataRoot() & "\YsdSystemError.log"

        Application.EnableVisualStyles()

        ' The form is disposed by Using once Application.Run returns, when its message loop ends.
        Using frmMain = New SSS()
            frmMain.SharedInfo = sharedInfo
            Application.Run(frmMain)
        End Using
    End Sub

End Module

' Temporarily replaces the current user's pgpass.conf under the application data folder with one
' line for the current connection, so psql can run without asking for a password. Any existing
' file is moved aside under a timestamped name, and DeletePgpass, given the path that OutputPgpass
' returned, removes the temporary file and puts the old one back.
Imports exec_kanri_bat_2017.MyApplication
Imports System.Environment
Imports System.IO
Imports System.Text

Namespace Utility
Public Class PostgresUtility

    Public Shared Function OutputPgpass(ByVal sharedInfo As SharedInformation) As String

        Dim backupPath As String = ""

        Dim pgpassFolder As String = GetFolderPath(SpecialFolder.ApplicationData) & "\postgresql"
        If System.IO.Directory.Exists(pgpassFolder) = False Then
            System.IO.Directory.CreateDirectory(pgpassFolder)
        End If

        Dim pgpassFile As String = pgpassFolder & "\pgpass.conf"

        '既存ファイルがあれば、日時を付与してリネーム
        If System.IO.File.Exists(pgpassFile) Then
            ' The existing file is renamed with a 17-digit timestamp suffix, down to milliseconds,
            ' rather than overwritten.
            backupPath = pgpassFile & "." & Now.ToString("yyyyMMddHHmmssfff")
            System.IO.File.Move(pgpassFile, backupPath)
        End If

        '新規作成
        Using sw As New StreamWriter(pgpassFile, False, Encoding.GetEncoding("shift_jis"))
            ' One line in the pgpass form host:port:database:user:password, built from the values
            ' in sharedInfo.
            sw.WriteLine(String.Join(":", sharedInfo.DbAddress, sharedInfo.DbPort, sharedInfo.DbName, sharedInfo.DbUserName, sharedInfo.DbPassWord))
        End Using

        Return backupPath
    End Function

    ''' <summary>
    ''' Given "" (there was no earlier file), this only deletes; otherwise the saved file is moved
    ''' back to pgpass.conf.
    ''' </summary>
    Public Shared Sub DeletePgpass(ByVal backupPath As String)
        Dim pgpassFile As String = GetFolderPath(SpecialFolder.ApplicationData) & "\postgresql\pgpass.conf"

        If System.IO.File.Exists(pgpassFile) Then
            System.IO.File.Delete(pgpassFile)
        End If

        If Len(backupPath) > 0 Then
            If System.IO.File.Exists(backupPath) Then
                System.IO.File.Move(backupPath, pgpassFile)
            End If
        End If
    End Sub
End Class
End Namespace

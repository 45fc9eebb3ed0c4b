' Stand-in for the maker's framework library: the handler of unhandled exceptions (Ysd.SCat.Core.Errors).
Imports Ysd.SCat.Core.Forms

Namespace Ysd.SCat.Core.Errors
    ''' <summary>
    ''' Catches the program's unhandled exceptions, on the UI thread and on others, writes the report
    ''' to LogFilePath when IsExportLog is set, and shows an error.
    ''' </summary>
    Public Class ExceptionHandlerBase
        Public Property IsExportLog As Boolean
        Public Property LogFilePath As String

        Public Sub New()
            AddHandler Application.ThreadException, Sub(sender, e) Handle(e.Exception)
            AddHandler AppDomain.CurrentDomain.UnhandledException, Sub(sender, e) Handle(TryCast(e.ExceptionObject, Exception))
        End Sub

        Protected Overridable Sub Handle(ex As Exception)
            If IsExportLog AndAlso Not String.IsNullOrEmpty(LogFilePath) Then
                Directory.CreateDirectory(Path.GetDirectoryName(LogFilePath))
                File.AppendAllText(LogFilePath, Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & " " & ex.ToString() & vbCrLf)
            End If
            MessageBoxExBase.ShowError("予期しないエラーが発生しました。" & vbCrLf & ex.Message)
        End Sub
    End Class
End Namespace

' Stand-in for the maker's framework library: the log writer (Ysd.Scat.Logger).
Imports System.Collections

Namespace Ysd.Scat.Logger
    ''' <summary>
    ''' Writes one line per entry, with time and level, into a dated file in the log folder beside
    ''' the program. Extra values from LogAdd follow the message as "key: value".
    ''' </summary>
    Public Class LogWriterUtility

        ''' <summary>Days a log file is kept by LogClean.</summary>
        Private Const KEEP_DAYS As Integer = 30
        Private Shared ReadOnly _lock As New Object

        Private Shared ReadOnly Property LogFolder As String
            Get
                Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "log")
            End Get
        End Property

        Public Shared Function LogAdd(key As String, value As Object) As Hashtable
            Dim table As New Hashtable
            table.Add(key, value)
            Return table
        End Function

        Public Shared Sub LogInfo(message As String, Optional values As Hashtable = Nothing)
            Write("INFO", message, values)
        End Sub

        Public Shared Sub LogWarn(message As String, Optional values As Hashtable = Nothing)
            Write("WARN", message, values)
        End Sub

        Public Shared Sub LogError(message As String, Optional values As Hashtable = Nothing)
            Write("ERROR", message, values)
        End Sub

        ''' <summary>Removes log files older than the days kept.</summary>
        Public Shared Sub LogClean()
            If Not Directory.Exists(LogFolder) Then Return
            For Each file As String In Directory.GetFiles(LogFolder, "*.log")
                If System.IO.File.GetLastWriteTime(file) < Now.AddDays(-KEEP_DAYS) Then
                    System.IO.File.Delete(file)
                End If
            Next
        End Sub

        Private Shared Sub Write(level As String, message As String, values As Hashtable)
            Dim line As New StringBuilder
            line.Append(Now.ToString("yyyy/MM/dd HH:mm:ss.fff")).Append(" [").Append(level).Append("] ").Append(message)
            If values IsNot Nothing Then
                For Each entry As DictionaryEntry In values
                    line.Append(vbCrLf).Append("    ").Append(entry.Key).Append(": ").Append(entry.Value)
                Next
            End If
            SyncLock _lock
                Directory.CreateDirectory(LogFolder)
                System.IO.File.AppendAllText(Path.Combine(LogFolder, Now.ToString("yyyyMMdd") & ".log"), line.ToString() & vbCrLf)
            End SyncLock
        End Sub

    End Class
End Namespace

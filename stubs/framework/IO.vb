' Stand-in for the maker's framework library: the CSV writer (Ysd.SCat.Core.IO).
Namespace Ysd.SCat.Core.IO
    ''' <summary>Writes Shift-JIS CSV lines, field by field.</summary>
    Public Class ExportCsvWriter
        Implements IDisposable

        Private _writer As StreamWriter
        Private ReadOnly _line As New List(Of String)

        ''' <summary>Encloses each field in double quotes, doubling the quotes inside.</summary>
        Public Property IsEncircle As Boolean = True
        Public Property Delimiter As String = ","

        Public Sub Open(path As String, append As Boolean)
            _writer = New StreamWriter(path, append, Encoding.GetEncoding("Shift_JIS"))
        End Sub

        Public Sub WriteFieldAppend(value As String)
            _line.Add(If(IsEncircle, """" & If(value, "").Replace("""", """""") & """", value))
        End Sub

        Public Sub WriteFieldEnd()
            _writer.Write(String.Join(Delimiter, _line) & vbCrLf)
            _line.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _writer IsNot Nothing Then _writer.Dispose()
            _writer = Nothing
        End Sub
    End Class
End Namespace

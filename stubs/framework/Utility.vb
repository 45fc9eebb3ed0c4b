' Stand-in for the maker's framework library: string, format and application helpers (Ysd.SCat.Core.Utility).
Namespace Ysd.SCat.Core.Utility
    Public Class SharedString
        Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("Shift_JIS")

        ''' <summary>Bytes the text takes in Shift-JIS.</summary>
        Public Shared Function GetByteCount(value As String) As Integer
            Return SJis.GetByteCount(If(value, ""))
        End Function

        ''' <summary>The longest start of the text that fits in byteLength Shift-JIS bytes, never cutting a character in half.</summary>
        Public Shared Function ByteSubString(value As String, byteLength As Integer) As String
            Dim result As New StringBuilder
            Dim count As Integer = 0
            Dim i As Integer = 0
            While i < If(value, "").Length
                Dim size As Integer = If(Char.IsSurrogatePair(value, i), 2, 1)
                Dim bytes As Integer = SJis.GetByteCount(value.Substring(i, size))
                If count + bytes > byteLength Then Exit While
                result.Append(value, i, size)
                count += bytes
                i += size
            End While
            Return result.ToString()
        End Function
    End Class

    Public Class SharedFormat
        ''' <summary>A date as yyyy/MM/dd; text that is no date comes back as it is.</summary>
        Public Shared Function DateYmdF(value As String) As String
            Dim parsed As DateTime
            If DateTime.TryParseExact(value, "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, parsed) OrElse DateTime.TryParse(value, parsed) Then
                Return parsed.ToString("yyyy/MM/dd")
            End If
            Return value
        End Function
    End Class

    Public Class SharedApplication
        ''' <summary>The version of the assembly that asks.</summary>
        <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
        Public Shared Function GetVersionForAssembly() As String
            Return Reflection.Assembly.GetCallingAssembly().GetName().Version.ToString()
        End Function

        Public Shared Function GetSpFolderLocalApplicationData() As String
            Return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        End Function
    End Class
End Namespace

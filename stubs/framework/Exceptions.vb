' Stand-in for the maker's framework library: its exceptions (Ysd.SCat.Core.Exceptions).
Imports Ysd.Scat.Logger

Namespace Ysd.SCat.Core.Exceptions
    ''' <summary>The framework's exception; isExportLog writes its message to the log when it is raised.</summary>
    Public Class BaseException
        Inherits ApplicationException

        Public Sub New(ex As Exception, isExportLog As Boolean)
            MyBase.New(ex.Message, ex)
            If isExportLog Then LogWriterUtility.LogError(ex.Message)
        End Sub

        Public Sub New(message As String, isExportLog As Boolean)
            MyBase.New(message)
            If isExportLog Then LogWriterUtility.LogError(message)
        End Sub
    End Class

    ''' <summary>A failed database call, with the SQL that failed.</summary>
    Public Class DataAccessBaseException
        Inherits BaseException

        Private ReadOnly _sql As String

        Public Sub New(ex As Exception, sql As String)
            MyBase.New(ex, False)
            _sql = sql
        End Sub

        Public ReadOnly Property ExportSqlString As String
            Get
                Return "[ SQL ]" & vbCrLf & _sql
            End Get
        End Property
    End Class
End Namespace

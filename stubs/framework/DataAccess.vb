' Stand-in for the maker's framework library: database access (Ysd.SCat.Core.DataAccess, Ysd.SCat.Db.Postgres).
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Ysd.SCat.Core.EnumType
Imports Ysd.SCat.Core.Exceptions

Namespace Ysd.SCat.Core.DataAccess
    ''' <summary>SQL text built line by line.</summary>
    Public Class SqlBuilder
        Private ReadOnly _lines As New List(Of String)

        Public Sub AddSqlLine(line As String)
            _lines.Add(line)
        End Sub

        Public Function ToSql() As String
            Return String.Join(vbCrLf, _lines)
        End Function

        Public Sub Clear()
            _lines.Clear()
        End Sub
    End Class

    ''' <summary>
    ''' One connection, opened with ConnectionString. Statements that fail are raised as
    ''' DataAccessBaseException with their SQL; with SqlLogExportMode FileCreate every statement is
    ''' appended to SqlLogFilePath\SqlLogFileName.
    ''' </summary>
    Public MustInherit Class AbstractDataBaseManager
        Public Enum SqlLogExportModeList
            None = 0
            FileCreate = 1
        End Enum

        Private Const DEFAULT_TIMEOUT As Integer = 30
        Private _connection As DbConnection

        Public Property ConnectionString As String
        Public Overridable Property CommandTimeout As Integer = DEFAULT_TIMEOUT
        Public Property SqlLogExportMode As SqlLogExportModeList
        Public Property SqlLogFilePath As String
        Public Property SqlLogFileName As String

        Protected MustOverride Function CreateConnection() As DbConnection

        Public Sub Open()
            _connection = CreateConnection()
            _connection.ConnectionString = ConnectionString
            _connection.Open()
        End Sub

        Public Sub Close()
            If _connection IsNot Nothing Then _connection.Close()
        End Sub

        Public Sub Disposable()
            If _connection IsNot Nothing Then _connection.Dispose()
            _connection = Nothing
        End Sub

        Public Overridable Sub ClearProperties()
            CommandTimeout = DEFAULT_TIMEOUT
        End Sub

        ''' <summary>The builders that the program hands in carry no bind values, so there is nothing to bind.</summary>
        Public Sub AddBindInfo(sql As SqlBuilder)
        End Sub

        Public Function ExecuteReader(sql As String, Optional mode As DbExecuteMode = DbExecuteMode.Normal) As AbstractDataReader
            Using command = NewCommand(sql)
                Try
                    Return New AbstractDataReader(command.ExecuteReader())
                Catch ex As DbException
                    Throw New DataAccessBaseException(ex, sql)
                End Try
            End Using
        End Function

        Public Function ExecuteNonQuery(sql As String, Optional mode As DbExecuteMode = DbExecuteMode.Normal) As Integer
            Using command = NewCommand(sql)
                Try
                    Return command.ExecuteNonQuery()
                Catch ex As DbException
                    Throw New DataAccessBaseException(ex, sql)
                End Try
            End Using
        End Function

        Private Function NewCommand(sql As String) As DbCommand
            If SqlLogExportMode = SqlLogExportModeList.FileCreate Then
                Directory.CreateDirectory(SqlLogFilePath)
                File.AppendAllText(Path.Combine(SqlLogFilePath, SqlLogFileName), Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & vbCrLf & sql & vbCrLf)
            End If
            Dim command = _connection.CreateCommand()
            command.CommandText = sql
            command.CommandTimeout = CommandTimeout
            Return command
        End Function
    End Class

    ''' <summary>
    ''' The rows of one statement, read in full when it runs, so that the connection is free for the
    ''' next statement while they are read (GetRowSql draws a sequence value for each row).
    ''' </summary>
    Public Class AbstractDataReader
        Implements IDisposable

        Private ReadOnly _names As String()
        Private ReadOnly _rows As New List(Of Object())
        Private _index As Integer = -1

        Public Sub New(reader As DbDataReader)
            Using reader
                _names = Enumerable.Range(0, reader.FieldCount).Select(AddressOf reader.GetName).ToArray()
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    _rows.Add(values)
                End While
            End Using
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property

        ''' <summary>A field by its name, in any case.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return _rows(_index)(Array.FindIndex(_names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Object
            Get
                Return _rows(_index)(index)
            End Get
        End Property

        ''' <summary>The field's string form; Null gives an empty string.</summary>
        Public Function ItemStr(index As Integer) As String
            Return Convert.ToString(Item(index))
        End Function

        Public Function Read() As Boolean
            _index += 1
            Return _index < _rows.Count
        End Function

        Public Function GetName(index As Integer) As String
            Return _names(index)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _rows.Clear()
        End Sub
    End Class
End Namespace

Namespace Ysd.SCat.Db.Postgres
    ''' <summary>The database manager over Npgsql.</summary>
    Public Class DataBaseManagerPostgres
        Inherits Ysd.SCat.Core.DataAccess.AbstractDataBaseManager

        Protected Overrides Function CreateConnection() As DbConnection
            Return New NpgsqlConnection()
        End Function
    End Class

    ''' <summary>Base of the entity managers: one table, named after the entity type (MHanyoMDbEntity maps M_HANYO_M).</summary>
    Public MustInherit Class DatabaseEntityManagerPostgres(Of entityType)
        Protected MustOverride Function GetDatabaseManager() As Ysd.SCat.Core.DataAccess.AbstractDataBaseManager

        Protected Function GetMyTableNmae() As String
            Dim name As String = Regex.Replace(GetType(entityType).Name, "DbEntity$", "")
            Return Regex.Replace(name, "(?<=.)([A-Z])", "_$1").ToUpperInvariant()
        End Function
    End Class
End Namespace

' Provides two PostgreSQL data-access helpers built around one MyDataBaseManager.
' DbEntityManagerBase is the generic base for entity managers: it hands its manager to the
' inherited class through GetDatabaseManager and adds table truncation and LIKE-pattern escaping.
' DbEntityManagerPub stands alone and runs maintenance, catalog and sequence queries, maps rows
' into LHanyoMDbEntity objects and exports query results as CSV. Both take the manager from the
' shared information or from an explicit argument, and Dispose releases that same object, so a
' manager read from the shared information is released too.
Imports exec_kanri_bat_2017.DataAccess
Imports exec_kanri_bat_2017.Entity.DatabaseEntity
Imports Ysd.SCat.Db.Postgres
Imports Ysd.SCat.Core.DataAccess
Imports Ysd.SCat.Core.EnumType
Imports Ysd.SCat.Core.IO

Namespace Manager.DatabaseEntityManagerBase
    ''' <summary>
    ''' dbエンティティマネージャの基底クラス
    ''' </summary>
    ''' <typeparam name="entityType"></typeparam>
    ''' <remarks></remarks>
    Public MustInherit Class DbEntityManagerBase(Of entityType)
        Inherits DatabaseEntityManagerPostgres(Of entityType)
        Implements IDisposable

#Region "エンティティマネージャ継承クラス向け共通処理群"

        Private _sharedInfo As exec_kanri_bat_2017.MyApplication.SharedInformation
        Private _myDatabase As MyDataBaseManager
        ''' <summary>
        ''' Uses the manager held by the shared information; sInfo must not be Nothing, since its
        ''' MyDatabase is read here.
        ''' </summary>
        Public Sub New(sInfo As MyApplication.SharedInformation)
            MyBase.New()

            _sharedInfo = sInfo
            _myDatabase = _sharedInfo.MyDatabase
        End Sub
        ''' <summary>
        ''' Lets a caller supply a manager other than the one on the shared information.
        ''' </summary>
        Public Sub New(sInfo As MyApplication.SharedInformation, db As MyDataBaseManager)
            MyBase.New()

            _sharedInfo = sInfo
            _myDatabase = db
        End Sub
        ''' <summary>
        ''' 共有情報
        ''' </summary>
        Public ReadOnly Property SharedInfo As exec_kanri_bat_2017.MyApplication.SharedInformation
            Get
                Return _sharedInfo
            End Get
        End Property

        ''' <summary>
        ''' データベースアクセサ
        ''' </summary>
        Public ReadOnly Property MyDatabase As MyDataBaseManager
            Get
                Return _myDatabase
            End Get
        End Property

        ''' <summary>
        ''' The table name comes from the inherited GetMyTableNmae and is concatenated into the
        ''' statement as is; the result is whatever ExecuteNonQuery returns for the TRUNCATE.
        ''' </summary>
        Public Function TruncateTable() As Integer
            Dim sql As New SqlBuilder
            sql.Clear()
            sql.AddSqlLine("Truncate Table " & GetMyTableNmae)
            Return MyDatabase.ExecuteNonQuery(sql.ToSql)
        End Function

#End Region

#Region "IDisposable Support"

        ''' <summary>
        ''' Drops both references after calling Disposable on the manager; a second call finds the
        ''' field Nothing and does nothing, but MyDatabase and GetDatabaseManager then return
        ''' Nothing, so later queries fail.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
            _sharedInfo = Nothing
            If Me._myDatabase IsNot Nothing Then
                Me._myDatabase.Disposable()
                Me._myDatabase = Nothing
            End If
        End Sub

#End Region

#Region "データベース関連――――――――――――――――――――――――――――――――――――――"

        ''' <summary>
        ''' データベースアクセサの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>			VB6 Source [M_DBCtrl.GetDatabaseControl]</remarks>
        Protected Overrides Function GetDatabaseManager() As Ysd.SCat.Core.DataAccess.AbstractDataBaseManager
            ' Supplies the inherited class with the manager stored by the constructor, or Nothing
            ' after Dispose.
            Return _myDatabase
        End Function

#End Region

        ''' <summary>
        ''' 引数で渡された値をLike検索用に変換する
        ''' </summary>
        ''' <param name="value">変換対象の値</param>
        ''' <param name="prefixMatch">前方一致検索で渡された値を変換する場合は、true</param>
        ''' <param name="suffixMatch">後方一致検索で渡された値を変換する場合は、true</param>
        ''' <param name="escapeChar">エスケープ文字</param>
        ''' <returns></returns>
        Protected Overridable Function GetLikeSql(value As String, Optional prefixMatch As Boolean = True, Optional suffixMatch As Boolean = True,
                                       Optional escapeChar As String = "\") As String
            ' Nothing and empty strings come back unchanged, with no wildcards added.
            If String.IsNullOrEmpty(value) Then Return value

            '検索用文字列置換
            value = value.Replace(escapeChar, escapeChar + escapeChar)
            value = value.Replace("%", escapeChar + "%")
            value = value.Replace("_", escapeChar + "_")

            '前方一致ワイルドカードセット
            If prefixMatch Then value = "%" + value
            '後方一致ワイルドカードセット
            If suffixMatch Then value += "%"

            Return value
        End Function

    End Class

    ''' <summary>
    ''' postgresql専用 DbEntityManagerPub
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DbEntityManagerPub
        Implements IDisposable

#Region "エンティティマネージャ継承クラス向け共通処理群"

        ''' <summary>
        ''' Shared information and database manager of DbEntityManagerPub, set by the constructors
        ''' and cleared by Dispose.
        ''' </summary>
        Private _sharedInfo As exec_kanri_bat_2017.MyApplication.SharedInformation
        Private _myDatabase As MyDataBaseManager
        ''' <summary>
        ''' Reads the manager from sInfo, so sInfo must not be Nothing.
        ''' </summary>
        Public Sub New(sInfo As MyApplication.SharedInformation)
            _sharedInfo = sInfo
            _myDatabase = sInfo.MyDatabase
        End Sub
        Public Sub New(sInfo As MyApplication.SharedInformation, db As MyDataBaseManager)
            _sharedInfo = sInfo
            _myDatabase = db
        End Sub
        ''' <summary>
        ''' 共有情報
        ''' </summary>
        Public ReadOnly Property SharedInfo As exec_kanri_bat_2017.MyApplication.SharedInformation
            Get
                Return _sharedInfo
            End Get
        End Property

        ''' <summary>
        ''' データベースアクセサ
        ''' </summary>
        Public ReadOnly Property MyDatabase As MyDataBaseManager
            Get
                Return _myDatabase
            End Get
        End Property


#End Region

#Region "IDisposable Support"

        ''' <summary>
        ''' Same release as in DbEntityManagerBase: Disposable is called on the stored manager, both
        ''' fields become Nothing and any later call through MyDatabase throws.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
            _sharedInfo = Nothing
            If Me._myDatabase IsNot Nothing Then
                Me._myDatabase.Disposable()
                Me._myDatabase = Nothing
            End If
        End Sub
#End Region

#Region "データベース統計情報取得"
        ''' <summary>
        ''' 全テーブル
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub GatherSchemaStats()
            ' VACUUM ANALYZE without a table name processes every table the current user may
            ' vacuum. PostgreSQL refuses VACUUM inside a transaction block, so this works only
            ' when ExecuteNonQuery runs it outside one.
            Dim sql As New SqlBuilder
            sql.AddSqlLine("VACUUM ANALYZE")
            ' The timeout is raised to 3600 for this long statement; ClearProperties runs only if
            ' ExecuteNonQuery returns normally, and an exception skips it.
            Me.MyDatabase.CommandTimeout = 3600
            Me.MyDatabase.ExecuteNonQuery(sql.ToSql())
            Me.MyDatabase.ClearProperties()
        End Sub

        ''' <summary>
        ''' 指定したテーブル
        ''' </summary>
        ''' <param name="tabName"></param>
        ''' <remarks></remarks>
        Public Sub GatherTableStats(tabName As String)
            Dim sql As New SqlBuilder
            Dim conStr As String
            ' tabName is appended as given, so a mixed-case name must arrive already double-quoted
            ' for PostgreSQL to find it.
            conStr = "VACUUM ANALYZE " & tabName
            sql.AddSqlLine(conStr)
            Me.MyDatabase.CommandTimeout = 3600
            ' Line breaks added by the builder are turned into spaces so the statement goes out as
            ' one line.
            Me.MyDatabase.ExecuteNonQuery(sql.ToSql.Replace(vbNewLine, " "))
            Me.MyDatabase.ClearProperties()
        End Sub

        Public Function GetTableNames() As List(Of String)
            Dim rList As New List(Of String)

            Dim sql As New SqlBuilder
            ' Lists tables owned by the connected user in every schema, sorted, as bare names
            ' without schema; an empty list comes back when there are none.
            sql.AddSqlLine("Select TABLENAME AS TABLE_NAME")
            sql.AddSqlLine("  From PG_TABLES")
            sql.AddSqlLine(" Where TABLEOWNER = CURRENT_USER")
            sql.AddSqlLine(" Order By")
            sql.AddSqlLine("       TABLE_NAME")
            MyDatabase.AddBindInfo(sql)
            Using RDR = MyDatabase.ExecuteReader(sql.ToSql)
                If RDR.HasRows = True Then
                    While RDR.Read = True
                        ' Each value is converted from the reader's Object to String when added to
                        ' the list.
                        rList.Add(RDR("TABLE_NAME"))
                    End While
                Else
                    Return rList
                End If
            End Using

            Return rList
        End Function

        ''' <summary>
        ''' Same as the base class TruncateTable, but for a caller-supplied name concatenated as
        ''' given.
        ''' </summary>
        Public Function TruncateTable(tblName As String) As Integer
            Dim sql As New SqlBuilder
            sql.Clear()
            sql.AddSqlLine("Truncate Table " & tblName)
            Return MyDatabase.ExecuteNonQuery(sql.ToSql)
        End Function

        ''' <summary>
        ''' 更新日時を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetHakoDate() As String
            Dim sql As New SqlBuilder
            ' Sorting by date and then time, descending, with LIMIT 1 picks the latest row; only
            ' its date column is returned, and an empty table yields String.Empty.
            sql.AddSqlLine("select okurijo_hako_date")
            sql.AddSqlLine("from l_okurijo_hako")
            sql.AddSqlLine("order by okurijo_hako_date desc,okurijo_hako_time desc")
            sql.AddSqlLine("offset 0")
            sql.AddSqlLine("limit 1")

            Me.MyDatabase.AddBindInfo(sql)
            Using RDR As AbstractDataReader = Me.MyDatabase.ExecuteReader(sql.ToSql())
                If RDR.HasRows Then
                    RDR.Read()
                    ' Returning inside Using still disposes the reader.
                    Return RDR("okurijo_hako_date")
                End If
            End Using
            Return String.Empty
        End Function

#End Region

#Region "データベース書込み"
        ''' <summary>
        ''' レコードの存在確認
        ''' </summary>
        Public Function HasRowBySql(sql As String) As Boolean
            ' Only checks HasRows without reading a row, so any query returning at least one row
            ' gives True.
            Using rdr = Me.MyDatabase.ExecuteReader(sql, DbExecuteMode.Normal)
                If rdr.HasRows Then
                    Return True
                Else
                    Return False
                End If
            End Using
        End Function


        ''' <summary>
        ''' Runs sql itself, not bindSql, and appends one LHanyoMDbEntity per row to the caller's
        ''' list, which must already exist and is only added to. Returns False with the list
        ''' untouched when sql yields no rows, True otherwise.
        ''' </summary>
        Public Function GetRowSql(sql As String, strMstDataStatKbn As String, ByRef lhanyoMList As List(Of LHanyoMDbEntity)) As Boolean
            Dim bindSql As New SqlBuilder
            MyDatabase.AddBindInfo(bindSql)

            Using reader = MyDatabase.ExecuteReader(sql)
                If reader.HasRows Then
                    While reader.Read
                        Dim retData = New LHanyoMDbEntity
                        With reader
                            '取得した一意KEYを抽出
                            retData.MHanyoMUpdSeqToString = GetNextSequence("M_HANYO_M_UPD_SEQ").ToString()
                            'データを1行ずつセット
                            retData.MstUpdKbn = "1"
                            retData.MstDataStatKbn = strMstDataStatKbn
                            ' Calling ToString on a DBNull column gives an empty string, so NULL
                            ' values arrive as empty text.
                            retData.AddDateTime = .Item("ADD_DATE_TIME").ToString
                            If strMstDataStatKbn = "0" Then 'しかもMstDataStatKbnも0（削除）なら更新時間は現在にする
                                ' UpdDateTime is set only for status "0"; otherwise it keeps the
                                ' entity's default. The / in the format is the current culture's
                                ' date separator.
                                retData.UpdDateTime = Now.ToString("yyyy/MM/dd HH:mm:ss")
                            End If
                            retData.HanyoCode = .Item("HANYO_CODE").ToString
                            retData.HanyoKeyToString = .Item("HANYO_KEY").ToString
                            retData.Key1Char = .Item("KEY1_CHAR").ToString
                            retData.Key2Char = .Item("KEY2_CHAR").ToString
                            retData.Key3Char = .Item("KEY3_CHAR").ToString
                            retData.Key1NumberToString = .Item("KEY1_NUMBER").ToString
                            retData.Key2NumberToString = .Item("KEY2_NUMBER").ToString
                            retData.Key3NumberToString = .Item("KEY3_NUMBER").ToString
                            retData.Naiyo1Char = .Item("NAIYO1_CHAR").ToString
                            retData.Naiyo2Char = .Item("NAIYO2_CHAR").ToString
                            retData.Naiyo3Char = .Item("NAIYO3_CHAR").ToString
                            retData.Naiyo4Char = .Item("NAIYO4_CHAR").ToString
                            retData.Naiyo5Char = .Item("NAIYO5_CHAR").ToString
                            retData.Naiyo1NumberToString = .Item("NAIYO1_NUMBER").ToString
                            retData.Naiyo2NumberToString = .Item("NAIYO2_NUMBER").ToString
                            retData.Naiyo3NumberToString = .Item("NAIYO3_NUMBER").ToString
                            retData.Naiyo4NumberToString = .Item("NAIYO4_NUMBER").ToString
                            retData.Naiyo5NumberToString = .Item("NAIYO5_NUMBER").ToString
                            retData.Naiyo1FloatToString = .Item("NAIYO1_FLOAT").ToString
                            retData.Naiyo2FloatToString = .Item("NAIYO2_FLOAT").ToString
                            retData.Naiyo3FloatToString = .Item("NAIYO3_FLOAT").ToString
                            retData.Naiyo4FloatToString = .Item("NAIYO4_FLOAT").ToString
                            retData.Naiyo5FloatToString = .Item("NAIYO5_FLOAT").ToString
                            retData.Naiyo1Kbn = .Item("NAIYO1_KBN").ToString
                            retData.Naiyo2Kbn = .Item("NAIYO2_KBN").ToString
                            retData.Naiyo3Kbn = .Item("NAIYO3_KBN").ToString
                            retData.Naiyo4Kbn = .Item("NAIYO4_KBN").ToString
                            retData.Naiyo5Kbn = .Item("NAIYO5_KBN").ToString
                        End With
                        lhanyoMList.Add(retData)
                    End While
                Else
                    '	レコードが存在しない
                    Return False
                End If
            End Using
            Return True
        End Function


        ''' <summary>
        ''' 任意のSQLを実行するメソッド
        ''' </summary>
        Public Sub ExecuteSql(sql As String)
            ' Runs any statement in Normal mode and discards the affected-row count.
            Me.MyDatabase.ExecuteNonQuery(sql, DbExecuteMode.Normal)
        End Sub

        Public Function GetAcceptDate() As String
            Dim sql As New SqlBuilder
            ' DISTINCT with no ORDER BY, and only the first row is read: when rows of m_eigyosho
            ' hold different values, which one comes back is not fixed. No rows gives
            ' String.Empty.
            sql.AddSqlLine("SELECT distinct accept_date")
            sql.AddSqlLine("  FROM m_eigyosho")
            MyDatabase.AddBindInfo(sql)
            Using RDR = MyDatabase.ExecuteReader(sql.ToSql)
                If RDR.HasRows = False Then
                    Return String.Empty
                End If

                RDR.Read()
                Return RDR("accept_date")
            End Using
        End Function


        Public Function GetNextSequence(seqName As String) As Integer
            Dim retVal As Integer
            Dim sql As New SqlBuilder
            ' seqName is spliced inside the quotes as given. nextval advances the sequence on
            ' every call, and 0 is returned if the reader reports no row.
            sql.AddSqlLine("SELECT nextval('" & seqName & "') AS VAL")
            Using RDR As AbstractDataReader = MyDatabase.ExecuteReader(sql.ToSql)
                If RDR.HasRows Then
                    RDR.Read()
                    retVal = RDR("VAL")
                End If
            End Using

            Return retVal
        End Function

        ''' <summary>
        ''' 指定された範疇コードのマスタレコード内における範疇KEYの最大値を取得する
        ''' </summary>
        ''' <param name="strHanyoCode"></param>
        ''' <returns></returns>
        Public Function GetMaxHanyoKey(strHanyoCode As String) As String
            'コマンドをコンストラクト
            Dim strMaxHanyoKey As String = "0"
            Dim sql As New SqlBuilder
            sql.AddSqlLine("SELECT max(hanyo_key) as maxKey")
            sql.AddSqlLine("  FROM m_hanyo_m")
            ' The code is quote-doubled for the literal, and Nothing is treated as empty.
            sql.AddSqlLine(" WHERE hanyo_code = '" & If(strHanyoCode, "").Replace("'", "''") & "'")
            Me.MyDatabase.AddBindInfo(sql)
            Using RDR = Me.MyDatabase.ExecuteReader(sql.ToSql)
                ' max over no matching rows still yields one row, holding NULL, so the "0" default
                ' is returned only when the reader reports no rows at all.
                If RDR.HasRows = False Then
                    Return strMaxHanyoKey
                End If
                RDR.Read()
                strMaxHanyoKey = RDR("maxKey")
            End Using
            Return strMaxHanyoKey
        End Function

#End Region

#Region "CSV入出力"

        ''' <summary>
        ''' SQLで示される内容をCSV出力する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub OutputCsvBySql(path As String, sql As String, Optional ByVal head As Boolean = False)
            ' The CSV file is opened before the row check, so an empty result still opens the file
            ' but writes nothing, not even the header.
            Using RDR = Me.MyDatabase.ExecuteReader(sql)
                Using CSV = New ExportCsvWriter()
                    CSV.IsEncircle = False
                    CSV.Open(path, False)
                    If RDR.HasRows = False Then
                        Return
                    End If

                    Dim s As String
                    'カラム名の出力
                    If head = True Then
                        Dim i As Integer
                        ' Header cells are the reader's column names in column order, closed by
                        ' WriteFieldEnd as one record.
                        For i = 0 To RDR.FieldCount - 1
                            s = RDR.GetName(i).ToString
                            CSV.WriteFieldAppend(s)
                        Next
                        CSV.WriteFieldEnd()
                    End If

                    'データの出力
                    While RDR.Read
                        ' Each row writes every column's ItemStr value in order and ends the
                        ' record.
                        For i As Integer = 0 To RDR.FieldCount - 1
                            s = RDR.ItemStr(i)
                            CSV.WriteFieldAppend(s)
                        Next
                        CSV.WriteFieldEnd()
                    End While
                End Using
            End Using
        End Sub

#End Region


    End Class


End Namespace

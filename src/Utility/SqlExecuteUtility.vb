Option Compare Text

Imports System.Security.Cryptography
Imports Ysd.SCat.Core.DataAccess

Imports exec_kanri_bat_2017.Entity.DatabaseEntity

Namespace Utility
''' <summary>
''' Builds lists of SQL statement strings for the m_hanyo_h, m_hanyo_m and l_hanyo_m tables without
''' running them. Values are spliced into the text, with character values passed through EscapeSql.
''' Later statements depend on the effects of earlier ones, so each list must run in its own order.
''' </summary>
Public Class SqlExecuteUtility

    ''' <summary>
    '''  SQL取得
    ''' </summary>
    ''' <param name="hanyoHList"></param>
    ''' <param name="hanyoMList"></param>
    ''' <returns></returns>
    Public Shared Function GetSql(hanyoHList As List(Of MHanyoHDbEntity), hanyoMList As List(Of MHanyoMDbEntity)) As List(Of String)

        ' Each new header code adds three statements: a header delete, a detail delete and a
        ' header insert. One INSERT per detail entity follows them. Empty inputs give an empty
        ' list.
        Dim retList = New List(Of String)

        Dim sqlBuilder As SqlBuilder

        ' Holds the previous header code, so only the first of consecutive equal codes emits
        ' statements. Under Option Compare Text the <> test ignores case. A code that reappears
        ' after a different one is processed again.
        Dim preHanyoCode As String = ""

        For Each m As MHanyoHDbEntity In hanyoHList

            If preHanyoCode <> m.HanyoCode Then

                ' 削除
                sqlBuilder = New SqlBuilder
                sqlBuilder.AddSqlLine("delete")
                sqlBuilder.AddSqlLine("from m_hanyo_h")
                sqlBuilder.AddSqlLine($"where hanyo_code = '{EscapeSql(m.HanyoCode)}'")
                retList.Add(sqlBuilder.ToSql)

                ' 削除
                sqlBuilder = New SqlBuilder
                sqlBuilder.AddSqlLine("delete")
                sqlBuilder.AddSqlLine("from m_hanyo_m")
                sqlBuilder.AddSqlLine($"where hanyo_code = '{EscapeSql(m.HanyoCode)}'")
                ' A Null key2_char is mapped to a blank before the comparison, so rows with Null
                ' are deleted too. A bare key2_char <> 'A' would evaluate to unknown for Null and
                ' keep those rows. Rows with 'A' survive and keep their hanyo_key.
                sqlBuilder.AddSqlLine("and (case when key2_char is Null then ' ' else key2_char end) <> 'A'")
                retList.Add(sqlBuilder.ToSql)

                ' 登録
                sqlBuilder = New SqlBuilder
                sqlBuilder.AddSqlLine("INSERT INTO m_hanyo_h(hanyo_code, add_date_time, upd_date_time, hanyo_name)")
                sqlBuilder.AddSqlLine("values (")
                sqlBuilder.AddSqlLine($" '{EscapeSql(m.HanyoCode)}'")
                ' add_date_time comes from the entity's own string form and is not escaped, while
                ' upd_date_time below is the current local time.
                sqlBuilder.AddSqlLine($", '{m.AddDateTime}'")
                ' In a .NET custom format the '/' is replaced by the current culture's date
                ' separator, so the text has slashes only where that separator is a slash.
                sqlBuilder.AddSqlLine($", '{Now.ToString("yyyy/MM/dd HH:mm:ss")}'")
                sqlBuilder.AddSqlLine($", '{EscapeSql(m.HanyoName)}'")
                sqlBuilder.AddSqlLine(")")
                retList.Add(sqlBuilder.ToSql)

                preHanyoCode = m.HanyoCode
            End If
        Next

        ' 汎用マスタ

        preHanyoCode = ""

        ' These inserts come after all the deletes above, so each one numbers its row after the
        ' surviving rows and the rows already inserted for the same code.
        For Each m As MHanyoMDbEntity In hanyoMList

            sqlBuilder = New SqlBuilder
            sqlBuilder.AddSqlLine("INSERT INTO m_hanyo_m(hanyo_code, hanyo_key, add_date_time, upd_date_time, key1_char, key2_char, key3_char, key1_number, key2_number, key3_number, naiyo1_char, naiyo2_char, naiyo3_char, naiyo4_char, naiyo5_char, naiyo1_number, naiyo2_number, naiyo3_number, naiyo4_number, naiyo5_number, naiyo1_float, naiyo2_float, naiyo3_float, naiyo4_float, naiyo5_float, naiyo1_kbn, naiyo2_kbn, naiyo3_kbn, naiyo4_kbn, naiyo5_kbn)")
            sqlBuilder.AddSqlLine("select ")
            sqlBuilder.AddSqlLine($" '{EscapeSql(m.HanyoCode)}'")
            ' hanyo_key is the largest existing key for the code plus one, or 1 when none exists.
            ' If 'A' rows with keys 1 to 3 survived, the next three inserts get 4, 5 and 6,
            ' provided the statements run one after another in list order.
            sqlBuilder.AddSqlLine($", (case when max(hanyo_key) is null then 0 else max(hanyo_key) end) + 1")
            sqlBuilder.AddSqlLine($", '{m.AddDateTime}'")
            sqlBuilder.AddSqlLine($", '{Now.ToString("yyyy/MM/dd HH:mm:ss")}'")

            ' Each helper call appends one comma-led value, so these 26 calls must keep the order
            ' of the 26 columns after upd_date_time. Char and Kbn values are quoted, while the
            ' ToString number and float values (style 1) are written bare.
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Char)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5FloatToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Kbn)

            ' The SELECT uses only an aggregate and no GROUP BY, so it yields exactly one row even
            ' when no row matches. As a result every entity inserts exactly one row.
            sqlBuilder.AddSqlLine("from m_hanyo_m")
            sqlBuilder.AddSqlLine($"where hanyo_code = '{EscapeSql(m.HanyoCode)}'")

            retList.Add(sqlBuilder.ToSql)

        Next

        Return retList

    End Function

    ''' <summary>
    '''  段取りバッチ作成用SQL
    ''' </summary>
    ''' <param name="lHanyoMList"></param>
    ''' <returns></returns>
    Public Shared Function GetKeySaibanSql(lHanyoMList As List(Of LHanyoMDbEntity)) As List(Of String)

        ' Renumbers detail keys using only entities with MstDataStatKbn "1", sorted by code, then
        ' Key2Char, then Key1Char. Each code gets one DELETE of all its m_hanyo_m rows, followed
        ' by INSERTs with keys 1, 2, 3 and so on.
        Dim retList = New List(Of String)

        Dim preKey As String = ""
        Dim currentKey As Integer = 0

        ' The filter's '=' follows Option Compare Text, while OrderBy and ThenBy use the default
        ' string comparer. A code whose entities are all filtered out gets no DELETE, so its
        ' existing rows stay as they are.
        For Each m As LHanyoMDbEntity In lHanyoMList.Where(Function(x) x.MstDataStatKbn = "1").OrderBy(Function(x) x.HanyoCode).ThenBy(Function(x) x.Key2Char).ThenBy(Function(x) x.Key1Char)

            ' The counter is incremented first and then forced back to 1 on a new code, so the
            ' first row of each group always gets 1. For example, sorted codes X, X, Y get keys 1,
            ' 2, 1.
            currentKey = currentKey + 1

            If preKey <> m.HanyoCode Then

                preKey = m.HanyoCode
                currentKey = 1

                ' 削除
                Dim deleteBuilder = New SqlBuilder
                deleteBuilder.AddSqlLine("delete")
                deleteBuilder.AddSqlLine("from m_hanyo_m")
                ' Deletes every detail row of the code, including the key2_char 'A' rows that
                ' GetSql keeps, so the inserts that follow fully replace the code's rows.
                deleteBuilder.AddSqlLine($"where hanyo_code = '{EscapeSql(preKey)}'")
                retList.Add(deleteBuilder.ToSql)
            End If

            Dim sqlBuilder = New SqlBuilder

            sqlBuilder.AddSqlLine("INSERT INTO m_hanyo_m(hanyo_code, hanyo_key, add_date_time, upd_date_time, key1_char, key2_char, key3_char, key1_number, key2_number, key3_number, naiyo1_char, naiyo2_char, naiyo3_char, naiyo4_char, naiyo5_char, naiyo1_number, naiyo2_number, naiyo3_number, naiyo4_number, naiyo5_number, naiyo1_float, naiyo2_float, naiyo3_float, naiyo4_float, naiyo5_float, naiyo1_kbn, naiyo2_kbn, naiyo3_kbn, naiyo4_kbn, naiyo5_kbn)")
            sqlBuilder.AddSqlLine("values (")

            ' The new key is written back into the entity. Any later call that reads these same
            ' entities, such as GetLSql writing hanyo_key, sees the renumbered value.
            m.HanyoKey = currentKey
            m.HanyoKeyToString = currentKey.ToString
            sqlBuilder.AddSqlLine($"  '{EscapeSql(m.HanyoCode)}'")
            sqlBuilder.AddSqlLine($", '{m.HanyoKeyToString}'")
            sqlBuilder.AddSqlLine($", '{m.AddDateTime}'")
            ' Both timestamps come from the entity, unlike GetSql, which stamps upd_date_time with
            ' the current time.
            sqlBuilder.AddSqlLine($", '{m.UpdDateTime}'")

            ' Uses the same 26-value order as the column list. The row is closed with ')' because
            ' this is a VALUES form, not the INSERT ... SELECT used in GetSql.
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Char)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5FloatToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Kbn)

            sqlBuilder.AddSqlLine(")")

            retList.Add(sqlBuilder.ToSql)

        Next

        Return retList

    End Function

    ''' <summary>
    ''' Writes one l_hanyo_m INSERT per entity, with no filtering, grouping or deletes. Entity
    ''' values are copied as they stand, including m_hanyo_m_upd_seq and hanyo_key as quoted
    ''' literals.
    ''' </summary>
    Public Shared Function GetLSql(lHanyoMList As List(Of LHanyoMDbEntity)) As List(Of String)

        Dim retList = New List(Of String)

        Dim sqlBuilder As SqlBuilder

        For Each m As LHanyoMDbEntity In lHanyoMList

            ' L_HANYO_M登録
            sqlBuilder = New SqlBuilder
            sqlBuilder.AddSqlLine("INSERT INTO l_hanyo_m(m_hanyo_m_upd_seq, mst_upd_kbn, mst_data_stat_kbn, add_date_time, upd_date_time, hanyo_code, hanyo_key, key1_char, key2_char, key3_char, key1_number, key2_number, key3_number, naiyo1_char, naiyo2_char, naiyo3_char, naiyo4_char, naiyo5_char, naiyo1_number, naiyo2_number, naiyo3_number, naiyo4_number, naiyo5_number, naiyo1_float, naiyo2_float, naiyo3_float, naiyo4_float, naiyo5_float, naiyo1_kbn, naiyo2_kbn, naiyo3_kbn, naiyo4_kbn, naiyo5_kbn)")
            sqlBuilder.AddSqlLine("values (")
            sqlBuilder.AddSqlLine($"  '{m.MHanyoMUpdSeqToString}'")
            sqlBuilder.AddSqlLine($", '{EscapeSql(m.MstUpdKbn)}'")
            sqlBuilder.AddSqlLine($", '{EscapeSql(m.MstDataStatKbn)}'")
            sqlBuilder.AddSqlLine($", '{m.AddDateTime}'")
            sqlBuilder.AddSqlLine($", '{m.UpdDateTime}'")
            sqlBuilder.AddSqlLine($", '{EscapeSql(m.HanyoCode)}'")
            sqlBuilder.AddSqlLine($", '{m.HanyoKeyToString}'")

            ' The 26 trailing values follow the same column order as in the other two methods,
            ' because l_hanyo_m repeats the m_hanyo_m columns after its own leading ones.
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Key3NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Char)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Char)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4NumberToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5NumberToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4FloatToString, 1)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5FloatToString, 1)

            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo1Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo2Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo3Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo4Kbn)
            SqlExecuteUtility.IsNullOrEmptySql(sqlBuilder, m.Naiyo5Kbn)

            sqlBuilder.AddSqlLine(")")

            retList.Add(sqlBuilder.ToSql)

        Next

        Return retList

    End Function

    ''' <summary>
    '''  SQL作成
    ''' </summary>
    ''' <param name="strSQL">SQL Builder</param>
    ''' <param name="strValue">値</param>
    ''' <param name="pStyle">スタイル 0:文字列 1:数値</param>
    Private Shared Sub IsNullOrEmptySql(ByRef strSQL As SqlBuilder, strValue As String, Optional pStyle As Integer = 0)
        ' Null or empty input emits the SQL keyword Null whatever the style. An empty string is
        ' therefore never stored as a quoted value, and a missing number never leaves a bare
        ' comma.
        If String.IsNullOrEmpty(strValue) OrElse strValue = "" Then
            strSQL.AddSqlLine(", Null")
            Exit Sub
        End If
        Select Case pStyle
            Case Is = 0
                strSQL.AddSqlLine(",  '" & EscapeSql(strValue) & "'")
            Case Is = 1
                ' Style 1 inserts the text as a bare literal, so "12.5" becomes ",  12.5". The
                ' text is neither quoted nor escaped, so it must already be a valid SQL number.
                strSQL.AddSqlLine(",  " & strValue)
            ' Any style other than 0 or 1 falls back to the quoted, escaped form.
            Case Else
                strSQL.AddSqlLine(",  '" & EscapeSql(strValue) & "'")
        End Select
    End Sub

    ''' <summary>
    '''  文字列リテラル用エスケープ
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Private Shared Function EscapeSql(value As String) As String
        If value Is Nothing Then Return Nothing
        ' Doubling each single quote keeps the value inside one SQL string literal, so it's
        ' becomes it''s. Nothing is returned as Nothing.
        Return value.Replace("'", "''")
    End Function

End Class
End Namespace

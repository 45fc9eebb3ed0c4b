' Builds SQL text for check queries, a monthly statistics query and table-definition listings, and
' hands it back without running it. GetBeforeCheckSql and GetAfterCheckSql each start from the
' list made by GetCommonCheckSql, then append one query per hanyo_code value against m_hanyo_m.
' The after-check queries differ from the before-check ones only by an explicit sort. The two
' table-definition methods return the SqlBuilder itself rather than a string, so callers can
' append more lines before calling ToSql. Both produce the same Japanese column aliases, so
' results from PostgreSQL and Oracle share one shape.
Imports Ysd.SCat.Db
Imports Ysd.SCat.Core.DataAccess

Namespace Utility

    Public Class SqlCheckUtility

        ''' <summary>
        ''' SQLチェック共通
        ''' </summary>
        Public Shared Function GetCommonCheckSql() As List(Of String)

            ' A new list is made on every call, so the two check methods that add to it never
            ' share entries; as shown, the list comes back empty.
            Dim sqlList As List(Of String) = New List(Of String)

            Return sqlList

        End Function

        ''' <summary>
        ''' SQLチェック前
        ''' </summary>
        Public Shared Function GetBeforeCheckSql() As List(Of String)

            ' Any query later added in GetCommonCheckSql comes first in the result, ahead of the
            ' queries added here.
            Dim sqlList As List(Of String) = GetCommonCheckSql()

            Dim sb As SqlBuilder = New SqlBuilder
            ' With no ORDER BY here, row order is left to the database, unlike the matching query
            ' in GetAfterCheckSql.
            sb.AddSqlLine("SELECT * FROM M_HANYO_M where hanyo_code = 'NOHIN_SITEI_TIME_KBN'")
            sqlList.Add(sb.ToSql)

            ' A fresh builder is used for each statement so that each list entry holds one query.
            sb = New SqlBuilder
            sb.AddSqlLine("SELECT * FROM M_HANYO_M where hanyo_code = 'HENKAN_TBL_SITEI_TIME'")
            sqlList.Add(sb.ToSql)

            Return sqlList
        End Function

        ''' <summary>
        ''' SQLチェック後
        ''' </summary>
        Public Shared Function GetAfterCheckSql() As List(Of String)

            Dim sqlList As List(Of String) = GetCommonCheckSql()

            Dim sb As SqlBuilder = New SqlBuilder
            sb.AddSqlLine("select *")
            sb.AddSqlLine("from m_hanyo_m")
            sb.AddSqlLine("where hanyo_code = 'NOHIN_SITEI_TIME_KBN'")
            ' Sorting by key2_char descending, then key1_char ascending, fixes the row order for
            ' the same two hanyo_code sets queried before the check.
            sb.AddSqlLine("order by key2_char desc, key1_char")
            sqlList.Add(sb.ToSql)

            sb = New SqlBuilder
            sb.AddSqlLine("select *")
            sb.AddSqlLine("from m_hanyo_m")
            sb.AddSqlLine("where hanyo_code = 'HENKAN_TBL_SITEI_TIME'")
            sb.AddSqlLine("order by key2_char desc, key1_char")
            sqlList.Add(sb.ToSql)

            Return sqlList
        End Function


        ''' <summary>
        ''' 日付取込区分毎のデータ件数を取得するSQL
        ''' </summary>
        Public Shared Function GetSqlStatisticsByTimeKbn() As String
            ' Returns one query that groups shipping instructions by month, okurijo_syubetu and
            ' nohin_sitei_time_kbn, with a summed count for each group.
            Dim sb As SqlBuilder = New SqlBuilder
            sb.AddSqlLine("select")
            ' The first seven characters of torikomi_date form the month key; a text value shaped
            ' 'YYYY-MM-DD' yields 'YYYY-MM'.
            sb.AddSqlLine("    substr( torikomi_date, 1,7 ) as ym,")
            sb.AddSqlLine("    okurijo_syubetu,")
            sb.AddSqlLine("    nohin_sitei_time_kbn,")
            sb.AddSqlLine("    sum(takuhai_denpyo_maisu) as hako_count")
            sb.AddSqlLine("from")
            sb.AddSqlLine("    t_syuka_siji")
            sb.AddSqlLine("where")
            ' Only rows whose syuka_siji_muko_flag is '0' are counted.
            sb.AddSqlLine("    syuka_siji_muko_flag = '0'")
            sb.AddSqlLine("group by")
            ' The substr expression is repeated instead of the ym alias, and ORDER BY uses the
            ' same three keys as GROUP BY.
            sb.AddSqlLine("    substr( torikomi_date, 1,7 ),")
            sb.AddSqlLine("    okurijo_syubetu,")
            sb.AddSqlLine("    nohin_sitei_time_kbn")
            sb.AddSqlLine("order by")
            sb.AddSqlLine("    substr( torikomi_date, 1,7 ),")
            sb.AddSqlLine("    okurijo_syubetu,")
            sb.AddSqlLine("    nohin_sitei_time_kbn")
            Return sb.ToSql
        End Function

        Public Shared Function GetPostgreTableSql() As SqlBuilder
            Dim sb As SqlBuilder = New SqlBuilder()

            sb.AddSqlLine("SELECT pgclass.relname   AS テーブル物理名")
            sb.AddSqlLine("     , pgdestbl.description AS テーブル論理名 ")
            sb.AddSqlLine("     , pgatt.attnum      AS カラムID")
            sb.AddSqlLine("     , pgdes.description AS 論理名 ")
            sb.AddSqlLine("     , pgatt.attname     AS 物理名")
            sb.AddSqlLine("     , pgtype.typname    AS データ型")
            ' PostgreSQL stores a numeric modifier as ((precision << 16) | scale) + 4, so
            ' numeric(10,2) has atttypmod 655366, and (655366 - 4) / 65536 gives 10.
            sb.AddSqlLine("     , CASE pgtype.typname ")
            sb.AddSqlLine("            WHEN 'numeric'")
            sb.AddSqlLine("                THEN (pgatt.atttypmod - 4) / 65536")
            sb.AddSqlLine("            WHEN 'decimal'")
            sb.AddSqlLine("                THEN (pgatt.atttypmod - 4) / 65536")
            sb.AddSqlLine("            WHEN 'date'")
            ' atttypmod is -1 when no modifier was given; NULLIF turns that into NULL, so COALESCE
            ' falls back to 10 for date, 8 for time and 19 for timestamp.
            sb.AddSqlLine("                THEN COALESCE(NULLIF(pgatt.atttypmod, -1) - 4, 10)")
            sb.AddSqlLine("            WHEN 'time'")
            sb.AddSqlLine("                THEN COALESCE(NULLIF(pgatt.atttypmod, -1) - 4, 8)")
            sb.AddSqlLine("            WHEN 'timestamp'")
            sb.AddSqlLine("                THEN COALESCE(NULLIF(pgatt.atttypmod, -1) - 4, 19)")
            ' For length-limited types the modifier is length + 4, so varchar(20) has atttypmod 24
            ' and shows 20.
            sb.AddSqlLine("            ELSE pgatt.atttypmod - 4 ")
            sb.AddSqlLine("       END               AS データ長")
            sb.AddSqlLine("     , CASE pgatt.attnotnull")
            sb.AddSqlLine("            WHEN TRUE THEN 'Y'")
            sb.AddSqlLine("            ELSE ''")
            sb.AddSqlLine("       END               AS NULL可")
            sb.AddSqlLine("     , CASE pgatt.atthasdef")
            ' pg_get_expr renders the stored default as text, and the REPLACE strips the cast, so
            ' 'abc'::character varying becomes 'abc'.
            sb.AddSqlLine("            WHEN TRUE THEN REPLACE(pg_get_expr(adef.adbin, adef.adrelid), '::character varying','')")
            sb.AddSqlLine("            ELSE ''")
            sb.AddSqlLine("       END               AS デフォルト値")
            sb.AddSqlLine("  FROM pg_type pgtype")
            sb.AddSqlLine(" INNER JOIN pg_attribute pgatt ")
            sb.AddSqlLine("         ON pgtype.oid = pgatt.atttypid ")
            sb.AddSqlLine(" INNER JOIN pg_class pgclass")
            sb.AddSqlLine("         ON pgclass.oid = pgatt.attrelid ")
            sb.AddSqlLine(" INNER JOIN pg_namespace nsp")
            sb.AddSqlLine("         ON pgclass.relnamespace = nsp.oid")
            sb.AddSqlLine(" INNER JOIN pg_user usr")
            sb.AddSqlLine("         ON pgclass.relowner = usr.usesysid")
            ' LEFT JOINs keep tables and columns that have no comment or default; objsubid 0
            ' selects the table's own comment, and objsubid = attnum selects a column's comment.
            sb.AddSqlLine("  LEFT JOIN pg_description pgdestbl")
            sb.AddSqlLine("         ON (pgdestbl.objoid = pgclass.oid")
            sb.AddSqlLine("        AND  pgdestbl.objsubid = 0)")
            sb.AddSqlLine("  LEFT JOIN pg_description pgdes")
            sb.AddSqlLine("         ON (pgdes.objoid = pgatt.attrelid")
            sb.AddSqlLine("        AND  pgdes.objsubid = pgatt.attnum)")
            sb.AddSqlLine("  LEFT JOIN pg_attrdef adef")
            sb.AddSqlLine("         ON (pgclass.oid = adef.adrelid")
            sb.AddSqlLine("        AND  pgatt.attnum = adef.adnum)")
            ' relkind 'r' keeps only ordinary tables, and attnum > 0 drops system columns.
            sb.AddSqlLine(" WHERE pgclass.relkind = 'r' ")
            sb.AddSqlLine("   AND pgatt.attnum > 0")
            ' Rows are also limited to one fixed schema and one owning user.
            sb.AddSqlLine("   AND nsp.nspname = 'public' -- スキーマ名で絞込み")
            sb.AddSqlLine("   AND usr.usename = 'scmain' -- 所有ユーザー名で絞込み")
            sb.AddSqlLine(" ORDER BY")
            sb.AddSqlLine("        pgclass.relname")
            sb.AddSqlLine("      , pgatt.attnum")
            sb.AddSqlLine("      , pgatt.attname")
            Return sb
        End Function

        ''' <summary>
        ''' The USER_* dictionary views limit the result to tables owned by the connected user.
        ''' </summary>
        Public Shared Function GetOracleTableSql() As SqlBuilder
            Dim sb As SqlBuilder = New SqlBuilder()

            sb.AddSqlLine("SELECT")
            sb.AddSqlLine("    T.TABLE_NAME   AS テーブル物理名")
            sb.AddSqlLine("  , TC.COMMENTS    AS テーブル論理名")
            sb.AddSqlLine("  , C.COLUMN_ID    AS カラムID")
            sb.AddSqlLine("  , CC.COMMENTS    AS 論理名")
            sb.AddSqlLine("  , C.COLUMN_NAME  AS 物理名")
            sb.AddSqlLine("  , C.DATA_TYPE    AS データ型")
            sb.AddSqlLine("  , CASE WHEN C.DATA_PRECISION IS NOT NULL")
            ' A column with a precision shows as '(precision.scale)', so NUMBER(10,2) gives
            ' '(10.2)'; any other column shows its DATA_LENGTH as text.
            sb.AddSqlLine("         THEN '(' || C.DATA_PRECISION || '.' || C.DATA_SCALE || ')'")
            sb.AddSqlLine("         ELSE TO_CHAR(C.DATA_LENGTH)")
            sb.AddSqlLine("    END            AS データ長")
            sb.AddSqlLine("  , C.NULLABLE     AS NULL可")
            sb.AddSqlLine("  , CASE WHEN PK.COLUMN_POSITION IS NOT NULL")
            sb.AddSqlLine("         THEN PK.COLUMN_POSITION")
            sb.AddSqlLine("         ELSE NULL")
            sb.AddSqlLine("    END            AS PrimaryKey")
            sb.AddSqlLine("  , C.DATA_DEFAULT AS デフォルト値")
            sb.AddSqlLine("FROM")
            sb.AddSqlLine("    USER_TABLES T")
            ' The comment views hold a row for each table and column even when its comment is
            ' null, so these inner joins keep uncommented objects.
            sb.AddSqlLine("    INNER JOIN USER_TAB_COMMENTS TC ON (")
            sb.AddSqlLine("        T.TABLE_NAME = TC.TABLE_NAME")
            sb.AddSqlLine("    )")
            sb.AddSqlLine("    INNER JOIN USER_TAB_COLUMNS C ON (")
            sb.AddSqlLine("        T.TABLE_NAME = C.TABLE_NAME")
            sb.AddSqlLine("    )")
            sb.AddSqlLine("    INNER JOIN USER_COL_COMMENTS CC ON (")
            sb.AddSqlLine("        T.TABLE_NAME = CC.TABLE_NAME AND")
            sb.AddSqlLine("        C.COLUMN_NAME = CC.COLUMN_NAME")
            sb.AddSqlLine("    )")
            ' This subquery lists the columns of primary-key indexes, matching an index to its
            ' constraint by equal names; columns outside a primary key get NULL in PrimaryKey
            ' through the LEFT JOIN.
            sb.AddSqlLine("    LEFT JOIN (")
            sb.AddSqlLine("        SELECT")
            sb.AddSqlLine("            IND.INDEX_NAME,")
            sb.AddSqlLine("            CONST.TABLE_NAME,")
            sb.AddSqlLine("            IND.COLUMN_NAME,")
            sb.AddSqlLine("            IND.COLUMN_POSITION")
            sb.AddSqlLine("        FROM")
            sb.AddSqlLine("            USER_IND_COLUMNS IND")
            sb.AddSqlLine("            INNER JOIN USER_CONSTRAINTS CONST ON (")
            sb.AddSqlLine("                IND.INDEX_NAME = CONST.CONSTRAINT_NAME AND")
            sb.AddSqlLine("                CONSTRAINT_TYPE = 'P'")
            sb.AddSqlLine("            )")
            sb.AddSqlLine("    ) PK ON (")
            sb.AddSqlLine("        T.TABLE_NAME = PK.TABLE_NAME AND")
            sb.AddSqlLine("        C.COLUMN_NAME = PK.COLUMN_NAME")
            sb.AddSqlLine("    )")
            ' Rows come out table by table, in column definition order.
            sb.AddSqlLine("ORDER BY")
            sb.AddSqlLine("    T.TABLE_NAME,")
            sb.AddSqlLine("    C.COLUMN_ID")
            Return sb
        End Function

    End Class

End Namespace

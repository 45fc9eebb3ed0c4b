Imports exec_kanri_bat_2017.Intfs.DatabaseEntity

Namespace Entity.DatabaseEntity
    ''' <summary>
    ''' 汎用ヘッダー (m_hanyo_h) の1行
    ''' </summary>
    Public Class MHanyoHDbEntity
        Implements IMHanyoHDbEntity

        ''' <summary>
        ''' Given to DatabaseEntityManagerPostgres, this class name becomes M_HANYO_H: DbEntity is
        ''' stripped, an underscore goes before each later capital, and the result is upper-cased.
        ''' </summary>
        Public Property HanyoCode As String Implements IMHanyoHDbEntity.HanyoCode
        Public Property AddDateTime As String Implements IMHanyoHDbEntity.AddDateTime
        Public Property UpdDateTime As String Implements IMHanyoHDbEntity.UpdDateTime
        Public Property HanyoName As String Implements IMHanyoHDbEntity.HanyoName

    End Class
End Namespace

Namespace Entity.WorkEntity
''' <summary>
''' The config XML in the install folder, read by MyDataBaseManager.MyOpen with XmlSerializer.
''' </summary>
Public Class WkEntityConfigFile
    ''' <summary> ユーザー設定ファイルパス </summary>
    Public Property PathUserSetting As String
End Class
End Namespace

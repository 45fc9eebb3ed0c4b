' Stand-in for the maker's framework library: the shared information base (Ysd.SCat.Core.MyApplication).
Imports Ysd.SCat.Core.DataAccess
Imports Ysd.SCat.Core.Errors
Imports Ysd.SCat.Core.Utility

Namespace Ysd.SCat.Core.MyApplication
    Public Class SharedInformationBase
        Public Property MyDatabase As AbstractDataBaseManager
        Public Property MyDatabaseSecond As AbstractDataBaseManager
        Public Property MyDatabaseThird As AbstractDataBaseManager
        Public Property MyExHandler As ExceptionHandlerBase

        ''' <summary>Root of the program's data: a folder named after the program under local application data.</summary>
        Public Overridable Function GetAppDataRoot() As String
            Return Path.Combine(SharedApplication.GetSpFolderLocalApplicationData(), Application.ProductName)
        End Function

        Public Overridable Function GetUserSettingPath() As String
            Return Path.Combine(GetAppDataRoot(), "UserSetting")
        End Function
    End Class
End Namespace

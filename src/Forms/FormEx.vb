Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' The program's base form: FormExBase with the shared information that MainModule hands over.
''' </summary>
Public Class FormEx
    Inherits FormExBase

    Public Property SharedInfo As MyApplication.SharedInformation

End Class
End Namespace

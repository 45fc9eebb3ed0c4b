Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to FolderBrowserDialogExBase; it gives forms a project-level type to place.
''' </summary>
Public Class FolderBrowserDialogEx
    Inherits FolderBrowserDialogExBase

End Class
End Namespace

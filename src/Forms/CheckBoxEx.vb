Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to CheckBoxExBase; it gives forms a project-level type to place.
''' </summary>
Public Class CheckBoxEx
    Inherits CheckBoxExBase

End Class
End Namespace

Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to ComboBoxExBase; it gives forms a project-level type to place.
''' </summary>
Public Class ComboBoxEx
    Inherits ComboBoxExBase

End Class
End Namespace

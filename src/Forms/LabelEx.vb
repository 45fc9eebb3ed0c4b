Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to LabelExBase; it gives forms a project-level type to place.
''' </summary>
Public Class LabelEx
    Inherits LabelExBase

End Class
End Namespace

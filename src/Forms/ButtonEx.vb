Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to ButtonExBase; it gives forms a project-level type to place.
''' </summary>
Public Class ButtonEx
    Inherits ButtonExBase

End Class
End Namespace

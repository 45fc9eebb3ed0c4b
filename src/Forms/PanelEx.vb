Imports Ysd.SCat.Core.Forms
Namespace Forms
''' <summary>
''' Adds nothing to PanelExBase; it gives forms a project-level type to place.
''' </summary>
Public Class PanelEx
    Inherits PanelExBase

End Class
End Namespace

' Declares a radio button that adds nothing to the behavior of its base class.
Imports Ysd.SCat.Core.Forms
Imports Ysd.SCat.Core.Constant
Namespace Forms
Public Class RadioButtonEx
    Inherits RadioButtonExBase


End Class
End Namespace

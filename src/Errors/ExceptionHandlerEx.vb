Imports Ysd.SCat.Core.Errors
Namespace Errors
''' <summary>
''' Adds nothing to ExceptionHandlerBase; it gives the program a handler type of its own.
''' </summary>
Public Class ExceptionHandlerEx
    Inherits ExceptionHandlerBase

End Class
End Namespace

' Declares the Unlha32.dll entry points used to check the DLL's version and to run LZH archive
' commands with ANSI strings.
Imports System.Runtime.InteropServices

Namespace Utility
Public Class Unlha32Utility

    Declare Ansi Function UnlhaGetVersion Lib "Unlha32.dll" () As UInt16
    Declare Ansi Function UnlhaGetRunning Lib "Unlha32" () As Int32
    Declare Ansi Function Unlha Lib "Unlha32" (ByVal hWnd As Int32, ByVal szCmdLine As String, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef szOutPut As String,
                      ByVal dwsize As Int32) As Int32

End Class
End Namespace

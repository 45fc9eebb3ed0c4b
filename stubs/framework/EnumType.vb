' Stand-in for the maker's framework library: enumerations (Ysd.SCat.Core.EnumType, Ysd.SCat.Core.Constant).
Namespace Ysd.SCat.Core.EnumType
    ''' <summary>How a statement runs: Normal runs it on its own, outside any transaction.</summary>
    Public Enum DbExecuteMode
        Normal = 0
    End Enum
End Namespace

Namespace Ysd.SCat.Core.Constant
    ''' <summary>Input formatting of a text box; None leaves the text as typed.</summary>
    Public Enum AutoFormatList
        None = 0
    End Enum
End Namespace

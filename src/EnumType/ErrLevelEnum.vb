' Severity levels for import errors, from ERR 0 to NOTICE 2.
Namespace EnumType
    Public Enum ErrLevelEnum As Integer
        ERR = 0
        WARN = 1
        NOTICE = 2
    End Enum

End Namespace

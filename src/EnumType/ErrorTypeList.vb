' Scope of an import error: one field, one row or a whole table.
Namespace EnumType
    Public Enum ErrorTypeList
        Field = 0
        Row = 10
        Table = 20
    End Enum
End Namespace

' Repeats the first eight properties of ITSyukaSijiMDbEntity with the same names and types, but
' neither interface inherits the other, so an object must implement both to be used as either.
Namespace Intfs.DatabaseEntity

    Public Interface ITSyukaSijiMCustomDbEntity

        Property TorikomiDate() As String

        Property TorikomiKaisu() As Decimal

        Property TorikomiKaisuToString() As String

        Property SyukaSijiBango() As String

        Property SyukaSijiBangoM() As Decimal

        Property SyukaSijiBangoMToString() As String

        Property AddDateTime() As String

        Property UpdDateTime() As String

    End Interface

End Namespace

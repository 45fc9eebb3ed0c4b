' Declares five read/write properties: TorikomiDate, TorikomiKaisu with its String companion,
' SyukaSijiBango, and an OkurijoBango String.
Namespace Intfs.DatabaseEntity

    Public Interface IWOkurijoBangoDbEntity

        Property TorikomiDate() As String

        Property TorikomiKaisu() As Decimal

        Property TorikomiKaisuToString() As String

        Property SyukaSijiBango() As String

        Property OkurijoBango() As String

    End Interface

End Namespace

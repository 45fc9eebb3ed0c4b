' Declares the read/write properties of one detail row. It starts with the same eight members as
' ITSyukaSijiMCustomDbEntity, then adds item columns, file and count numbers, and two spare
' Strings. Each Decimal has a String companion, and the interface does not tie the two together,
' so implementations decide whether they stay in step.
Namespace Intfs.DatabaseEntity

    Public Interface ITSyukaSijiMDbEntity

        ''' <summary>
        ''' TorikomiDate, AddDateTime and UpdDateTime are Strings, so the type system does not check
        ''' their format.
        ''' </summary>
        Property TorikomiDate() As String

        Property TorikomiKaisu() As Decimal

        Property TorikomiKaisuToString() As String

        Property SyukaSijiBango() As String

        Property SyukaSijiBangoM() As Decimal

        Property SyukaSijiBangoMToString() As String

        Property AddDateTime() As String

        Property UpdDateTime() As String

        Property ItemCode() As String

        Property ItemName() As String

        Property ItemVariation() As String

        Property ItemNum() As Decimal

        Property ItemNumToString() As String

        ''' <summary>
        ''' ItemQty is the only Nullable(Of Decimal) here, so it can hold Nothing; copying it into
        ''' the plain Decimal ItemQty of IUb102ScShukkaShijiDDbEntity needs the Nothing case handled
        ''' first.
        ''' </summary>
        Property ItemQty() As System.Nullable(Of Decimal)

        Property ItemQtyToString() As String

        Property ItemTani() As String

        Property ItemZeikomiTanka() As Decimal

        Property ItemZeikomiTankaToString() As String

        Property ItemKingaku() As Decimal

        Property ItemKingakuToString() As String

        Property FileGyoNum() As Decimal

        Property FileGyoNumToString() As String

        Property KenpNum() As Decimal

        Property KenpNumToString() As String


        Property MeisaiYobi1() As String

        Property MeisaiYobi2() As String

    End Interface

End Namespace

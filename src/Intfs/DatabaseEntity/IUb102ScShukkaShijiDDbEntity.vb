Namespace Intfs.DatabaseEntity

    ''' <summary>
    ''' Declares the read/write properties of one detail row. It starts with the same KaishaCd,
    ''' ShukkaNo and UpdateSeqNo names as IUb101ScShukkaShijiDbEntity and adds MeisaiNo. It then
    ''' repeats the SyukaSijiBango, SyukaSijiBangoM and item columns found in ITSyukaSijiMDbEntity.
    ''' </summary>
    Public Interface IUb102ScShukkaShijiDDbEntity

        Property KaishaCd() As String

        Property ShukkaNo() As String

        Property MeisaiNo() As Decimal

        Property MeisaiNoToString() As String

        Property UpdateSeqNo() As Decimal

        Property UpdateSeqNoToString() As String

        Property SyukaSijiBango() As String

        Property SyukaSijiBangoM() As Decimal

        Property SyukaSijiBangoMToString() As String

        Property ItemCode() As String

        Property ItemName() As String

        Property ItemVariation() As String

        ''' <summary>
        ''' ItemQty here is a plain Decimal, whereas ITSyukaSijiMDbEntity declares it Nullable(Of
        ''' Decimal); a value moved from there needs a rule for Nothing before assignment.
        ''' </summary>
        Property ItemQty() As Decimal

        Property ItemQtyToString() As String

        Property ItemTani() As String

        Property ItemZeikomiTanka() As Decimal

        Property ItemZeikomiTankaToString() As String

        Property ItemKingaku() As Decimal

        Property ItemKingakuToString() As String

        Property DelFlg() As String

        Property CreateShainCd() As String

        Property CreateTimestamp() As String

        Property CreateApplId() As String

        Property UpdateShainCd() As String

        Property UpdateTimestamp() As String

        Property UpdateApplId() As String

        Property UpdateTermId() As String

    End Interface

End Namespace

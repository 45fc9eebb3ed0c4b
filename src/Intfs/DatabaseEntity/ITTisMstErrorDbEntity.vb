' Declares the read/write properties of one error row with the same shape as
' ITSyukaSijiErrorDbEntity, but with TisTorikomiRirekiSeq and TisCode in place of
' SsTorikomiRirekiSeq and SyukaSijiBango, and without the two flag columns.
Namespace Intfs.DatabaseEntity

    Public Interface ITTisMstErrorDbEntity

        Property TisTorikomiRirekiSeq() As Decimal

        Property TisTorikomiRirekiSeqToString() As String


        Property SyukaKyoten() As String

        Property MeisaiSeq() As Decimal

        Property MeisaiSeqToString() As String

        Property ErrorHasseiGyo() As Decimal

        Property ErrorHasseiGyoToString() As String

        Property TisCode() As String

        Property ErrorSbtTistk() As String

        Property ErrorItemName() As String

        Property ErrorNaiyo() As String

    End Interface

End Namespace

' Declares the read/write properties of one error row: three Decimal values (SsTorikomiRirekiSeq,
' MeisaiSeq, ErrorHasseiGyo), each with a String companion, plus String columns for the error text
' and two flags.
Namespace Intfs.DatabaseEntity

    Public Interface ITSyukaSijiErrorDbEntity

        Property SsTorikomiRirekiSeq() As Decimal

        Property SsTorikomiRirekiSeqToString() As String

        Property SyukaKyoten() As String

        Property MeisaiSeq() As Decimal

        Property MeisaiSeqToString() As String

        Property ErrorHasseiGyo() As Decimal

        Property ErrorHasseiGyoToString() As String

        Property SyukaSijiBango() As String

        Property ErrorSbtSjtk() As String

        Property ErrorItemName() As String

        Property ErrorNaiyo() As String

        ''' <summary>
        ''' Both flags are Strings, not Booleans, so the values they may take are set by
        ''' implementations, not by this contract.
        ''' </summary>
        Property AutoUpdateFlag() As String

        Property ZipAddrErrorFlag() As String

    End Interface

End Namespace

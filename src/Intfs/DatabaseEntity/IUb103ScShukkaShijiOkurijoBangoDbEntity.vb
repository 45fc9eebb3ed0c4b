' Declares the read/write properties of a row holding one OkurijoBango String against KaishaCd,
' ShukkaNo and UpdateSeqNo, the same leading names as IUb101ScShukkaShijiDbEntity, followed by the
' shared Create/Update columns.
Namespace Intfs.DatabaseEntity

    Public Interface IUb103ScShukkaShijiOkurijoBangoDbEntity

        Property KaishaCd() As String

        Property ShukkaNo() As String

        Property UpdateSeqNo() As Decimal

        Property UpdateSeqNoToString() As String

        Property OkurijoBango() As String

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

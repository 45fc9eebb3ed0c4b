' Declares the read/write properties of one detail row that carries the same KaishaCd and ShukkaNo
' names as IUb003ShukkaYoteiDbEntity plus a MeisaiNo; IUb006ShukkaJissekiDDbEntity repeats this
' member list exactly without inheriting it.
Namespace Intfs.DatabaseEntity

    Public Interface IUb004ShukkaYoteiDDbEntity

        Property KaishaCd() As String

        Property ShukkaNo() As String

        Property MeisaiNo() As Decimal

        Property MeisaiNoToString() As String

        Property UpdateSeqNo() As Decimal

        Property UpdateSeqNoToString() As String

        Property ShohinCd() As String

        ''' <summary>
        ''' ShukkaSuryo is a plain Decimal, so it cannot be Nothing; its String companion is a
        ''' separate property that this contract does not keep in step.
        ''' </summary>
        Property ShukkaSuryo() As Decimal

        Property ShukkaSuryoToString() As String

        Property ShohinLotNo() As String

        Property KakuchoTani1() As String

        Property KakuchoTani2() As String

        Property KakuchoTani3() As String

        Property LocationCd() As String

        Property JuchuNo() As String

        Property Biko() As String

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

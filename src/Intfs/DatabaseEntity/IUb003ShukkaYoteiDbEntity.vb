' Declares the read/write properties of one header row: KaishaCd and ShukkaNo, an UpdateSeqNo with
' its String companion, dates, party codes, delivery name, contact and five address lines,
' handling codes, and the Create/Update columns. IUb005ShukkaJissekiDbEntity declares the same
' members with the same types, yet neither inherits the other, so code that handles both must go
' through each interface separately.
Namespace Intfs.DatabaseEntity

    Public Interface IUb003ShukkaYoteiDbEntity

        Property KaishaCd() As String

        Property ShukkaNo() As String

        Property UpdateSeqNo() As Decimal

        Property UpdateSeqNoToString() As String

        Property SoshikiCd() As String

        ''' <summary>
        ''' ShukkaDate and NohinDate are Strings, so this contract does not enforce a date format.
        ''' </summary>
        Property ShukkaDate() As String

        Property NohinDate() As String

        Property SeikyusakiCd() As String

        Property TorihikisakiCd() As String

        Property NonyusakiCd() As String

        Property NonyusakiNm1Ja() As String

        Property NonyusakiNm2Ja() As String

        Property NonyusakiTantoshaNm() As String

        Property EmailAddress1() As String

        Property EmailAddress2() As String

        Property PhoneNo() As String

        Property YubinNo() As String

        Property Address1() As String

        Property Address2() As String

        Property Address3() As String

        Property Address4() As String

        Property Address5() As String

        Property SokoCd() As String

        Property ShukkaKb() As String

        Property ShukkaHohoCd() As String

        Property UnsoKaishaCd() As String

        Property JikantaiCd() As String

        Property DempyoSakuseiKb() As String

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

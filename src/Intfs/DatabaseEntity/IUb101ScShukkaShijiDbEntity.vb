' Declares the read/write properties of one wide header row. Members fall into prefixed groups.
' Cms, Ten, Nhs and Tis each carry a code, a phone number, a Zip, a whole address (AddrAll) and
' three address parts. Dik splits into Seikyu and Ref groups, and Ask, Oyt and Okr hold their own
' flags and values. KaishaCd, ShukkaNo and UpdateSeqNo come first, the same names that
' IUb102ScShukkaShijiDDbEntity and IUb103ScShukkaShijiOkurijoBangoDbEntity begin with. The row
' ends with the same Create/Update columns as those interfaces.
Namespace Intfs.DatabaseEntity

    Public Interface IUb101ScShukkaShijiDbEntity

        Property KaishaCd() As String

        Property ShukkaNo() As String

        Property UpdateSeqNo() As Decimal

        Property UpdateSeqNoToString() As String

        Property SyukaSijiBango() As String

        Property SyukaKyoten() As String

        Property OkurijoSyubetu() As String

        Property SizeCode() As String

        Property CoolKbn() As String

        Property GiftFlag() As String

        Property JuchuKbn() As String

        Property SyukaDate() As String

        Property OkurijoBangoInput() As String

        Property OtodokeYoteiDate() As String

        Property NohinSiteiTimeKbn() As String

        Property CmsCode() As String

        Property CmsTel() As String

        Property CmsZip() As String

        ''' <summary>
        ''' CmsAddrAll sits beside CmsAddr1 to CmsAddr3, and the contract does not require the whole
        ''' address to equal the joined parts; the same holds for the Ten, Nhs, Tis, DikSeikyu and
        ''' DikRef address groups.
        ''' </summary>
        Property CmsAddrAll() As String

        Property CmsAddr1() As String

        Property CmsAddr2() As String

        Property CmsAddr3() As String

        Property CmsName() As String

        Property CmsKeisyo() As String

        Property TenCode() As String

        Property TenTel() As String

        Property TenFax() As String

        Property TenZip() As String

        Property TenAddrAll() As String

        Property TenAddr1() As String

        Property TenAddr2() As String

        Property TenAddr3() As String

        Property TenName() As String

        Property TenUrl() As String

        Property TenMail() As String

        Property CyumonDate() As String

        Property KessaiMethod() As String

        ''' <summary>
        ''' Syokei through SeikyuKingaku are plain Decimals, each followed by a String companion;
        ''' the contract states no formula linking them, so any rule for totals belongs to
        ''' implementations or callers.
        ''' </summary>
        Property Syokei() As Decimal

        Property SyokeiToString() As String

        Property SouRyou() As Decimal

        Property SouRyouToString() As String

        Property KessaiRyou() As Decimal

        Property KessaiRyouToString() As String

        Property TesuRyou() As Decimal

        Property TesuRyouToString() As String

        Property TesuRyou2() As Decimal

        Property TesuRyou2ToString() As String

        Property TesuRyou3() As Decimal

        Property TesuRyou3ToString() As String

        Property WaribikiKingaku() As Decimal

        Property WaribikiKingakuToString() As String

        Property SeikyuKingaku() As Decimal

        Property SeikyuKingakuToString() As String

        Property NhsCode() As String

        Property NhsTel() As String

        Property NhsZip() As String

        Property NhsAddrAll() As String

        Property NhsAddr1() As String

        Property NhsAddr2() As String

        Property NhsAddr3() As String

        Property NhsBumon1() As String

        Property NhsBumon2() As String

        Property NhsName() As String

        Property NhsNameKana() As String

        Property NhsKeisyo() As String

        ''' <summary>
        ''' TisCode is also declared on ITTisMstErrorDbEntity; matching rows of the two by that
        ''' value is left to the code that uses them.
        ''' </summary>
        Property TisCode() As String

        Property TisTel() As String

        Property TisZip() As String

        Property TisAddrAll() As String

        Property TisAddr1() As String

        Property TisAddr2() As String

        Property TisAddr3() As String

        Property TisName() As String

        Property TisNameKana() As String

        Property Niatsukai1() As String

        Property Niatsukai2() As String

        Property KijiRan() As String

        ''' <summary>
        ''' Two fixed slots, HinCode1/HinName1 and HinCode2/HinName2, are declared and there is no
        ''' list property, so these properties hold at most two code/name pairs.
        ''' </summary>
        Property HinCode1() As String

        Property HinName1() As String

        Property HinCode2() As String

        Property HinName2() As String

        Property CollectGoukei() As Decimal

        Property CollectGoukeiToString() As String

        Property CollectSyohizei() As Decimal

        Property CollectSyohizeiToString() As String

        Property TomeokiFlg() As String

        Property CenterCode() As String

        Property KoguchiNum() As Decimal

        Property KoguchiNumToString() As String

        Property KoguchiPrintKbn() As String

        Property NosiNaire() As String

        Property SyukaSijiBiko1() As String

        Property SyukaSijiBiko2() As String

        Property SyukaSijiBiko3() As String

        Property SyukaSijiBiko4() As String

        Property UnchinSksCode() As String

        Property UnchinSksCodeEda() As String

        Property UnchinKanriBango() As String

        Property SyukaKbn() As String

        Property OytUseFlg() As String

        Property OytMailAddress() As String

        Property InputType() As String

        Property OytMailMessage() As String

        Property OkrUseFlg() As String

        Property OkrMailAddress() As String

        Property OkrMailMessage() As String

        ''' <summary>
        ''' DikUseFlg and DikQrUseFlg are Strings, like the other flags in this interface, so the
        ''' contract applies no Boolean conversion.
        ''' </summary>
        Property DikUseFlg() As String

        Property DikQrUseFlg() As String

        ''' <summary>
        ''' DikSeikyuKingaku and DikSeikyuSyohizei are plain Decimals with String companions, set
        ''' among the String address and name fields of the DikSeikyu group.
        ''' </summary>
        Property DikSeikyuKingaku() As Decimal

        Property DikSeikyuKingakuToString() As String

        Property DikSeikyuSyohizei() As Decimal

        Property DikSeikyuSyohizeiToString() As String

        Property DikSeikyuZip() As String

        Property DikSeikyuAddrAll() As String

        Property DikSeikyuAddr1() As String

        Property DikSeikyuAddr2() As String

        Property DikSeikyuAddr3() As String

        Property DikSeikyuBumon1() As String

        Property DikSeikyuBumon2() As String

        Property DikSeikyuName() As String

        Property DikSeikyuNameKana() As String

        Property DikRefName() As String

        Property DikRefZip() As String

        Property DikRefAddrAll() As String

        Property DikRefAddr1() As String

        Property DikRefAddr2() As String

        Property DikRefAddr3() As String

        Property DikRefTel() As String

        Property DikMngNumber() As String

        Property DikHinName() As String

        Property DikBiko() As String

        Property AskRiyoKbn() As String

        Property AskUketukeBango() As String

        Property AskKameitenCode() As String

        Property AskChumonDate() As String

        Property AskTorihikisakiName() As String

        ''' <summary>
        ''' AskKesaiKingaku is the only Nullable(Of Decimal) in this interface, so unlike the other
        ''' amounts it can be Nothing; a reader must check HasValue before using Value, which throws
        ''' InvalidOperationException when the property is empty.
        ''' </summary>
        Property AskKesaiKingaku() As System.Nullable(Of Decimal)

        Property AskKesaiKingakuToString() As String

        Property AskKaiinId() As String

        Property TorikomiKbn() As String

        ''' <summary>
        ''' TorikomiDateTime is a String, like the Create and Update timestamps, so no date parsing
        ''' happens at this level.
        ''' </summary>
        Property TorikomiDateTime() As String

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

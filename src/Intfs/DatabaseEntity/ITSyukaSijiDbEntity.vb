Namespace Intfs.DatabaseEntity
''' <summary>
'''出荷指示テーブルDBEntityI/F
''' </summary>
Public Interface ITSyukaSijiDbEntity

    ''' <summary>取込日付（YYYYMMDD）</summary>
    Property TorikomiDate() As String

    ''' <summary>取込回数</summary>
    Property TorikomiKaisu() As Decimal

    ''' <summary>取込回数(文字列)</summary>
    Property TorikomiKaisuToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

    ''' <summary>送り状種別</summary>
    Property OkurijoSyubetu() As String

    ''' <summary>大きさコード</summary>
    Property SizeCode() As String

    ''' <summary>クール区分</summary>
    Property CoolKbn() As String

    ''' <summary>ギフトフラグ</summary>
    Property GiftFlag() As String

    ''' <summary>受注区分</summary>
    Property JuchuKbn() As String

    ''' <summary>出荷日（6桁）</summary>
    Property SyukaDate() As String

    ''' <summary>送り状番号原データで値が入っている場合(文字列)</summary>
    Property OkurijoBangoInput() As String

    ''' <summary>お届け予定日</summary>
    Property OtodokeYoteiDate() As String

    ''' <summary>納品先指定時間区分</summary>
    Property NohinSiteiTimeKbn() As String

    ''' <summary>顧客コード</summary>
    Property CmsCode() As String

    ''' <summary>顧客電話番号</summary>
    Property CmsTel() As String

    ''' <summary>顧客郵便番号</summary>
    Property CmsZip() As String

    ''' <summary>顧客住所全角英数カタカナ（マスタ）</summary>
    Property CmsAddrAll() As String

    ''' <summary>顧客住所全角英数カタカナ1行目</summary>
    Property CmsAddr1() As String

    ''' <summary>顧客住所全角英数カタカナ2行目</summary>
    Property CmsAddr2() As String

    ''' <summary>顧客住所全角英数カタカナ3行目</summary>
    Property CmsAddr3() As String

    ''' <summary>顧客名1(漢字)</summary>
    Property CmsName() As String

    ''' <summary>顧客敬称(漢字)</summary>
    Property CmsKeisyo() As String

    ''' <summary>店コード</summary>
    Property TenCode() As String

    ''' <summary>店電話番号</summary>
    Property TenTel() As String

    ''' <summary>店FAX番号</summary>
    Property TenFax() As String

    ''' <summary>店郵便番号</summary>
    Property TenZip() As String

    ''' <summary>店住所全角英数カタカナ（マスタ）</summary>
    Property TenAddrAll() As String

    ''' <summary>店住所全角英数カタカナ1行目</summary>
    Property TenAddr1() As String

    ''' <summary>店住所全角英数カタカナ2行目</summary>
    Property TenAddr2() As String

    ''' <summary>店住所全角英数カタカナ3行目</summary>
    Property TenAddr3() As String

    ''' <summary>店名（漢字）</summary>
    Property TenName() As String

    ''' <summary>ＨＰアドレス</summary>
    Property TenUrl() As String

    ''' <summary>メールアドレス</summary>
    Property TenMail() As String

    ''' <summary>注文日付（6桁）</summary>
    Property CyumonDate() As String

    ''' <summary>決済方法区分</summary>
    Property KessaiMethod() As String

    ''' <summary>商品小計金額</summary>
    Property Syokei() As Decimal

    ''' <summary>商品小計金額(文字列)</summary>
    Property SyokeiToString() As String

    ''' <summary>送料</summary>
    Property SouRyou() As Decimal

    ''' <summary>送料(文字列)</summary>
    Property SouRyouToString() As String

    ''' <summary>決済金額</summary>
    Property KessaiRyou() As Decimal

    ''' <summary>決済金額(文字列)</summary>
    Property KessaiRyouToString() As String

    ''' <summary>手数料（代金引換）</summary>
    Property TesuRyou() As Decimal

    ''' <summary>手数料（代金引換）(文字列)</summary>
    Property TesuRyouToString() As String

    ''' <summary>手数料（決済）</summary>
    Property TesuRyou2() As Decimal

    ''' <summary>手数料（決済）(文字列)</summary>
    Property TesuRyou2ToString() As String

    ''' <summary>手数料（その他）</summary>
    Property TesuRyou3() As Decimal

    ''' <summary>手数料（その他）(文字列)</summary>
    Property TesuRyou3ToString() As String

    ''' <summary>割引金額</summary>
    Property WaribikiKingaku() As Decimal

    ''' <summary>割引金額(文字列)</summary>
    Property WaribikiKingakuToString() As String

    ''' <summary>請求金額</summary>
    Property SeikyuKingaku() As Decimal

    ''' <summary>請求金額(文字列)</summary>
    Property SeikyuKingakuToString() As String

    ''' <summary>納品先コード</summary>
    Property NhsCode() As String

    ''' <summary>納品先電話番号</summary>
    Property NhsTel() As String

    ''' <summary>納品先郵便番号</summary>
    Property NhsZip() As String

    ''' <summary>納品先住所全角英数カタカナ（マスタ）</summary>
    Property NhsAddrAll() As String

    ''' <summary>納品先住所全角英数カタカナ1行目</summary>
    Property NhsAddr1() As String

    ''' <summary>納品先住所全角英数カタカナ2行目</summary>
    Property NhsAddr2() As String

    ''' <summary>納品先住所全角英数カタカナ3行目</summary>
    Property NhsAddr3() As String

    ''' <summary>納品先名2(漢字)</summary>
    Property NhsNameAll() As String

    ''' <summary>納品先部門名全角英数カタカナ1行目</summary>
    Property NhsBumon1() As String

    ''' <summary>納品先部門名全角英数カタカナ2行目</summary>
    Property NhsBumon2() As String

    ''' <summary>納品先名1(漢字)</summary>
    Property NhsName() As String

    ''' <summary>納品先名1(カナ)</summary>
    Property NhsNameKana() As String

    ''' <summary>納品先敬称(漢字)</summary>
    Property NhsKeisyo() As String

    ''' <summary>特販先コード</summary>
    Property TisCode() As String

    ''' <summary>特販先電話番号</summary>
    Property TisTel() As String

    ''' <summary>特販先郵便番号</summary>
    Property TisZip() As String

    ''' <summary>特販先住所全角英数カタカナ（マスタ）</summary>
    Property TisAddrAll() As String

    ''' <summary>特販先住所全角英数カタカナ1行目</summary>
    Property TisAddr1() As String

    ''' <summary>特販先住所全角英数カタカナ2行目</summary>
    Property TisAddr2() As String

    ''' <summary>特販先住所全角英数カタカナ3行目</summary>
    Property TisAddr3() As String

    ''' <summary>特販先名2(漢字)</summary>
    Property TisName() As String

    ''' <summary>特販先名2(カナ)</summary>
    Property TisNameKana() As String

    ''' <summary>荷扱い1</summary>
    Property Niatsukai1() As String

    ''' <summary>荷扱い2</summary>
    Property Niatsukai2() As String

    ''' <summary>記事欄</summary>
    Property KijiRan() As String

    ''' <summary>品名コード1</summary>
    Property HinCode1() As String

    ''' <summary>品名1名義</summary>
    Property HinName1() As String

    ''' <summary>品名コード2</summary>
    Property HinCode2() As String

    ''' <summary>品名2名義</summary>
    Property HinName2() As String

    ''' <summary>集金_合計金額</summary>
    Property CollectGoukei() As Decimal

    ''' <summary>集金_合計金額(文字列)</summary>
    Property CollectGoukeiToString() As String

    ''' <summary>集金_消費税額</summary>
    Property CollectSyohizei() As Decimal

    ''' <summary>集金_消費税額(文字列)</summary>
    Property CollectSyohizeiToString() As String

    ''' <summary>集金_支払方法</summary>
    Property CollectSiharaiMethod() As String

    ''' <summary>止め置きフラグ（Y:止め置き）</summary>
    Property TomeokiFlg() As String

    ''' <summary>センターコード</summary>
    Property CenterCode() As String

    ''' <summary>個口数</summary>
    Property KoguchiNum() As Decimal

    ''' <summary>個口数(文字列)</summary>
    Property KoguchiNumToString() As String

    ''' <summary>個口印字区分</summary>
    Property KoguchiPrintKbn() As String

    ''' <summary>熨斗内容</summary>
    Property NosiNaire() As String

    ''' <summary>出荷指示備考①</summary>
    Property SyukaSijiBiko1() As String

    ''' <summary>出荷指示備考②</summary>
    Property SyukaSijiBiko2() As String

    ''' <summary>出荷指示備考③</summary>
    Property SyukaSijiBiko3() As String

    ''' <summary>出荷指示備考④</summary>
    Property SyukaSijiBiko4() As String

    ''' <summary>運賃請求書コード</summary>
    Property UnchinSksCode() As String

    ''' <summary>運賃請求書コード枝番</summary>
    Property UnchinSksCodeEda() As String

    ''' <summary>運賃管理番号</summary>
    Property UnchinKanriBango() As String

    ''' <summary>出荷区分</summary>
    Property SyukaKbn() As String

    ''' <summary>仕分けコード-T･Q</summary>
    Property SiwakeCodeTq() As String

    ''' <summary>仕分けコード-M･L</summary>
    Property SiwakeCodeMl() As String

    ''' <summary>商品サイズ</summary>
    Property ShohinSize() As String

    ''' <summary>宅配伝票枚数</summary>
    Property TakuhaiDenpyoMaisu() As Decimal

    ''' <summary>宅配伝票枚数(文字列)</summary>
    Property TakuhaiDenpyoMaisuToString() As String

    ''' <summary>出荷指示取込履歴SEQ</summary>
    Property SsTorikomiRirekiSeq() As Decimal

    ''' <summary>出荷指示取込履歴SEQ(文字列)</summary>
    Property SsTorikomiRirekiSeqToString() As String

    ''' <summary>ファイル内行番号</summary>
    Property FileGyoNum() As Decimal

    ''' <summary>ファイル内行番号(文字列)</summary>
    Property FileGyoNumToString() As String

    ''' <summary>取込エラー有りフラグ</summary>
    Property TorikomiErrorFlag() As String

    ''' <summary>送り状発行済みフラグ</summary>
    Property OkurijoHakoFlag() As String

    ''' <summary>出荷予定実績送信済フラグ</summary>
    Property SyukaYoteiStrkFlag() As String

    ''' <summary>出荷結果実績送信済フラグ</summary>
    Property SyukaKekaStrkFlag() As String

    ''' <summary>出荷指示無効フラグ</summary>
    Property SyukaSijiMukoFlag() As String

    ''' <summary>出荷指示修正区分</summary>
    Property SyukaSijiSkseKbn() As String

    ''' <summary>通知メール送信有無区分_お届け予定 0:送信なし   1:送信あり </summary>
    Property OytUseFlg() As String

    ''' <summary>お届け予定通知メールアドレス</summary>
    Property OytMailAddress() As String

    ''' <summary>受注入力区分 W:Web入力 K:紙入力</summary>
    Property InputType() As String

    ''' <summary>お届け予定通知メール本文編集文字列</summary>
    Property OytMailMessage() As String

    ''' <summary>通知メール送信有無区分_送り状 0:送信なし   1:送信あり</summary>
    Property OkrUseFlg() As String

    ''' <summary>送り状通知メールアドレス</summary>
    Property OkrMailAddress() As String

    ''' <summary>送り状通知メール本文編集文字列</summary>
    Property OkrMailMessage() As String

    ''' <summary>DIK_全量お届け対象フラグ 0: 全量お届け非対象  1: 全量お届け対象 </summary>
    Property DikUseFlg() As String

    ''' <summary>DIK_QR利用フラグ 0: 利用しない 1: 利用する</summary>
    Property DikQrUseFlg() As String

    ''' <summary>DIK_差出人_請求書面記載金額</summary>
    Property DikSeikyuKingaku() As Decimal

    ''' <summary>DIK_差出人_請求書面記載金額(文字列)</summary>
    Property DikSeikyuKingakuToString() As String

    ''' <summary>DIK_差出人_請求書面記載消費税額</summary>
    Property DikSeikyuSyohizei() As Decimal

    ''' <summary>DIK_差出人_請求書面記載消費税額(文字列)</summary>
    Property DikSeikyuSyohizeiToString() As String

    ''' <summary>DIK_差出人_郵便番号</summary>
    Property DikSeikyuZip() As String

    ''' <summary>DIK_差出人_住所全角英数カタカナ（マスタ）</summary>
    Property DikSeikyuAddrAll() As String

    ''' <summary>DIK_差出人_住所全角英数カタカナ1行目</summary>
    Property DikSeikyuAddr1() As String

    ''' <summary>DIK_差出人_住所全角英数カタカナ2行目</summary>
    Property DikSeikyuAddr2() As String

    ''' <summary>DIK_差出人_住所全角英数カタカナ3行目</summary>
    Property DikSeikyuAddr3() As String

    ''' <summary>DIK_差出人_部門名全角英数カタカナ1行目</summary>
    Property DikSeikyuBumon1() As String

    ''' <summary>DIK_差出人_部門名全角英数カタカナ2行目</summary>
    Property DikSeikyuBumon2() As String

    ''' <summary>DIK_差出人_名1(漢字)</summary>
    Property DikSeikyuName() As String

    ''' <summary>DIK_差出人_名1(カナ)</summary>
    Property DikSeikyuNameKana() As String

    ''' <summary>DIK_差出人_SC_差出人住所欄人名</summary>
    Property DikRefName() As String

    ''' <summary>DIK_差出人_SC_差出人郵便番号</summary>
    Property DikRefZip() As String

    ''' <summary>DIK_差出人_SC_差出人住所全角英数カタカナ（マスタ）</summary>
    Property DikRefAddrAll() As String

    ''' <summary>DIK_差出人_SC_差出人住所全角英数カタカナ1行目</summary>
    Property DikRefAddr1() As String

    ''' <summary>DIK_差出人_SC_差出人住所全角英数カタカナ2行目</summary>
    Property DikRefAddr2() As String

    ''' <summary>DIK_差出人_SC_差出人住所全角英数カタカナ3行目</summary>
    Property DikRefAddr3() As String

    ''' <summary>DIK_差出人_SC_差出人電話番号</summary>
    Property DikRefTel() As String

    ''' <summary>DIK_差出人_SC_管理番号連番</summary>
    Property DikMngNumber() As String

    ''' <summary>DIK_差出人_SC_品名(全角15文字まで)</summary>
    Property DikHinName() As String

    ''' <summary>DIK_差出人_SC_特記事項(全角30文字まで)</summary>
    Property DikBiko() As String

    ''' <summary>出荷検品済みフラグ</summary>
    Property SyukaKenpFlag() As String

    ''' <summary>送り状検品済みフラグ</summary>
    Property OkurijoKenpFlag() As String

    ''' <summary>DIK_支払期限</summary>
    Property DikSiharaiKigen() As String

    ''' <summary>払票発行済みフラグ</summary>
    Property HaraihyoHakoFlag() As String

    ''' <summary>【安心決済】利用区分（利用ルール）</summary>
    Property AskRiyoKbn() As String

    ''' <summary>予備項目１（西暦年月日時分秒）</summary>
    Property Yobi1() As String

    ''' <summary>予備項目２（西暦年月日時分秒）</summary>
    Property Yobi2() As String

    ''' <summary>納品先住所エラーフラグ</summary>
    Property NhsAddrErrorFlag() As String

    ''' <summary>【完了通知関連】通知利用区分（完了通知） </summary>
    Property TytUseKbn() As String

    ''' <summary>【完了通知関連】完了通知先メールアドレス</summary>
    Property TytMailAddress() As String

    ''' <summary>【完了通知関連】完了通知メール本文</summary>
    Property TytMailMessage() As String

    ''' <summary>【TRKR受注登録済通知関連】通知利用区分（TRKR受注登録済通知）</summary>
    Property TkrUkeUseKbn() As String

    ''' <summary>【TRKR受注登録済通知関連】TRKR受注登録済通知用メールアドレス</summary>
    Property TkrUkeMailAddress() As String

    ''' <summary>【TRKR受注登録済通知関連】TRKR受注登録済通知メール本文</summary>
    Property TkrUkeMailMessage() As String

    ''' <summary>【TRKR出荷データ作成関連】通知利用区分（TRKR出荷データ作成通知）</summary>
    Property TkrDasiUseKbn() As String

    ''' <summary>【TRKR出荷データ作成関連】TRKR出荷データ作成通知先メールアドレス</summary>
    Property TkrDasiMailAddress() As String

    ''' <summary>【TRKR出荷データ作成関連】TRKR出荷データ作成通知メール本文</summary>
    Property TkrDasiMailMessage() As String

    ''' <summary>運送会社区分</summary>
    Property UnsoKaishaKbn() As String

    ''' <summary>一般（西濃関連）原票表示済区分</summary>
    Property SeinoGenpyoKbn() As String

    ''' <summary>重量</summary>
    Property Weight() As Decimal

    ''' <summary>重量(文字列)</summary>
    Property WeightToString() As String

    ''' <summary>保険金額</summary>
    Property HokenKingaku() As Decimal

    ''' <summary>保険金額(文字列)</summary>
    Property HokenKingakuToString() As String

    ''' <summary>データ識別区分</summary>
    Property DataDiscernmentKbn() As String

    ''' <summary>受取人用ロゴ文字</summary>
    Property UketoriLogoBunrui() As String

    ''' <summary>(青４用)受取人用連携管理番号</summary>
    Property UketoriRenkeiKanriBango() As String

    ''' <summary>(青４用)受取人用直営コード</summary>
    Property UketoriChokueiCode() As String

End Interface
End Namespace

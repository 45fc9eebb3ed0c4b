Namespace Intfs.DatabaseEntity
''' <summary>
'''郵便番号レギュラーマスタDBEntityI/F
''' </summary>
Public Interface IMSghYubin7RegularDbEntity

    ''' <summary>6桁郵便番号</summary>
    Property Yubin() As String

    ''' <summary>新識別区分</summary>
    Property ShiKbn() As String

    ''' <summary>更新識別区分</summary>
    Property KosinKbn() As String

    ''' <summary>複数区分</summary>
    Property JyufukuKbn() As String

    ''' <summary>7桁郵便番号（特定事業所）区分</summary>
    Property Tencd7TokuteifkKbn() As String

    ''' <summary>枝番</summary>
    Property YubinEda() As String

    ''' <summary>使用区分</summary>
    Property SiyoKbn() As String

    '''<summary>都府県名・漢字</summary>
    Property TdfknKnji() As String

    '''<summary>市区町村名・漢字</summary>
    Property SkgtysnnmKnji() As String

    '''<summary>大字・通称名・漢字</summary>
    Property OaztushonmKnji() As String

    '''<summary>字町目名・漢字</summary>
    Property AztyomenmKnji() As String

    '''<summary>都府県名・カナ</summary>
    Property TdfknKana() As String

    '''<summary>市区町村名・カナ</summary>
    Property SkgtysnnmKana() As String

    '''<summary>大字・通称名・カナ</summary>
    Property OaztushonmKana() As String

    '''<summary>字町目名・カナ</summary>
    Property AztyomenmKana() As String

    '''<summary>複数町域区分</summary>
    Property FukusuTyoikiKbn() As String

    '''<summary>JISコード</summary>
    Property Jis5cd() As String

    '''<summary>集荷店コード</summary>
    Property Ssantencd() As Nullable(Of Decimal)

    '''<summary>集荷店コード（文字列）</summary>
    Property SsantencdToString() As String

    '''<summary>行き先店所枝番</summary>
    Property SsantencdEda() As Nullable(Of Decimal)

    '''<summary>行き先店所枝番（文字列）</summary>
    Property SsantencdEdaToString() As String

    '''<summary>行き先店所コード</summary>
    Property EgytencdH() As String

    '''<summary>ローカルコード</summary>
    Property Localcd() As String

    '''<summary>ローカル名</summary>
    Property Localnm() As String

    '''<summary>宛先不備処理区分</summary>
    Property FkkbnSiyoKbn() As String

    '''<summary>代理配達区分</summary>
    Property DaibiHaitafkKbn() As String

    '''<summary>クール便不可区分（冷蔵）</summary>
    Property CoolbinfkKbnRzo() As String

    '''<summary>クール便不可区分（冷凍）</summary>
    Property CoolbinfkKbnRto() As String

    '''<summary>時間指定不可区分</summary>
    Property TimeHaitafkKbn() As String

    '''<summary>着払配達不可区分</summary>
    Property CyakubaraiHaitafkKbn() As String

    '''<summary>トップ便配達不可区分</summary>
    Property TopbinHaitafkKbn() As String

    '''<summary>仲継料区分</summary>
    Property CyukeiryoKbn() As String

    '''<summary>予備区分1</summary>
    Property Yobikbn11() As String

    '''<summary>予備区分2</summary>
    Property Yobikbn21() As String

    '''<summary>予備区分3</summary>
    Property Yobikbn31() As String

    '''<summary>予備区分4</summary>
    Property Yobikbn41() As String

    '''<summary>予備区分5</summary>
    Property Yobikbn51() As String

    '''<summary>予備区分6</summary>
    Property Yobikbn61() As String

    '''<summary>有効開始年月日</summary>
    Property YukStartYmd() As String

    '''<summary>有効終了年月日</summary>
    Property YukEndYmd() As String

End Interface
End Namespace

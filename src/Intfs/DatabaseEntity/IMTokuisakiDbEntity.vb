Namespace Intfs.DatabaseEntity
''' <summary>
'''特販先マスタDBEntityI/F
''' </summary>
Public Interface IMTokuisakiDbEntity

    ''' <summary>特販先コード</summary>
    Property TisCode() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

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

    ''' <summary>運賃請求書コード</summary>
    Property UnchinSksCode() As String

    ''' <summary>運賃請求書コード枝番</summary>
    Property UnchinSksCodeEda() As String

    ''' <summary>運賃管理番号</summary>
    Property UnchinKanriBango() As String

End Interface
End Namespace

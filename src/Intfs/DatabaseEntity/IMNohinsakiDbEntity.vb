Namespace Intfs.DatabaseEntity
''' <summary>
'''納品先マスタDBEntityI/F
''' </summary>
Public Interface IMNohinsakiDbEntity

    ''' <summary>納品先コード</summary>
    Property NhsCode() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>登録日時</summary>
    Property AddDateTime() As String

    ''' <summary>更新日時</summary>
    Property UpdDateTime() As String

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

    ''' <summary>納品先部門名全角英数カタカナ1行目</summary>
    Property NhsBumon1() As String

    ''' <summary>納品先部門名全角英数カタカナ2行目</summary>
    Property NhsBumon2() As String

    ''' <summary>納品先名1(漢字)</summary>
    Property NhsName() As String

    ''' <summary>納品先敬称(漢字)</summary>
    Property NhsKeisyo() As String

    ''' <summary>特販先コード</summary>
    Property TisCode() As String

    ''' <summary>変換後品名コード1</summary>
    Property HinCode1() As String

    ''' <summary>変換後品名コード2</summary>
    Property HinCode2() As String

    ''' <summary>納品先指定時間区分</summary>
    Property NohinSiteiTimeKbn() As String


End Interface
End Namespace

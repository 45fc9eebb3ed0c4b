Namespace Intfs.DatabaseEntity
''' <summary>
'''ＳＮＨ仕分・番線（多機能）マスタDBEntityI/F
''' </summary>
Public Interface IMSnhSiwakeBansenTakDbEntity

    ''' <summary>SNH郵便番号</summary>
    Property SnhZip() As String

    ''' <summary>SNH仕分けコード</summary>
    Property SnhSiwakeCode() As String

    ''' <summary>SNH着店コード</summary>
    Property SnhChakutenCode() As String

    ''' <summary>SNH着店名</summary>
    Property SnhChakutenName() As String

    ''' <summary>SNH作成日付</summary>
    Property SnhSakuseiDate() As Nullable(Of Decimal)

    ''' <summary>SNH作成日付（文字列）</summary>
    Property SnhSakuseiDateToString() As String

    ''' <summary>SNH JIS5コード</summary>
    Property SnhJis5Code() As String

    ''' <summary>SNH都道府県名</summary>
    Property SnhPrefectures() As String

    ''' <summary>SNH市区町村名</summary>
    Property SnhCity() As String

    ''' <summary>SNH番線コード</summary>
    Property SnhBansenCode() As String

End Interface
End Namespace

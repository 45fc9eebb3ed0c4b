Namespace Intfs.DatabaseEntity
''' <summary>
'''仕分１JIS5マスタDBEntityI/F
''' </summary>
Public Interface IMSiwakeJis5DbEntity

    ''' <summary>JISコード</summary>
    Property JisCode() As String

    ''' <summary>都府県名</summary>
    Property Prefectures() As String

    ''' <summary>市名</summary>
    Property City() As String

    ''' <summary>区名（政令指定都市）</summary>
    Property Ward() As String

    ''' <summary>仕分けコード</summary>
    Property SiwakeCode() As String

    ''' <summary>受付け日</summary>
    Property AcceptDate() As String

    ''' <summary>更新区分</summary>
    Property UpdKbn() As String

    ''' <summary>都府県名カナ</summary>
    Property PrefecturesKana() As String

    ''' <summary>市名カナ</summary>
    Property CityKana() As String

    ''' <summary>区名カナ（政令指定都市）</summary>
    Property WardKana() As String

    ''' <summary>追加キー1</summary>
    Property AddKey1() As String

    ''' <summary>追加キー2</summary>
    Property AddKey2() As String

    ''' <summary>FILLER</summary>
    Property Filler() As String

    ''' <summary>作成日付（西暦年月日時分秒）</summary>
    Property CreateDate() As String

End Interface
End Namespace

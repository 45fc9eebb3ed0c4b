Namespace Intfs.DatabaseEntity
''' <summary>
'''取込変換マスタDBEntityI/F
''' </summary>
Public Interface IMTorikomiHenkanDbEntity

    ''' <summary>取込パターンファイル名</summary>
    Property TorikomiPtnXmlName() As String


    ''' <summary>連携項目カラムインデックス</summary>
    Property SsColIndex() As Decimal

    ''' <summary>連携項目カラムインデックス(文字列)</summary>
    Property SsColIndexToString() As String

    ''' <summary>連番</summary>
    Property Seq() As Decimal

    ''' <summary>連番(文字列)</summary>
    Property SeqToString() As String


    ''' <summary>処理区分</summary>
    Property SyoriKbn() As String

    ''' <summary>連携項目名</summary>
    Property SsColName() As String

    ''' <summary>置換前文字</summary>
    Property BefValue() As String

    ''' <summary>置換後文字</summary>
    Property AftValue() As String

    ''' <summary>切取開始位置</summary>
    Property CutStartIndex() As Nullable(Of Decimal)

    ''' <summary>切取開始位置(文字列)</summary>
    Property CutStartIndexToString() As String

    ''' <summary>切取桁数</summary>
    Property CutLength() As Nullable(Of Decimal)

    ''' <summary>切取桁数(文字列)</summary>
    Property CutLengthToString() As String

End Interface
End Namespace

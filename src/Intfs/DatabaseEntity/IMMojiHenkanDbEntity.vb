Namespace Intfs.DatabaseEntity
''' <summary>
'''文字変換マスタDBEntityI/F
''' </summary>
Public Interface IMMojiHenkanDbEntity

    ''' <summary>文字変換区分</summary>
    Property MojiHenkanKbn() As String

    ''' <summary>変換前文字コード(from)</summary>
    Property BefMojiCodeF() As String

    ''' <summary>変換前文字(from)</summary>
    Property BefMojiCharF() As String

    ''' <summary>変換前文字コード(to)</summary>
    Property BefMojiCodeT() As String

    ''' <summary>変換前文字(to)</summary>
    Property BefMojiCharT() As String

    ''' <summary>変換後文字コード</summary>
    Property AftMojiCode() As String

    ''' <summary>変換後文字</summary>
    Property AftMojiChar() As String

End Interface
End Namespace

Namespace Entity.BoundaryEntity
''' <summary>
''' One row of a pattern file's 説明 table, shown by SSS.
''' </summary>
Public Class SSSI
    ''' <summary> コメント </summary>
    Public Property Comment As String
End Class
End Namespace

' Contract for one imported row that carries its own error entries; TErrorEnt must implement
' IImportErrorInfoEntity over the same itemEnum and be constructible with New.
Imports System.Collections.Generic

Namespace Intfs
    Public Interface IImportDataEntity(Of TErrorEnt As {IImportErrorInfoEntity(Of itemEnum), New}, itemEnum As Structure)


        Property ReadRowNo() As Integer
        Property IsSkipedRow() As Boolean
        Property IsErrorRow() As Boolean
        Property IsWarnRow() As Boolean
        Property IsNoticeRow() As Boolean
        Property IsModifiedRow() As Boolean
        Property ErrorInfoList() As List(Of TErrorEnt)

    End Interface
End Namespace

' One import error, tied to a read row number and detail sequence, with its scope, the offending
' field as an itemEnum value, severity and message text.
Namespace Intfs
    Public Interface IImportErrorInfoEntity(Of itemEnum As Structure)

        '読込行№
        Property ReadRowNo() As Integer

        '明細シーケンス
        Property MeisaiSeq() As Decimal

        'エラー種別
        Property ErrorType() As EnumType.ErrorTypeList

        'エラー項目
        Property ErrorField() As itemEnum

        'エラーレベル
        Property ErrorLevel() As EnumType.ErrLevelEnum

        'エラー内容
        Property ErrorNaiyo() As String


        Property IsModified() As Boolean

    End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
'''納品先マスタ追加更新履歴テーブルDBEntityI/F
''' </summary>
Public Interface ITNhsMstErrorDbEntity

    ''' <summary>納品先マスタ取込履歴SEQ</summary>
    Property NhsTorikomiRirekiSeq() As Decimal

    ''' <summary>納品先マスタ取込履歴SEQ(文字列型)</summary>
    Property NhsTorikomiRirekiSeqToString() As String

    ''' <summary>出荷拠点</summary>
    Property SyukaKyoten() As String

    ''' <summary>明細SEQ</summary>
    Property MeisaiSeq() As Decimal

    ''' <summary>明細SEQ(文字列型)</summary>
    Property MeisaiSeqToString() As String

    ''' <summary>エラー発生行</summary>
    Property ErrorHasseiGyo() As Decimal

    ''' <summary>エラー発生行(文字列型)</summary>
    Property ErrorHasseiGyoToString() As String

    ''' <summary>納品先コード</summary>
    Property NhsCode() As String

    ''' <summary>エラー種別[納品先]</summary>
    Property ErrorSbtNhstk() As String

    ''' <summary>エラー項目名</summary>
    Property ErrorItemName() As String

    ''' <summary>エラー内容 </summary>
    Property ErrorNaiyo() As String

End Interface
End Namespace

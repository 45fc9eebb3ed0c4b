Namespace Intfs.DatabaseEntity
''' <summary>
'''品名マスタ追加更新履歴テーブルDBEntityI/F
''' </summary>
Public Interface ITHinMstErrorDbEntity

    ''' <summary>品名マスタ取込履歴SEQ</summary>
    Property HinTorikomiRirekiSeq() As Decimal

    ''' <summary>品名マスタ取込履歴SEQ(文字列型)</summary>
    Property HinTorikomiRirekiSeqToString() As String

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

    ''' <summary>品振替</summary>
    Property HinCode() As String

    ''' <summary>エラー種別[品振替]</summary>
    Property ErrorSbtHintk() As String

    ''' <summary>エラー項目名</summary>
    Property ErrorItemName() As String

    ''' <summary>エラー内容 </summary>
    Property ErrorNaiyo() As String

End Interface
End Namespace

Namespace Intfs.DatabaseEntity
''' <summary>
'''仮訪・確訪追加更新履歴テーブルDBEntityI/F
''' </summary>
Public Interface ITKarihoKakuhoErrorDbEntity

    ''' <summary>仮訪・確訪取込履歴SEQ</summary>
    Property KkTorikomiRirekiSeq() As Decimal

    ''' <summary>仮訪・確訪取込履歴SEQ(文字列型)</summary>
    Property KkTorikomiRirekiSeqToString() As String

    ''' <summary>明細SEQ</summary>
    Property MeisaiSeq() As Decimal

    ''' <summary>明細SEQ(文字列型)</summary>
    Property MeisaiSeqToString() As String

    ''' <summary>エラー発生行</summary>
    Property ErrorHasseiGyo() As Decimal

    ''' <summary>エラー発生行(文字列型)</summary>
    Property ErrorHasseiGyoToString() As String

    ''' <summary>出荷指示番号</summary>
    Property SyukaSijiBango() As String

    ''' <summary>エラー種別[出荷指示]</summary>
    Property ErrorSbtSjtk() As String

    ''' <summary>エラー項目名</summary>
    Property ErrorItemName() As String

    ''' <summary>エラー内容 </summary>
    Property ErrorNaiyo() As String

    ''' <summary>自動マスタ更新対象フラグ</summary>
    Property AutoUpdateFlag() As String

    ''' <summary>郵便番号住所エラーフラグ</summary>
    Property ZipAddrErrorFlag() As String

    ''' <summary>エラー発生元コード</summary>
    Property ErrorHasseimoto() As String

    ''' <summary>更新対象郵便番号</summary>
    Property UpdateZip() As String

End Interface
End Namespace

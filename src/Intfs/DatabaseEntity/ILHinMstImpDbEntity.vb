Namespace Intfs.DatabaseEntity
''' <summary>
''' Lテーブルアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface ILHinMstImpDbEntity
    ''' <summary>
    ''' 品種取込み履歴№
    ''' </summary>
    ''' <value>属性 property value の説明</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種取込み履歴№を返す</returns>
    ''' <remarks></remarks>
    Property HinTorikomiRirekiSeq As Decimal
    ''' <summary>
    ''' 品種取込み履歴№
    ''' </summary>
    ''' <value>品種取込み履歴№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種取込み履歴№を返す</returns>
    Property HinTorikomiRirekiSeqToString As String
    ''' <summary>
    ''' 出荷拠点コード
    ''' </summary>
    ''' <value>出荷拠点コードを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>出荷拠点コードを返す</returns>
    ''' <remarks></remarks>
    Property SyukaKyoten As String
    ''' <summary>
    ''' 取込み年月日
    ''' </summary>
    ''' <value>取込み年月日を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み年月日を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiDate As String
    ''' <summary>
    ''' 取込み時刻
    ''' </summary>
    ''' <value>取込み時刻を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み時刻を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiTime As String
    ''' <summary>
    ''' 取込み回数
    ''' </summary>
    ''' <value>取込み回数を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み回数を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiKaisu As Decimal
    ''' <summary>
    ''' 取込み回数
    ''' </summary>
    ''' <value>取込み回数を設定するための値を文字列で指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み回数を文字列で返す</returns>
    ''' <remarks></remarks>
    Property TorikomiKaisuToString As String
    ''' <summary>
    ''' 取込み成功件数
    ''' </summary>
    ''' <value>取込み成功件数を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み成功件数を返す</returns>
    ''' <remarks></remarks>
    Property TrkmSeijoKensu As Decimal
    ''' <summary>
    ''' 取込み成功件数
    ''' </summary>
    ''' <value>取込み成功件数を設定するための値を文字列で指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み成功件数を文字列で返す</returns>
    ''' <remarks></remarks>
    Property TrkmSeijoKensuToString As String
    ''' <summary>
    ''' 取込み警告件数
    ''' </summary>
    ''' <value>取込み警告件数を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み警告件数を返す</returns>
    ''' <remarks></remarks>
    Property TrkmKekokuKensu As Decimal
    ''' <summary>
    ''' 取込み警告件数
    ''' </summary>
    ''' <value>取込み警告件数を設定するための値を文字列で指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み警告件数を文字列で返す</returns>
    ''' <remarks></remarks>
    Property TrkmKekokuKensuToString As String
    ''' <summary>
    ''' 取込み異常件数
    ''' </summary>
    ''' <value>取込み異常件数を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み異常件数を返す</returns>
    ''' <remarks></remarks>
    Property TrkmIjouKensu As Decimal
    ''' <summary>
    ''' 取込み異常件数
    ''' </summary>
    ''' <value>取込み異常件数を設定するための値を文字列で指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み異常件数を文字列で返す</returns>
    ''' <remarks></remarks>
    Property TrkmIjouKensuToString As String
    ''' <summary>
    ''' 取込み警告フラグ
    ''' </summary>
    ''' <value>取込み警告フラグを設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み警告フラグを返す</returns>
    ''' <remarks></remarks>
    Property TorikomiKeikokuFlag As String
    ''' <summary>
    ''' 品種CD(MIN値）
    ''' </summary>
    ''' <value>品種CD(MIN値）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種CD(MIN値）を返す</returns>
    ''' <remarks></remarks>
    Property HinMinCode As String

    ''' <summary>
    ''' 品種CD(MAX値）
    ''' </summary>
    ''' <value>品種CD(MAX値）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>品種CD(MAX値）を返す</returns>
    ''' <remarks></remarks>
    Property HinMaxCode As String

End Interface
End Namespace

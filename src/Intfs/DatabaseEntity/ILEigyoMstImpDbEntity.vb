Namespace Intfs.DatabaseEntity
''' <summary>
''' 営業所取込みテーブルアクセスインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface ILEigyoMstImpDbEntity
    ''' <summary>
    ''' 営業所取込み№
    ''' </summary>
    ''' <value>営業所取込み№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>営業所取込み№を返す</returns>
    ''' <remarks></remarks>
    Property EigyoshoImpSeq As Decimal
    ''' <summary>
    ''' 営業所取込み№
    ''' </summary>
    ''' <value>営業所取込み№を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>営業所取込み№を返す</returns>
    Property EigyoshoImpSeqToString As String


    ''' <summary>
    ''' 取込み日
    ''' </summary>
    ''' <value>取込み日を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み日を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiDate As String
    ''' <summary>
    ''' 取込み時間
    ''' </summary>
    ''' <value>取込み時間を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み時間を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiTime As String
    ''' <summary>
    ''' 取込み件数（営業所）
    ''' </summary>
    ''' <value>取込み件数（営業所）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み件数（営業所）を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiKensuEigyosho As Decimal
    ''' <summary>
    ''' 取込み件数（営業所）
    ''' </summary>
    ''' <value>取込み件数（営業所）を設定するための値を指定する</value>
    ''' <remarks></remarks>
    ''' <value></value>
    ''' <returns>取込み件数（営業所）を返す</returns>
    ''' <remarks></remarks>
    Property TorikomiKensuEigyoshoToString As String
End Interface
End Namespace

' Shared helpers that write error, warning and information messages to the log and optionally show
' them in a message box. They also format a progress text and build a full exception report that
' includes inner exceptions and, for data access exceptions, the SQL.
Imports Ysd.SCat.Core.Forms
Imports Ysd.SCat.Core.Exceptions
Imports System.Text
Imports System.Text.RegularExpressions
Imports Ysd.Scat.Logger

Namespace Utility
''' <summary>
''' エラーメッセージユーティリティクラス
''' </summary>
''' <remarks></remarks>
Public Class LogMessageUtility

#Region "エラーメッセージ"

    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <param name="msg">エラーメッセージ</param>
    ''' <param name="display">メッセージ表示有無(default:True)</param>
    ''' <remarks></remarks>
    Public Shared Sub ErrorMessage(ByVal msg As String, Optional ByVal display As Boolean = True)
        ' The message is always logged first; the box is shown only when display is True, which is
        ' the default.
        Call LogWriterUtility.LogError(msg)
        If display Then Call MessageBoxExBase.ShowError(msg)
    End Sub
#End Region

#Region "警告メッセージ"

    ''' <summary>
    ''' 警告メッセージ
    ''' </summary>
    ''' <param name="msg">警告メッセージ</param>
    ''' <param name="display">メッセージ表示有無(default:True)</param>
    ''' <remarks></remarks>
    Public Shared Sub WarnMessage(ByVal msg As String, Optional ByVal display As Boolean = True)
        Call LogWriterUtility.LogWarn(msg)
        If display Then Call MessageBoxExBase.ShowWarning(msg)
    End Sub
#End Region

#Region "お知らせメッセージ"

    ''' <summary>
    ''' お知らせメッセージ
    ''' </summary>
    ''' <param name="msg">お知らせメッセージ</param>
    ''' <param name="display">メッセージ表示有無(default:True)</param>
    ''' <remarks></remarks>
    Public Shared Sub InfoMessage(ByVal msg As String, Optional ByVal display As Boolean = True)
        Call LogWriterUtility.LogInfo(msg)
        If display Then Call MessageBoxExBase.ShowInformation(msg)
    End Sub
#End Region

#Region "処理中"

    ''' <summary>
    ''' 処理中
    ''' </summary>
    ''' <param name="now">現在連番</param>
    ''' <param name="max">件数</param>
    ''' <returns>メッセージ</returns>
    ''' <remarks></remarks>
    Public Shared Function Processing(ByVal now As Integer, ByVal max As Integer) As String
        ' Processing(3, 10) returns "3 / 10 処理中です".
        Return now.ToString() & " / " & max.ToString() & " 処理中です"
    End Function
#End Region

#Region "SystemExceptionを取得する"

    ''' <summary>
    ''' SystemExceptionを取得する
    ''' </summary>
    ''' <param name="ex">ex内のSystemExceptionを取得する。</param>
    ''' <returns>例外メッセージ文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBaseExceptionInfo(ByVal ex As Exception, Optional msg As String = "") As String
        ' msg comes first in the result.
        Dim bl As New StringBuilder(msg)

        ' msg is not followed by a line break, so the header starts on the same line unless msg
        ' ends with one.
        bl.AppendLine("[ システム定義のエラーメッセージ ]")
        bl.AppendLine(ex.Message)
        bl.AppendLine()
        bl.AppendLine("[ トレース情報 ]")

        Dim strAry() As String
        ' Each stack trace line is trimmed, so the leading indentation is dropped.
        strAry = Regex.Split(ex.StackTrace.ToString(), ControlChars.CrLf)
        Dim max As Int32 = strAry.Length - 1
        For i As Integer = 0 To max
            bl.AppendLine(strAry(i).Trim())
        Next

        bl.AppendLine()

        If TypeOf ex Is DataAccessBaseException Then
            Dim de As DataAccessBaseException = DirectCast(ex, DataAccessBaseException)
            ' Data access exceptions also contribute the SQL they carry.
            bl.AppendLine(de.ExportSqlString())
        End If

        If ex.InnerException IsNot Nothing Then
            bl.AppendLine("--------------------------------------------------------------------------------------")
            bl.AppendLine()
            bl.AppendLine()

            ' The inner exception's own report is appended after everything written so far.
            bl.Append(LogMessageUtility.GetBaseExceptionInfo(ex.InnerException))
        End If

        Return bl.ToString()
    End Function
#End Region
End Class
End Namespace

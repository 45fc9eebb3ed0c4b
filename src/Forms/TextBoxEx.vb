' Text box that, when byte-limited input is on and auto-format is None, cuts over-long text down
' to MaxLength bytes and warns the user. When focus leaves it, it copies its text into a linked
' text box, but only if that box is empty.
Option Compare Text
Imports System.ComponentModel
Imports Ysd.SCat.Core.Forms
Imports Ysd.SCat.Core.Constant
Imports Ysd.SCat.Core.Utility

Namespace Forms
Public Class TextBoxEx
    Inherits TextBoxExBase

#Region "バインド設定"
    Private _ControlFromToTarget As TextBoxEx
    Public Sub New()
        MyBase.New()

    End Sub


    Protected Overrides Sub OnTextChanged(e As EventArgs)
        ' Setting Text inside MaxLengthTextChanged raises TextChanged again; that nested pass
        ' finds the text within the limit and returns False, so the warning appears once per
        ' truncation.
        If Me.MaxLengthTextChanged() Then
            MessageBoxExBase.ShowWarning("入力情報が最大桁数を超えているため切り捨てられました。ご確認ください。")
        End If
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' SJis時の最大桁数を超えた入力が行われているか、切り詰めは実行される。
    ''' </summary>
    ''' <returns>true<実行された></returns>
    Private Function MaxLengthTextChanged() As Boolean
        Dim ret As Boolean = False

        ' SJis時のみチェックを行う
        If Me.IsMaxLengthSJis = False Then
            Return False
        End If
        ' 入力規制なしの場合のみチェック
        If Me.IsAutoFormat <> AutoFormatList.None Then
            Return False
        End If
        ' MaxLength is treated as a byte count here. Example: with MaxLength 10, a text measuring
        ' 12 bytes is cut to what ByteSubString returns for 10 bytes, and a caret at 11 is moved
        ' to 10.
        If SharedString.GetByteCount(Me.Text) > Me.MaxLength Then
            Dim selStart As Integer = Me.SelectionStart
            Me.Text = SharedString.ByteSubString(Me.Text, Me.MaxLength)
            If 0 <= selStart And selStart <= Me.MaxLength Then
                Me.SelectionStart = selStart
            Else
                Me.SelectionStart = Me.MaxLength
            End If
            ret = True
        End If

        Return ret
    End Function

    <Browsable(True), DefaultValue(CType(Nothing, Object)),
     Description("From入力時にToが空欄ならばFromの入力内容をセットします。"),
     Category("Extend - 初期化")>
    Public Property ControlFromToTarget As TextBoxEx
        Get
            Return _ControlFromToTarget
        End Get
        Set(value As TextBoxEx)
            _ControlFromToTarget = value
        End Set
    End Property


    Protected Overrides Sub OnLostFocus(e As EventArgs)

        ' from→to コントロール
        If ControlFromToTarget IsNot Nothing Then
            ' Copies only into an empty target, so a To value the user already typed is never
            ' overwritten.
            If ControlFromToTarget.Text = "" Then
                ControlFromToTarget.Text = Me.Text
            End If
        End If

        MyBase.OnLostFocus(e)
    End Sub

#End Region
End Class
End Namespace

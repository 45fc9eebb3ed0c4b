' Stand-in for the maker's framework library: the form, its controls and dialogs (Ysd.SCat.Core.Forms).
Imports System.ComponentModel
Imports Ysd.SCat.Core.Constant

Namespace Ysd.SCat.Core.Forms
    ''' <summary>Settings shared by the input controls: the item's name used in messages.</summary>
    Public Class ControlSettingInfo
        Public Property ViewItemName As String = ""
    End Class

    Public Class LinkControlSetteing
        Public Property LinkControl As Control
    End Class

    Public Class InputAreaPanelsSetting
        Public Property InputPanel As Control
    End Class

    ''' <summary>A form that collects input errors, marks their controls and shows them together.</summary>
    Public Class FormExBase
        Inherits Form

        Private ReadOnly _errors As New List(Of KeyValuePair(Of String, Control))

        Public ReadOnly Property MyErrProvider As New ErrorProvider
        Public ReadOnly Property InputAreaPanels As New List(Of InputAreaPanelsSetting)

        Public Sub MyErrorClear()
            _errors.Clear()
            MyErrProvider.Clear()
        End Sub

        Public Sub MyErrorAdd(message As String, control As Control)
            _errors.Add(New KeyValuePair(Of String, Control)(message, control))
            MyErrProvider.SetError(control, message)
        End Sub

        ''' <summary>Shows the collected messages in one error box and puts the focus on the first control.</summary>
        Public Sub MyErrorShow()
            If _errors.Count = 0 Then Return
            MessageBoxExBase.ShowError(String.Join(vbCrLf, _errors.Select(Function(x) x.Key)))
            _errors(0).Value.Focus()
        End Sub

        ''' <summary>Runs each visible, enabled control's own rules; False when any fails.</summary>
        Public Function MyErrorCheck(container As Control) As Boolean
            Dim result As Boolean = True
            For Each child As Control In container.Controls
                If Not child.Visible OrElse Not child.Enabled Then Continue For
                If TypeOf child Is TextBoxExBase AndAlso Not DirectCast(child, TextBoxExBase).ErrorCheck() Then result = False
                If TypeOf child Is ComboBoxExBase AndAlso Not DirectCast(child, ComboBoxExBase).ErrorCheck() Then result = False
                If Not MyErrorCheck(child) Then result = False
            Next
            Return result
        End Function

        ''' <summary>Marks the control with the message, or clears its mark when the message is empty.</summary>
        Friend Shared Function MarkError(control As Control, message As String) As Boolean
            Dim form = TryCast(control.FindForm(), FormExBase)
            If form IsNot Nothing Then
                If message = "" Then form.MyErrProvider.SetError(control, "") Else form.MyErrorAdd(message, control)
            End If
            Return message = ""
        End Function
    End Class

    Public Class TextBoxExBase
        Inherits TextBox

        Public ReadOnly Property ControlSetting As New ControlSettingInfo
        Public ReadOnly Property LinkControl As New List(Of LinkControlSetteing)
        Public Property IsMustInput As Boolean
        ''' <summary>MaxLength counts Shift-JIS bytes.</summary>
        Public Property IsMaxLengthSJis As Boolean = True
        Public Property IsAutoFormat As AutoFormatList = AutoFormatList.None

        ''' <summary>The box's own rules: a required box must not be empty.</summary>
        Public Function ErrorCheck() As Boolean
            Dim message As String = ""
            If IsMustInput AndAlso Text = "" Then
                message = ControlSetting.ViewItemName & "は入力必須です。"
            End If
            Return FormExBase.MarkError(Me, message)
        End Function
    End Class

    Public Class ComboBoxExBase
        Inherits ComboBox

        Public Enum MustInputTypeList
            None = 0
            ''' <summary>One item must be chosen.</summary>
            only1 = 1
        End Enum

        Public ReadOnly Property ControlSetting As New ControlSettingInfo
        Public Property MustInputType As MustInputTypeList

        Public Function ErrorCheck() As Boolean
            Dim message As String = ""
            If MustInputType = MustInputTypeList.only1 AndAlso SelectedIndex < 0 Then
                message = ControlSetting.ViewItemName & "を選択してください。"
            End If
            Return FormExBase.MarkError(Me, message)
        End Function
    End Class

    ''' <summary>
    ''' A label drawn in one of four patterns: A the plain look, B a must-input title, C a names
    ''' label, D a disabled label; a pattern colour left empty takes A's.
    ''' </summary>
    Public Class LabelExBase
        Inherits Label

        Public Enum LabelFillModeList
            None = 0
            Whole = 1
        End Enum

        Public Enum LabelStyleList
            None = 0
            Simple3DStyle = 1
        End Enum

        Public Property LabelFillMode As LabelFillModeList
        Public Property LabelStyle As LabelStyleList
        Public Property PatternBackColorA As Color
        Public Property PatternBackColorB As Color
        Public Property PatternBackColorC As Color
        Public Property PatternBackColorD As Color
        Public Property PatternBorderColorA As Color
        Public Property PatternBorderColorB As Color
        Public Property PatternBorderColorC As Color
        Public Property PatternBorderColorD As Color
        ''' <summary>Border width in pattern A; B is the width in the other patterns.</summary>
        Public Property PatternBorderSizeA As Single = 1
        Public Property PatternBorderSizeB As Single = 1
        ''' <summary>A title label is always filled.</summary>
        Public Property IsDefaultTitleLabel As Boolean = True
        Public Property IsNamesLabel As Boolean
        Public Property IsMustTitleLabel As Boolean

        Private Function Pick(a As Color, b As Color, c As Color, d As Color) As Color
            Dim chosen As Color = If(Not Enabled, d, If(IsMustTitleLabel, b, If(IsNamesLabel, c, a)))
            Return If(chosen.IsEmpty, a, chosen)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If (LabelFillMode = LabelFillModeList.Whole OrElse IsDefaultTitleLabel) AndAlso Not PatternBackColorA.IsEmpty Then
                Using brush As New SolidBrush(Pick(PatternBackColorA, PatternBackColorB, PatternBackColorC, PatternBackColorD))
                    e.Graphics.FillRectangle(brush, ClientRectangle)
                End Using
            End If
            If LabelStyle = LabelStyleList.Simple3DStyle AndAlso Not PatternBorderColorA.IsEmpty Then
                Dim width As Single = If(Enabled AndAlso Not IsMustTitleLabel AndAlso Not IsNamesLabel, PatternBorderSizeA, PatternBorderSizeB)
                Using pen As New Pen(Pick(PatternBorderColorA, PatternBorderColorB, PatternBorderColorC, PatternBorderColorD), width)
                    e.Graphics.DrawRectangle(pen, width / 2, width / 2, Width - width, Height - width)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub
    End Class

    Public Class PanelExBase
        Inherits Panel
    End Class

    Public Class CheckBoxExBase
        Inherits CheckBox
    End Class

    Public Class RadioButtonExBase
        Inherits RadioButton
    End Class

    ''' <summary>A button that can show a modeless wait window with a progress bar while its work runs.</summary>
    Public Class ButtonExBase
        Inherits Button

        Public Enum ShowWaitWindowList
            不可 = 0
            可 = 1
        End Enum

        Private _waitWindow As Form
        Private _progressBar As ProgressBar

        Public Property ShowWaitWindow As ShowWaitWindowList = ShowWaitWindowList.不可

        Public Sub WaitWindowLoad()
            If ShowWaitWindow <> ShowWaitWindowList.可 Then Return
            _progressBar = New ProgressBar With {.Dock = DockStyle.Bottom, .Step = 1}
            _waitWindow = New Form With {.Text = "処理中", .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False,
                .ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(320, 80)}
            _waitWindow.Controls.Add(New Label With {.Text = "しばらくお待ちください。", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
            _waitWindow.Controls.Add(_progressBar)
            _waitWindow.Show(FindForm())
            _waitWindow.Refresh()
        End Sub

        ''' <summary>Sets the number of steps.</summary>
        Public Sub WaitWindowSetPgBarMaximum(maximum As Integer)
            If _progressBar Is Nothing Then Return
            _progressBar.Maximum = maximum
            _progressBar.Value = 0
        End Sub

        ''' <summary>Moves the bar one step on.</summary>
        Public Sub WaitWindowSetPgBarMaximum()
            If _progressBar Is Nothing Then Return
            _progressBar.PerformStep()
            _waitWindow.Refresh()
        End Sub

        Public Sub WaitWindowClose()
            If _waitWindow Is Nothing Then Return
            _waitWindow.Close()
            _waitWindow.Dispose()
            _waitWindow = Nothing
            _progressBar = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' A folder dialog that opens at the folder chosen last: the chosen path goes into the linked
    ''' control and is remembered in FolderPathSaveDir, in a file named from FolderPathSaveFilePf and
    ''' FolderPathAccessKey.
    ''' </summary>
    Public Class FolderBrowserDialogExBase
        Inherits Component

        ''' <summary>AbsolutePath: FolderPathSaveDir is used as it stands.</summary>
        Public Enum FolderPathSaveDirModeList
            AbsolutePath = 0
        End Enum

        Public Property FolderPathAccessKey As String = ""
        Public Property FolderPathLinkControl As Control
        Public Property FolderPathSaveDir As String = ""
        Public Property FolderPathSaveDirMode As FolderPathSaveDirModeList
        Public Property FolderPathSaveFilePf As String = ""

        Public Function ShowDialog(showNewFolderButton As Boolean, owner As IWin32Window) As DialogResult
            Dim saveFile As String = Path.Combine(FolderPathSaveDir, FolderPathSaveFilePf & "_" & FolderPathAccessKey & ".txt")
            Using dialog As New FolderBrowserDialog With {.ShowNewFolderButton = showNewFolderButton}
                If File.Exists(saveFile) Then dialog.SelectedPath = File.ReadAllText(saveFile).Trim()
                Dim result As DialogResult = dialog.ShowDialog(owner)
                If result = DialogResult.OK Then
                    If FolderPathLinkControl IsNot Nothing Then FolderPathLinkControl.Text = dialog.SelectedPath
                    Directory.CreateDirectory(FolderPathSaveDir)
                    File.WriteAllText(saveFile, dialog.SelectedPath)
                End If
                Return result
            End Using
        End Function
    End Class

    Public Class SaveFileDialogExBase
        Inherits Component

        ''' <summary>The folder that remembers the chosen file path.</summary>
        Public Overridable Property FilePathSaveDir As String
    End Class

    Public Class MessageBoxExBase
        Public Shared Sub ShowError(message As String)
            MessageBox.Show(message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Public Shared Sub ShowWarning(message As String)
            MessageBox.Show(message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub

        Public Shared Sub ShowInformation(message As String)
            MessageBox.Show(message, "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        ''' <summary>A Yes/No question; defaultNo puts the focus on No.</summary>
        Public Shared Function ShowQues(message As String, defaultNo As Boolean) As DialogResult
            Return MessageBox.Show(message, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                   If(defaultNo, MessageBoxDefaultButton.Button2, MessageBoxDefaultButton.Button1))
        End Function
    End Class
End Namespace

' Save dialog whose file-path save folder defaults to the shared user-setting folder constant, and
' which re-declares that property only to show it in the designer with its own category and
' description.
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports Ysd.SCat.Core.Forms


Namespace Forms
''' <summary>
''' 保存ダイアログ
''' </summary>
''' <remarks></remarks>
Public Class SaveFileDialogEx
    Inherits SaveFileDialogExBase

    Public Sub New()
        MyBase.New()
        ' Matches the DefaultValue attribute below, so the designer treats this folder as
        ' unchanged and does not serialize it.
        Me.FilePathSaveDir = MyApplication.SharedInformation.USER_SETTING_DIR
    End Sub

    <Browsable(True), DefaultValue(MyApplication.SharedInformation.USER_SETTING_DIR),
     Description("ファイルパスの保存先フォルダのパス(ファイル名含まず)を設定します。相対パスでの設定も可能です。Ex.[ .\Sample ]と指定するとカレント直下のSampleフォルダが保存先となります。"),
     Category("Extend - 保存設定")>
    Public Overrides Property FilePathSaveDir As String
        Get
            Return MyBase.FilePathSaveDir
        End Get
        Set(value As String)
            MyBase.FilePathSaveDir = value
        End Set
    End Property

End Class
End Namespace

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SSS
    Inherits exec_kanri_bat_2017.Forms.FormEx

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim LinkControlSetteing1 As Ysd.SCat.Core.Forms.LinkControlSetteing = New Ysd.SCat.Core.Forms.LinkControlSetteing()
        Dim LinkControlSetteing2 As Ysd.SCat.Core.Forms.LinkControlSetteing = New Ysd.SCat.Core.Forms.LinkControlSetteing()
        Dim LinkControlSetteing3 As Ysd.SCat.Core.Forms.LinkControlSetteing = New Ysd.SCat.Core.Forms.LinkControlSetteing()
        Dim LinkControlSetteing4 As Ysd.SCat.Core.Forms.LinkControlSetteing = New Ysd.SCat.Core.Forms.LinkControlSetteing()
        Dim LinkControlSetteing5 As Ysd.SCat.Core.Forms.LinkControlSetteing = New Ysd.SCat.Core.Forms.LinkControlSetteing()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SSS))
        Dim InputAreaPanelsSetting1 As Ysd.SCat.Core.Forms.InputAreaPanelsSetting = New Ysd.SCat.Core.Forms.InputAreaPanelsSetting()
        Me.lblDbName = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.lblDbPort = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.lblDbHost = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.lblDbPassword = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.lblDbUser = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.pnlExec1 = New exec_kanri_bat_2017.Forms.PanelEx()
        Me.btnOutPutFolder = New exec_kanri_bat_2017.Forms.ButtonEx()
        Me.cmbPattern = New exec_kanri_bat_2017.Forms.ComboBoxEx()
        Me.pnlOption = New exec_kanri_bat_2017.Forms.PanelEx()
        Me.txtDbName = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.txtDbPort = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.txtDbHost = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.txtDbPassword = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.txtDbUser = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.txtInstallPath = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.lblInstallPath = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.lblOption = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.txtOutPutFolder = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.lblOutPutFolder = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.txtCompanyName = New exec_kanri_bat_2017.Forms.TextBoxEx()
        Me.lblCompanyName = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.btnExec1 = New exec_kanri_bat_2017.Forms.ButtonEx()
        Me.lblInfo = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.fbdPattern = New exec_kanri_bat_2017.Forms.FolderBrowserDialogEx()
        Me.lblXmlInfo = New exec_kanri_bat_2017.Forms.LabelEx()
        Me.chkSkipPostgres = New exec_kanri_bat_2017.Forms.CheckBoxEx()
        Me.pnlExec1.SuspendLayout()
        Me.pnlOption.SuspendLayout()
        CType(Me.MyErrProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDbName
        '
        Me.lblDbName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDbName.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblDbName.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblDbName.Location = New System.Drawing.Point(12, 145)
        Me.lblDbName.Name = "lblDbName"
        Me.lblDbName.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDbName.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblDbName.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblDbName.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblDbName.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblDbName.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblDbName.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblDbName.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblDbName.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblDbName.PatternBorderSizeA = 2.0!
        Me.lblDbName.PatternBorderSizeB = 2.0!
        Me.lblDbName.Size = New System.Drawing.Size(127, 23)
        Me.lblDbName.TabIndex = 8
        Me.lblDbName.Text = "DB名"
        Me.lblDbName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDbPort
        '
        Me.lblDbPort.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDbPort.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblDbPort.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblDbPort.Location = New System.Drawing.Point(12, 204)
        Me.lblDbPort.Name = "lblDbPort"
        Me.lblDbPort.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDbPort.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblDbPort.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblDbPort.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblDbPort.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblDbPort.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblDbPort.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblDbPort.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblDbPort.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblDbPort.PatternBorderSizeA = 2.0!
        Me.lblDbPort.PatternBorderSizeB = 2.0!
        Me.lblDbPort.Size = New System.Drawing.Size(127, 23)
        Me.lblDbPort.TabIndex = 12
        Me.lblDbPort.Text = "DBポート"
        Me.lblDbPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDbHost
        '
        Me.lblDbHost.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDbHost.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblDbHost.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblDbHost.Location = New System.Drawing.Point(12, 175)
        Me.lblDbHost.Name = "lblDbHost"
        Me.lblDbHost.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDbHost.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblDbHost.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblDbHost.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblDbHost.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblDbHost.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblDbHost.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblDbHost.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblDbHost.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblDbHost.PatternBorderSizeA = 2.0!
        Me.lblDbHost.PatternBorderSizeB = 2.0!
        Me.lblDbHost.Size = New System.Drawing.Size(127, 23)
        Me.lblDbHost.TabIndex = 10
        Me.lblDbHost.Text = "DBホスト"
        Me.lblDbHost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDbPassword
        '
        Me.lblDbPassword.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDbPassword.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblDbPassword.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblDbPassword.Location = New System.Drawing.Point(12, 116)
        Me.lblDbPassword.Name = "lblDbPassword"
        Me.lblDbPassword.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDbPassword.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblDbPassword.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblDbPassword.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblDbPassword.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblDbPassword.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblDbPassword.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblDbPassword.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblDbPassword.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblDbPassword.PatternBorderSizeA = 2.0!
        Me.lblDbPassword.PatternBorderSizeB = 2.0!
        Me.lblDbPassword.Size = New System.Drawing.Size(127, 23)
        Me.lblDbPassword.TabIndex = 6
        Me.lblDbPassword.Text = "DBパスワード"
        Me.lblDbPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDbUser
        '
        Me.lblDbUser.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblDbUser.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblDbUser.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblDbUser.Location = New System.Drawing.Point(12, 87)
        Me.lblDbUser.Name = "lblDbUser"
        Me.lblDbUser.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblDbUser.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblDbUser.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblDbUser.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblDbUser.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblDbUser.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblDbUser.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblDbUser.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblDbUser.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblDbUser.PatternBorderSizeA = 2.0!
        Me.lblDbUser.PatternBorderSizeB = 2.0!
        Me.lblDbUser.Size = New System.Drawing.Size(127, 23)
        Me.lblDbUser.TabIndex = 4
        Me.lblDbUser.Text = "DBユーザ"
        Me.lblDbUser.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExec1
        '
        Me.pnlExec1.AutoSize = True
        Me.pnlExec1.Controls.Add(Me.btnOutPutFolder)
        Me.pnlExec1.Controls.Add(Me.cmbPattern)
        Me.pnlExec1.Controls.Add(Me.pnlOption)
        Me.pnlExec1.Controls.Add(Me.txtOutPutFolder)
        Me.pnlExec1.Controls.Add(Me.lblOutPutFolder)
        Me.pnlExec1.Controls.Add(Me.txtCompanyName)
        Me.pnlExec1.Controls.Add(Me.lblCompanyName)
        Me.pnlExec1.Controls.Add(Me.btnExec1)
        Me.pnlExec1.Location = New System.Drawing.Point(11, 12)
        Me.pnlExec1.Name = "pnlExec1"
        Me.pnlExec1.Size = New System.Drawing.Size(459, 395)
        Me.pnlExec1.TabIndex = 0
        '
        'btnOutPutFolder
        '
        Me.btnOutPutFolder.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.btnOutPutFolder.Location = New System.Drawing.Point(418, 41)
        Me.btnOutPutFolder.Name = "btnOutPutFolder"
        Me.btnOutPutFolder.Size = New System.Drawing.Size(35, 23)
        Me.btnOutPutFolder.TabIndex = 4
        Me.btnOutPutFolder.Text = "..."
        Me.btnOutPutFolder.UseVisualStyleBackColor = True
        '
        'cmbPattern
        '
        Me.cmbPattern.ControlSetting.ViewItemName = "パターン"
        Me.cmbPattern.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.cmbPattern.FormattingEnabled = True
        Me.cmbPattern.Location = New System.Drawing.Point(421, 12)
        Me.cmbPattern.MustInputType = Ysd.SCat.Core.Forms.ComboBoxExBase.MustInputTypeList.only1
        Me.cmbPattern.Name = "cmbPattern"
        Me.cmbPattern.Size = New System.Drawing.Size(27, 24)
        Me.cmbPattern.TabIndex = 5
        Me.cmbPattern.Visible = False
        '
        'pnlOption
        '
        Me.pnlOption.Controls.Add(Me.lblDbName)
        Me.pnlOption.Controls.Add(Me.txtDbName)
        Me.pnlOption.Controls.Add(Me.txtDbPort)
        Me.pnlOption.Controls.Add(Me.lblDbPort)
        Me.pnlOption.Controls.Add(Me.txtDbHost)
        Me.pnlOption.Controls.Add(Me.lblDbHost)
        Me.pnlOption.Controls.Add(Me.txtDbPassword)
        Me.pnlOption.Controls.Add(Me.lblDbPassword)
        Me.pnlOption.Controls.Add(Me.txtDbUser)
        Me.pnlOption.Controls.Add(Me.lblDbUser)
        Me.pnlOption.Controls.Add(Me.chkSkipPostgres)
        Me.pnlOption.Controls.Add(Me.txtInstallPath)
        Me.pnlOption.Controls.Add(Me.lblInstallPath)
        Me.pnlOption.Controls.Add(Me.lblOption)
        Me.pnlOption.Location = New System.Drawing.Point(3, 151)
        Me.pnlOption.Name = "pnlOption"
        Me.pnlOption.Size = New System.Drawing.Size(453, 238)
        Me.pnlOption.TabIndex = 7
        Me.pnlOption.TabStop = True
        Me.pnlOption.Visible = False
        '
        'txtDbName
        '
        Me.txtDbName.ControlFromToTarget = Nothing
        Me.txtDbName.ControlSetting.ViewItemName = "DB名"
        Me.txtDbName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        LinkControlSetteing1.LinkControl = Me.lblDbName
        Me.txtDbName.LinkControl.Add(LinkControlSetteing1)
        Me.txtDbName.Location = New System.Drawing.Point(145, 145)
        Me.txtDbName.Name = "txtDbName"
        Me.txtDbName.Size = New System.Drawing.Size(267, 23)
        Me.txtDbName.TabIndex = 9
        Me.txtDbName.Text = "OK"
        '
        'txtDbPort
        '
        Me.txtDbPort.ControlFromToTarget = Nothing
        Me.txtDbPort.ControlSetting.ViewItemName = "DBポート"
        Me.txtDbPort.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        LinkControlSetteing2.LinkControl = Me.lblDbPort
        Me.txtDbPort.LinkControl.Add(LinkControlSetteing2)
        Me.txtDbPort.Location = New System.Drawing.Point(145, 204)
        Me.txtDbPort.Name = "txtDbPort"
        Me.txtDbPort.Size = New System.Drawing.Size(267, 23)
        Me.txtDbPort.TabIndex = 13
        Me.txtDbPort.Text = "OK"
        '
        'txtDbHost
        '
        Me.txtDbHost.ControlFromToTarget = Nothing
        Me.txtDbHost.ControlSetting.ViewItemName = "DBホスト"
        Me.txtDbHost.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        LinkControlSetteing3.LinkControl = Me.lblDbHost
        Me.txtDbHost.LinkControl.Add(LinkControlSetteing3)
        Me.txtDbHost.Location = New System.Drawing.Point(145, 175)
        Me.txtDbHost.Name = "txtDbHost"
        Me.txtDbHost.Size = New System.Drawing.Size(267, 23)
        Me.txtDbHost.TabIndex = 11
        Me.txtDbHost.Text = "OK"
        '
        'txtDbPassword
        '
        Me.txtDbPassword.ControlFromToTarget = Nothing
        Me.txtDbPassword.ControlSetting.ViewItemName = "DBパスワード"
        Me.txtDbPassword.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        LinkControlSetteing4.LinkControl = Me.lblDbPassword
        Me.txtDbPassword.LinkControl.Add(LinkControlSetteing4)
        Me.txtDbPassword.Location = New System.Drawing.Point(145, 116)
        Me.txtDbPassword.Name = "txtDbPassword"
        Me.txtDbPassword.Size = New System.Drawing.Size(267, 23)
        Me.txtDbPassword.TabIndex = 7
        Me.txtDbPassword.Text = "OK"
        '
        'txtDbUser
        '
        Me.txtDbUser.ControlFromToTarget = Nothing
        Me.txtDbUser.ControlSetting.ViewItemName = "DBユーザ"
        Me.txtDbUser.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        LinkControlSetteing5.LinkControl = Me.lblDbUser
        Me.txtDbUser.LinkControl.Add(LinkControlSetteing5)
        Me.txtDbUser.Location = New System.Drawing.Point(145, 87)
        Me.txtDbUser.Name = "txtDbUser"
        Me.txtDbUser.Size = New System.Drawing.Size(267, 23)
        Me.txtDbUser.TabIndex = 5
        Me.txtDbUser.Text = "OK"
        '
        'txtInstallPath
        '
        Me.txtInstallPath.ControlFromToTarget = Nothing
        Me.txtInstallPath.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.txtInstallPath.Location = New System.Drawing.Point(145, 36)
        Me.txtInstallPath.Name = "txtInstallPath"
        Me.txtInstallPath.Size = New System.Drawing.Size(267, 23)
        Me.txtInstallPath.TabIndex = 2
        Me.txtInstallPath.Text = "OK"
        '
        'lblInstallPath
        '
        Me.lblInstallPath.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblInstallPath.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblInstallPath.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblInstallPath.Location = New System.Drawing.Point(12, 36)
        Me.lblInstallPath.Name = "lblInstallPath"
        Me.lblInstallPath.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblInstallPath.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblInstallPath.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblInstallPath.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblInstallPath.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblInstallPath.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblInstallPath.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblInstallPath.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblInstallPath.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblInstallPath.PatternBorderSizeA = 2.0!
        Me.lblInstallPath.PatternBorderSizeB = 2.0!
        Me.lblInstallPath.Size = New System.Drawing.Size(127, 23)
        Me.lblInstallPath.TabIndex = 1
        Me.lblInstallPath.Text = "インストール先"
        Me.lblInstallPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOption
        '
        Me.lblOption.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblOption.IsDefaultTitleLabel = False
        Me.lblOption.IsNamesLabel = True
        Me.lblOption.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblOption.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblOption.Location = New System.Drawing.Point(12, 10)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblOption.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblOption.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblOption.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblOption.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblOption.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblOption.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblOption.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblOption.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblOption.PatternBorderSizeA = 2.0!
        Me.lblOption.PatternBorderSizeB = 2.0!
        Me.lblOption.Size = New System.Drawing.Size(426, 23)
        Me.lblOption.TabIndex = 0
        Me.lblOption.Text = "実行オプション"
        Me.lblOption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOutPutFolder
        '
        Me.txtOutPutFolder.ControlFromToTarget = Nothing
        Me.txtOutPutFolder.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.txtOutPutFolder.Location = New System.Drawing.Point(148, 41)
        Me.txtOutPutFolder.Name = "txtOutPutFolder"
        Me.txtOutPutFolder.ReadOnly = True
        Me.txtOutPutFolder.Size = New System.Drawing.Size(267, 23)
        Me.txtOutPutFolder.TabIndex = 3
        Me.txtOutPutFolder.Text = "C:\Pattern"
        '
        'lblOutPutFolder
        '
        Me.lblOutPutFolder.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblOutPutFolder.IsDefaultTitleLabel = False
        Me.lblOutPutFolder.IsMustTitleLabel = True
        Me.lblOutPutFolder.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblOutPutFolder.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblOutPutFolder.Location = New System.Drawing.Point(15, 41)
        Me.lblOutPutFolder.Name = "lblOutPutFolder"
        Me.lblOutPutFolder.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblOutPutFolder.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblOutPutFolder.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblOutPutFolder.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblOutPutFolder.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblOutPutFolder.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblOutPutFolder.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblOutPutFolder.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblOutPutFolder.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblOutPutFolder.PatternBorderSizeA = 2.0!
        Me.lblOutPutFolder.PatternBorderSizeB = 2.0!
        Me.lblOutPutFolder.Size = New System.Drawing.Size(127, 23)
        Me.lblOutPutFolder.TabIndex = 2
        Me.lblOutPutFolder.Text = "出力先"
        Me.lblOutPutFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCompanyName
        '
        Me.txtCompanyName.ControlFromToTarget = Nothing
        Me.txtCompanyName.ControlSetting.ViewItemName = "ご契約法人名"
        Me.txtCompanyName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.txtCompanyName.IsMustInput = True
        Me.txtCompanyName.Location = New System.Drawing.Point(148, 12)
        Me.txtCompanyName.MaxLength = 1024
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(267, 23)
        Me.txtCompanyName.TabIndex = 1
        Me.txtCompanyName.Text = "企業名"
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCompanyName.IsDefaultTitleLabel = False
        Me.lblCompanyName.IsMustTitleLabel = True
        Me.lblCompanyName.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblCompanyName.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblCompanyName.Location = New System.Drawing.Point(15, 12)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblCompanyName.PatternBackColorA = System.Drawing.Color.LightCyan
        Me.lblCompanyName.PatternBackColorB = System.Drawing.Color.LightCyan
        Me.lblCompanyName.PatternBackColorC = System.Drawing.Color.LightCyan
        Me.lblCompanyName.PatternBackColorD = System.Drawing.Color.LightCyan
        Me.lblCompanyName.PatternBorderColorA = System.Drawing.Color.DarkCyan
        Me.lblCompanyName.PatternBorderColorB = System.Drawing.Color.DarkCyan
        Me.lblCompanyName.PatternBorderColorC = System.Drawing.Color.DarkCyan
        Me.lblCompanyName.PatternBorderColorD = System.Drawing.Color.DarkCyan
        Me.lblCompanyName.PatternBorderSizeA = 2.0!
        Me.lblCompanyName.PatternBorderSizeB = 2.0!
        Me.lblCompanyName.Size = New System.Drawing.Size(127, 23)
        Me.lblCompanyName.TabIndex = 0
        Me.lblCompanyName.Text = "ご契約法人名"
        Me.lblCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExec1
        '
        Me.btnExec1.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExec1.Location = New System.Drawing.Point(18, 73)
        Me.btnExec1.Name = "btnExec1"
        Me.btnExec1.ShowWaitWindow = Ysd.SCat.Core.Forms.ButtonExBase.ShowWaitWindowList.可
        Me.btnExec1.Size = New System.Drawing.Size(423, 74)
        Me.btnExec1.TabIndex = 6
        Me.btnExec1.Text = "実行"
        Me.btnExec1.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo.IsDefaultTitleLabel = False
        Me.lblInfo.IsNamesLabel = True
        Me.lblInfo.Location = New System.Drawing.Point(476, 12)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(492, 117)
        Me.lblInfo.TabIndex = 1
        Me.lblInfo.Text = "(コード内で設定)"
        '
        'fbdPattern
        '
        Me.fbdPattern.FolderPathAccessKey = "SSS"
        Me.fbdPattern.FolderPathLinkControl = Me.txtOutPutFolder
        Me.fbdPattern.FolderPathSaveDir = "PatternFolder"
        Me.fbdPattern.FolderPathSaveDirMode = Ysd.SCat.Core.Forms.FolderBrowserDialogExBase.FolderPathSaveDirModeList.AbsolutePath
        Me.fbdPattern.FolderPathSaveFilePf = "PatternPath"
        '
        'lblXmlInfo
        '
        Me.lblXmlInfo.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblXmlInfo.IsDefaultTitleLabel = False
        Me.lblXmlInfo.LabelFillMode = Ysd.SCat.Core.Forms.LabelExBase.LabelFillModeList.Whole
        Me.lblXmlInfo.LabelStyle = Ysd.SCat.Core.Forms.LabelExBase.LabelStyleList.Simple3DStyle
        Me.lblXmlInfo.Location = New System.Drawing.Point(476, 136)
        Me.lblXmlInfo.Name = "lblXmlInfo"
        Me.lblXmlInfo.PatternBackColorA = System.Drawing.Color.Aquamarine
        Me.lblXmlInfo.PatternBorderColorA = System.Drawing.Color.DarkSlateGray
        Me.lblXmlInfo.PatternBorderColorB = System.Drawing.Color.DarkSlateGray
        Me.lblXmlInfo.PatternBorderColorC = System.Drawing.Color.DarkSlateGray
        Me.lblXmlInfo.PatternBorderColorD = System.Drawing.Color.DarkSlateGray
        Me.lblXmlInfo.PatternBorderSizeA = 2.0!
        Me.lblXmlInfo.PatternBorderSizeB = 2.0!
        Me.lblXmlInfo.Size = New System.Drawing.Size(492, 271)
        Me.lblXmlInfo.TabIndex = 2
        Me.lblXmlInfo.Text = resources.GetString("lblXmlInfo.Text")
        '
        'chkSkipPostgres
        '
        Me.chkSkipPostgres.AutoSize = True
        Me.chkSkipPostgres.Location = New System.Drawing.Point(264, 65)
        Me.chkSkipPostgres.Name = "chkSkipPostgres"
        Me.chkSkipPostgres.Size = New System.Drawing.Size(168, 16)
        Me.chkSkipPostgres.TabIndex = 3
        Me.chkSkipPostgres.Text = "PostgreSQL接続をスキップ"
        Me.chkSkipPostgres.UseVisualStyleBackColor = True
        Me.chkSkipPostgres.Visible = False
        '
        'SSS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 420)
        Me.Controls.Add(Me.lblXmlInfo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.pnlExec1)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        InputAreaPanelsSetting1.InputPanel = Me.pnlExec1
        Me.InputAreaPanels.Add(InputAreaPanelsSetting1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SSS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "(コード内で設定)"
        Me.pnlExec1.ResumeLayout(False)
        Me.pnlExec1.PerformLayout()
        Me.pnlOption.ResumeLayout(False)
        Me.pnlOption.PerformLayout()
        CType(Me.MyErrProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExec1 As exec_kanri_bat_2017.Forms.ButtonEx
    Friend WithEvents pnlExec1 As exec_kanri_bat_2017.Forms.PanelEx
    Friend WithEvents txtCompanyName As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblCompanyName As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents pnlOption As exec_kanri_bat_2017.Forms.PanelEx
    Friend WithEvents txtInstallPath As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblInstallPath As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents lblOption As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtDbUser As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblDbUser As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtDbPassword As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblDbPassword As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtDbPort As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblDbPort As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtDbHost As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblDbHost As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents lblDbName As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtDbName As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents lblInfo As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents lblOutPutFolder As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents txtOutPutFolder As exec_kanri_bat_2017.Forms.TextBoxEx
    Friend WithEvents cmbPattern As exec_kanri_bat_2017.Forms.ComboBoxEx
    Friend WithEvents btnOutPutFolder As exec_kanri_bat_2017.Forms.ButtonEx
    Friend WithEvents fbdPattern As exec_kanri_bat_2017.Forms.FolderBrowserDialogEx
    Friend WithEvents lblXmlInfo As exec_kanri_bat_2017.Forms.LabelEx
    Friend WithEvents chkSkipPostgres As exec_kanri_bat_2017.Forms.CheckBoxEx
End Class

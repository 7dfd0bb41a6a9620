<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows Form デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.MainFormMenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveSettingsAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BMADAPTERToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PropertyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.GetSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PutSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.SystemModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.DateandTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenuPanel = New System.Windows.Forms.Panel
        Me.SMenuPanel = New System.Windows.Forms.Panel
        Me.SLinkagePanel = New System.Windows.Forms.Panel
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SLinkageCommonButton = New SetBACnet.FlatButton
        Me.SLinkageProgramButton = New SetBACnet.FlatButton
        Me.SLinkageAreaButton = New SetBACnet.FlatButton
        Me.SPowerFailurePanel = New System.Windows.Forms.Panel
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SPowerFailureCommonButton = New SetBACnet.FlatButton
        Me.SPowerFailureProgramButton = New SetBACnet.FlatButton
        Me.SPowerFailureAreaButton = New SetBACnet.FlatButton
        Me.SFireAlarmPanel = New System.Windows.Forms.Panel
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SFireAlarmCommonButton = New SetBACnet.FlatButton
        Me.SFireAlarmProgramButton = New SetBACnet.FlatButton
        Me.SFireAlarmAreaButton = New SetBACnet.FlatButton
        Me.SSettingPanel = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.SLinkageSourceButton = New SetBACnet.FlatButton
        Me.SLinkageBlockButton = New SetBACnet.FlatButton
        Me.MMenuPanel = New System.Windows.Forms.Panel
        Me.MOtherPanel = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.MFireAlarmButton = New SetBACnet.FlatButton
        Me.MSettingButton = New SetBACnet.FlatButton
        Me.MPowerFailureButton = New SetBACnet.FlatButton
        Me.MLinkageButton = New SetBACnet.FlatButton
        Me.MBACnetPanel = New System.Windows.Forms.Panel
        Me.MForcedOffButton = New SetBACnet.FlatButton
        Me.MScheduleSettingButton = New SetBACnet.FlatButton
        Me.MOtherButton = New SetBACnet.FlatButton
        Me.SmallLinePictureBox3 = New System.Windows.Forms.PictureBox
        Me.MDeviceButton = New SetBACnet.FlatButton
        Me.MBACnetButton = New SetBACnet.FlatButton
        Me.MCOVButton = New SetBACnet.FlatButton
        Me.MEventButton = New SetBACnet.FlatButton
        Me.MObjectSettingButton = New SetBACnet.FlatButton
        Me.MSystemPanel = New System.Windows.Forms.Panel
        Me.MExpContButton = New SetBACnet.FlatButton
        Me.SmallLinePictureBox2 = New System.Windows.Forms.PictureBox
        Me.MMNETButton = New SetBACnet.FlatButton
        Me.MBasicSystemButton = New SetBACnet.FlatButton
        Me.MGroupPanel = New System.Windows.Forms.Panel
        Me.SmallLinePictureBox1 = New System.Windows.Forms.PictureBox
        Me.MGroupButton = New SetBACnet.FlatButton
        Me.MLossnayButton = New SetBACnet.FlatButton
        Me.LMenuPanel = New System.Windows.Forms.Panel
        Me.LOtherSettingsButton = New SetBACnet.FlatButton
        Me.LargeLinePictureBox = New System.Windows.Forms.PictureBox
        Me.LSystemSettingsButton = New SetBACnet.FlatButton
        Me.LGroupSettingsButton = New SetBACnet.FlatButton
        Me.LBACnetSettingsButton = New SetBACnet.FlatButton
        Me.MainPanel = New System.Windows.Forms.Panel
        Me.DisplayPanel = New System.Windows.Forms.Panel
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.CopyrightPanel = New System.Windows.Forms.Panel
        Me.CopyrightLabel = New System.Windows.Forms.Label
        Me.MainFormMenuStrip.SuspendLayout()
        Me.MainMenuPanel.SuspendLayout()
        Me.SMenuPanel.SuspendLayout()
        Me.SLinkagePanel.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SPowerFailurePanel.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SFireAlarmPanel.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSettingPanel.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MMenuPanel.SuspendLayout()
        Me.MOtherPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MBACnetPanel.SuspendLayout()
        CType(Me.SmallLinePictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MSystemPanel.SuspendLayout()
        CType(Me.SmallLinePictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MGroupPanel.SuspendLayout()
        CType(Me.SmallLinePictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LMenuPanel.SuspendLayout()
        CType(Me.LargeLinePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DisplayPanel.SuspendLayout()
        Me.CopyrightPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainFormMenuStrip
        '
        Me.MainFormMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.BMADAPTERToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.MainFormMenuStrip, "MainFormMenuStrip")
        Me.MainFormMenuStrip.Name = "MainFormMenuStrip"
        Me.MainFormMenuStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewSettingsToolStripMenuItem, Me.OpenSettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveSettingsAsToolStripMenuItem, Me.ToolStripSeparator2, Me.ExiToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        '
        'NewSettingsToolStripMenuItem
        '
        Me.NewSettingsToolStripMenuItem.Name = "NewSettingsToolStripMenuItem"
        resources.ApplyResources(Me.NewSettingsToolStripMenuItem, "NewSettingsToolStripMenuItem")
        '
        'OpenSettingsToolStripMenuItem
        '
        Me.OpenSettingsToolStripMenuItem.Name = "OpenSettingsToolStripMenuItem"
        resources.ApplyResources(Me.OpenSettingsToolStripMenuItem, "OpenSettingsToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'SaveSettingsAsToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveSettingsAsToolStripMenuItem, "SaveSettingsAsToolStripMenuItem")
        Me.SaveSettingsAsToolStripMenuItem.Name = "SaveSettingsAsToolStripMenuItem"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ExiToolStripMenuItem
        '
        Me.ExiToolStripMenuItem.Name = "ExiToolStripMenuItem"
        resources.ApplyResources(Me.ExiToolStripMenuItem, "ExiToolStripMenuItem")
        '
        'BMADAPTERToolStripMenuItem
        '
        Me.BMADAPTERToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PropertyToolStripMenuItem, Me.ToolStripSeparator3, Me.GetSettingsToolStripMenuItem, Me.PutSettingsToolStripMenuItem, Me.ToolStripSeparator4, Me.SystemModeToolStripMenuItem, Me.ToolStripSeparator5, Me.DateandTimeToolStripMenuItem})
        Me.BMADAPTERToolStripMenuItem.Name = "BMADAPTERToolStripMenuItem"
        resources.ApplyResources(Me.BMADAPTERToolStripMenuItem, "BMADAPTERToolStripMenuItem")
        '
        'PropertyToolStripMenuItem
        '
        Me.PropertyToolStripMenuItem.Name = "PropertyToolStripMenuItem"
        resources.ApplyResources(Me.PropertyToolStripMenuItem, "PropertyToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'GetSettingsToolStripMenuItem
        '
        Me.GetSettingsToolStripMenuItem.Name = "GetSettingsToolStripMenuItem"
        resources.ApplyResources(Me.GetSettingsToolStripMenuItem, "GetSettingsToolStripMenuItem")
        '
        'PutSettingsToolStripMenuItem
        '
        resources.ApplyResources(Me.PutSettingsToolStripMenuItem, "PutSettingsToolStripMenuItem")
        Me.PutSettingsToolStripMenuItem.Name = "PutSettingsToolStripMenuItem"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'SystemModeToolStripMenuItem
        '
        Me.SystemModeToolStripMenuItem.Name = "SystemModeToolStripMenuItem"
        resources.ApplyResources(Me.SystemModeToolStripMenuItem, "SystemModeToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'DateandTimeToolStripMenuItem
        '
        Me.DateandTimeToolStripMenuItem.Name = "DateandTimeToolStripMenuItem"
        resources.ApplyResources(Me.DateandTimeToolStripMenuItem, "DateandTimeToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.ToolStripSeparator6, Me.ManualToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        resources.ApplyResources(Me.ManualToolStripMenuItem, "ManualToolStripMenuItem")
        '
        'MainMenuPanel
        '
        Me.MainMenuPanel.Controls.Add(Me.SMenuPanel)
        Me.MainMenuPanel.Controls.Add(Me.MMenuPanel)
        Me.MainMenuPanel.Controls.Add(Me.LMenuPanel)
        resources.ApplyResources(Me.MainMenuPanel, "MainMenuPanel")
        Me.MainMenuPanel.Name = "MainMenuPanel"
        '
        'SMenuPanel
        '
        Me.SMenuPanel.Controls.Add(Me.SLinkagePanel)
        Me.SMenuPanel.Controls.Add(Me.SPowerFailurePanel)
        Me.SMenuPanel.Controls.Add(Me.SFireAlarmPanel)
        Me.SMenuPanel.Controls.Add(Me.SSettingPanel)
        resources.ApplyResources(Me.SMenuPanel, "SMenuPanel")
        Me.SMenuPanel.Name = "SMenuPanel"
        '
        'SLinkagePanel
        '
        Me.SLinkagePanel.Controls.Add(Me.PictureBox5)
        Me.SLinkagePanel.Controls.Add(Me.Label3)
        Me.SLinkagePanel.Controls.Add(Me.SLinkageCommonButton)
        Me.SLinkagePanel.Controls.Add(Me.SLinkageProgramButton)
        Me.SLinkagePanel.Controls.Add(Me.SLinkageAreaButton)
        resources.ApplyResources(Me.SLinkagePanel, "SLinkagePanel")
        Me.SLinkagePanel.Name = "SLinkagePanel"
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.PictureBox5, "PictureBox5")
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'SLinkageCommonButton
        '
        resources.ApplyResources(Me.SLinkageCommonButton, "SLinkageCommonButton")
        Me.SLinkageCommonButton.Name = "SLinkageCommonButton"
        Me.SLinkageCommonButton.UseVisualStyleBackColor = True
        '
        'SLinkageProgramButton
        '
        resources.ApplyResources(Me.SLinkageProgramButton, "SLinkageProgramButton")
        Me.SLinkageProgramButton.Name = "SLinkageProgramButton"
        Me.SLinkageProgramButton.UseVisualStyleBackColor = True
        '
        'SLinkageAreaButton
        '
        resources.ApplyResources(Me.SLinkageAreaButton, "SLinkageAreaButton")
        Me.SLinkageAreaButton.Name = "SLinkageAreaButton"
        Me.SLinkageAreaButton.UseVisualStyleBackColor = True
        '
        'SPowerFailurePanel
        '
        Me.SPowerFailurePanel.Controls.Add(Me.PictureBox4)
        Me.SPowerFailurePanel.Controls.Add(Me.Label2)
        Me.SPowerFailurePanel.Controls.Add(Me.SPowerFailureCommonButton)
        Me.SPowerFailurePanel.Controls.Add(Me.SPowerFailureProgramButton)
        Me.SPowerFailurePanel.Controls.Add(Me.SPowerFailureAreaButton)
        resources.ApplyResources(Me.SPowerFailurePanel, "SPowerFailurePanel")
        Me.SPowerFailurePanel.Name = "SPowerFailurePanel"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.PictureBox4, "PictureBox4")
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'SPowerFailureCommonButton
        '
        resources.ApplyResources(Me.SPowerFailureCommonButton, "SPowerFailureCommonButton")
        Me.SPowerFailureCommonButton.Name = "SPowerFailureCommonButton"
        Me.SPowerFailureCommonButton.UseVisualStyleBackColor = True
        '
        'SPowerFailureProgramButton
        '
        resources.ApplyResources(Me.SPowerFailureProgramButton, "SPowerFailureProgramButton")
        Me.SPowerFailureProgramButton.Name = "SPowerFailureProgramButton"
        Me.SPowerFailureProgramButton.UseVisualStyleBackColor = True
        '
        'SPowerFailureAreaButton
        '
        resources.ApplyResources(Me.SPowerFailureAreaButton, "SPowerFailureAreaButton")
        Me.SPowerFailureAreaButton.Name = "SPowerFailureAreaButton"
        Me.SPowerFailureAreaButton.UseVisualStyleBackColor = True
        '
        'SFireAlarmPanel
        '
        Me.SFireAlarmPanel.Controls.Add(Me.PictureBox3)
        Me.SFireAlarmPanel.Controls.Add(Me.Label1)
        Me.SFireAlarmPanel.Controls.Add(Me.SFireAlarmCommonButton)
        Me.SFireAlarmPanel.Controls.Add(Me.SFireAlarmProgramButton)
        Me.SFireAlarmPanel.Controls.Add(Me.SFireAlarmAreaButton)
        resources.ApplyResources(Me.SFireAlarmPanel, "SFireAlarmPanel")
        Me.SFireAlarmPanel.Name = "SFireAlarmPanel"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.PictureBox3, "PictureBox3")
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'SFireAlarmCommonButton
        '
        resources.ApplyResources(Me.SFireAlarmCommonButton, "SFireAlarmCommonButton")
        Me.SFireAlarmCommonButton.Name = "SFireAlarmCommonButton"
        Me.SFireAlarmCommonButton.UseVisualStyleBackColor = True
        '
        'SFireAlarmProgramButton
        '
        resources.ApplyResources(Me.SFireAlarmProgramButton, "SFireAlarmProgramButton")
        Me.SFireAlarmProgramButton.Name = "SFireAlarmProgramButton"
        Me.SFireAlarmProgramButton.UseVisualStyleBackColor = True
        '
        'SFireAlarmAreaButton
        '
        resources.ApplyResources(Me.SFireAlarmAreaButton, "SFireAlarmAreaButton")
        Me.SFireAlarmAreaButton.Name = "SFireAlarmAreaButton"
        Me.SFireAlarmAreaButton.UseVisualStyleBackColor = True
        '
        'SSettingPanel
        '
        Me.SSettingPanel.Controls.Add(Me.PictureBox2)
        Me.SSettingPanel.Controls.Add(Me.SLinkageSourceButton)
        Me.SSettingPanel.Controls.Add(Me.SLinkageBlockButton)
        resources.ApplyResources(Me.SSettingPanel, "SSettingPanel")
        Me.SSettingPanel.Name = "SSettingPanel"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'SLinkageSourceButton
        '
        resources.ApplyResources(Me.SLinkageSourceButton, "SLinkageSourceButton")
        Me.SLinkageSourceButton.Name = "SLinkageSourceButton"
        Me.SLinkageSourceButton.UseVisualStyleBackColor = True
        '
        'SLinkageBlockButton
        '
        resources.ApplyResources(Me.SLinkageBlockButton, "SLinkageBlockButton")
        Me.SLinkageBlockButton.Name = "SLinkageBlockButton"
        Me.SLinkageBlockButton.UseVisualStyleBackColor = True
        '
        'MMenuPanel
        '
        resources.ApplyResources(Me.MMenuPanel, "MMenuPanel")
        Me.MMenuPanel.Controls.Add(Me.MOtherPanel)
        Me.MMenuPanel.Controls.Add(Me.MBACnetPanel)
        Me.MMenuPanel.Controls.Add(Me.MSystemPanel)
        Me.MMenuPanel.Controls.Add(Me.MGroupPanel)
        Me.MMenuPanel.Name = "MMenuPanel"
        '
        'MOtherPanel
        '
        resources.ApplyResources(Me.MOtherPanel, "MOtherPanel")
        Me.MOtherPanel.Controls.Add(Me.PictureBox1)
        Me.MOtherPanel.Controls.Add(Me.MFireAlarmButton)
        Me.MOtherPanel.Controls.Add(Me.MSettingButton)
        Me.MOtherPanel.Controls.Add(Me.MPowerFailureButton)
        Me.MOtherPanel.Controls.Add(Me.MLinkageButton)
        Me.MOtherPanel.Name = "MOtherPanel"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'MFireAlarmButton
        '
        resources.ApplyResources(Me.MFireAlarmButton, "MFireAlarmButton")
        Me.MFireAlarmButton.Name = "MFireAlarmButton"
        Me.MFireAlarmButton.UseVisualStyleBackColor = True
        '
        'MSettingButton
        '
        resources.ApplyResources(Me.MSettingButton, "MSettingButton")
        Me.MSettingButton.Name = "MSettingButton"
        Me.MSettingButton.UseVisualStyleBackColor = True
        '
        'MPowerFailureButton
        '
        resources.ApplyResources(Me.MPowerFailureButton, "MPowerFailureButton")
        Me.MPowerFailureButton.Name = "MPowerFailureButton"
        Me.MPowerFailureButton.UseVisualStyleBackColor = True
        '
        'MLinkageButton
        '
        resources.ApplyResources(Me.MLinkageButton, "MLinkageButton")
        Me.MLinkageButton.Name = "MLinkageButton"
        Me.MLinkageButton.UseVisualStyleBackColor = True
        '
        'MBACnetPanel
        '
        resources.ApplyResources(Me.MBACnetPanel, "MBACnetPanel")
        Me.MBACnetPanel.Controls.Add(Me.MForcedOffButton)
        Me.MBACnetPanel.Controls.Add(Me.MScheduleSettingButton)
        Me.MBACnetPanel.Controls.Add(Me.MOtherButton)
        Me.MBACnetPanel.Controls.Add(Me.SmallLinePictureBox3)
        Me.MBACnetPanel.Controls.Add(Me.MDeviceButton)
        Me.MBACnetPanel.Controls.Add(Me.MBACnetButton)
        Me.MBACnetPanel.Controls.Add(Me.MCOVButton)
        Me.MBACnetPanel.Controls.Add(Me.MEventButton)
        Me.MBACnetPanel.Controls.Add(Me.MObjectSettingButton)
        Me.MBACnetPanel.Name = "MBACnetPanel"
        '
        'MForcedOffButton
        '
        resources.ApplyResources(Me.MForcedOffButton, "MForcedOffButton")
        Me.MForcedOffButton.Name = "MForcedOffButton"
        Me.MForcedOffButton.UseVisualStyleBackColor = True
        '
        'MScheduleSettingButton
        '
        resources.ApplyResources(Me.MScheduleSettingButton, "MScheduleSettingButton")
        Me.MScheduleSettingButton.Name = "MScheduleSettingButton"
        Me.MScheduleSettingButton.UseVisualStyleBackColor = True
        '
        'MOtherButton
        '
        resources.ApplyResources(Me.MOtherButton, "MOtherButton")
        Me.MOtherButton.Name = "MOtherButton"
        Me.MOtherButton.UseVisualStyleBackColor = True
        '
        'SmallLinePictureBox3
        '
        Me.SmallLinePictureBox3.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.SmallLinePictureBox3, "SmallLinePictureBox3")
        Me.SmallLinePictureBox3.Name = "SmallLinePictureBox3"
        Me.SmallLinePictureBox3.TabStop = False
        '
        'MDeviceButton
        '
        resources.ApplyResources(Me.MDeviceButton, "MDeviceButton")
        Me.MDeviceButton.Name = "MDeviceButton"
        Me.MDeviceButton.UseVisualStyleBackColor = True
        '
        'MBACnetButton
        '
        resources.ApplyResources(Me.MBACnetButton, "MBACnetButton")
        Me.MBACnetButton.Name = "MBACnetButton"
        Me.MBACnetButton.UseVisualStyleBackColor = True
        '
        'MCOVButton
        '
        resources.ApplyResources(Me.MCOVButton, "MCOVButton")
        Me.MCOVButton.Name = "MCOVButton"
        Me.MCOVButton.UseVisualStyleBackColor = True
        '
        'MEventButton
        '
        resources.ApplyResources(Me.MEventButton, "MEventButton")
        Me.MEventButton.Name = "MEventButton"
        Me.MEventButton.UseVisualStyleBackColor = True
        '
        'MObjectSettingButton
        '
        resources.ApplyResources(Me.MObjectSettingButton, "MObjectSettingButton")
        Me.MObjectSettingButton.Name = "MObjectSettingButton"
        Me.MObjectSettingButton.UseVisualStyleBackColor = True
        '
        'MSystemPanel
        '
        resources.ApplyResources(Me.MSystemPanel, "MSystemPanel")
        Me.MSystemPanel.Controls.Add(Me.MExpContButton)
        Me.MSystemPanel.Controls.Add(Me.SmallLinePictureBox2)
        Me.MSystemPanel.Controls.Add(Me.MMNETButton)
        Me.MSystemPanel.Controls.Add(Me.MBasicSystemButton)
        Me.MSystemPanel.Name = "MSystemPanel"
        '
        'MExpContButton
        '
        resources.ApplyResources(Me.MExpContButton, "MExpContButton")
        Me.MExpContButton.Name = "MExpContButton"
        Me.MExpContButton.UseVisualStyleBackColor = True
        '
        'SmallLinePictureBox2
        '
        Me.SmallLinePictureBox2.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.SmallLinePictureBox2, "SmallLinePictureBox2")
        Me.SmallLinePictureBox2.Name = "SmallLinePictureBox2"
        Me.SmallLinePictureBox2.TabStop = False
        '
        'MMNETButton
        '
        resources.ApplyResources(Me.MMNETButton, "MMNETButton")
        Me.MMNETButton.Name = "MMNETButton"
        Me.MMNETButton.UseVisualStyleBackColor = True
        '
        'MBasicSystemButton
        '
        resources.ApplyResources(Me.MBasicSystemButton, "MBasicSystemButton")
        Me.MBasicSystemButton.Name = "MBasicSystemButton"
        Me.MBasicSystemButton.UseVisualStyleBackColor = True
        '
        'MGroupPanel
        '
        resources.ApplyResources(Me.MGroupPanel, "MGroupPanel")
        Me.MGroupPanel.Controls.Add(Me.SmallLinePictureBox1)
        Me.MGroupPanel.Controls.Add(Me.MGroupButton)
        Me.MGroupPanel.Controls.Add(Me.MLossnayButton)
        Me.MGroupPanel.Name = "MGroupPanel"
        '
        'SmallLinePictureBox1
        '
        Me.SmallLinePictureBox1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.SmallLinePictureBox1, "SmallLinePictureBox1")
        Me.SmallLinePictureBox1.Name = "SmallLinePictureBox1"
        Me.SmallLinePictureBox1.TabStop = False
        '
        'MGroupButton
        '
        resources.ApplyResources(Me.MGroupButton, "MGroupButton")
        Me.MGroupButton.Name = "MGroupButton"
        Me.MGroupButton.UseVisualStyleBackColor = True
        '
        'MLossnayButton
        '
        resources.ApplyResources(Me.MLossnayButton, "MLossnayButton")
        Me.MLossnayButton.Name = "MLossnayButton"
        Me.MLossnayButton.UseVisualStyleBackColor = True
        '
        'LMenuPanel
        '
        resources.ApplyResources(Me.LMenuPanel, "LMenuPanel")
        Me.LMenuPanel.Controls.Add(Me.LOtherSettingsButton)
        Me.LMenuPanel.Controls.Add(Me.LargeLinePictureBox)
        Me.LMenuPanel.Controls.Add(Me.LSystemSettingsButton)
        Me.LMenuPanel.Controls.Add(Me.LGroupSettingsButton)
        Me.LMenuPanel.Controls.Add(Me.LBACnetSettingsButton)
        Me.LMenuPanel.Name = "LMenuPanel"
        '
        'LOtherSettingsButton
        '
        resources.ApplyResources(Me.LOtherSettingsButton, "LOtherSettingsButton")
        Me.LOtherSettingsButton.Name = "LOtherSettingsButton"
        Me.LOtherSettingsButton.UseVisualStyleBackColor = True
        '
        'LargeLinePictureBox
        '
        Me.LargeLinePictureBox.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.LargeLinePictureBox, "LargeLinePictureBox")
        Me.LargeLinePictureBox.Name = "LargeLinePictureBox"
        Me.LargeLinePictureBox.TabStop = False
        '
        'LSystemSettingsButton
        '
        resources.ApplyResources(Me.LSystemSettingsButton, "LSystemSettingsButton")
        Me.LSystemSettingsButton.Name = "LSystemSettingsButton"
        Me.LSystemSettingsButton.UseVisualStyleBackColor = True
        '
        'LGroupSettingsButton
        '
        resources.ApplyResources(Me.LGroupSettingsButton, "LGroupSettingsButton")
        Me.LGroupSettingsButton.Name = "LGroupSettingsButton"
        Me.LGroupSettingsButton.UseVisualStyleBackColor = True
        '
        'LBACnetSettingsButton
        '
        resources.ApplyResources(Me.LBACnetSettingsButton, "LBACnetSettingsButton")
        Me.LBACnetSettingsButton.Name = "LBACnetSettingsButton"
        Me.LBACnetSettingsButton.UseVisualStyleBackColor = True
        '
        'MainPanel
        '
        resources.ApplyResources(Me.MainPanel, "MainPanel")
        Me.MainPanel.Name = "MainPanel"
        '
        'DisplayPanel
        '
        Me.DisplayPanel.Controls.Add(Me.MainMenuPanel)
        Me.DisplayPanel.Controls.Add(Me.MainPanel)
        resources.ApplyResources(Me.DisplayPanel, "DisplayPanel")
        Me.DisplayPanel.Name = "DisplayPanel"
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.ShowNewFolderButton = False
        '
        'CopyrightPanel
        '
        Me.CopyrightPanel.Controls.Add(Me.CopyrightLabel)
        resources.ApplyResources(Me.CopyrightPanel, "CopyrightPanel")
        Me.CopyrightPanel.Name = "CopyrightPanel"
        '
        'CopyrightLabel
        '
        resources.ApplyResources(Me.CopyrightLabel, "CopyrightLabel")
        Me.CopyrightLabel.Name = "CopyrightLabel"
        '
        'MainForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.CopyrightPanel)
        Me.Controls.Add(Me.MainFormMenuStrip)
        Me.Controls.Add(Me.DisplayPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.MainFormMenuStrip.ResumeLayout(False)
        Me.MainFormMenuStrip.PerformLayout()
        Me.MainMenuPanel.ResumeLayout(False)
        Me.SMenuPanel.ResumeLayout(False)
        Me.SLinkagePanel.ResumeLayout(False)
        Me.SLinkagePanel.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SPowerFailurePanel.ResumeLayout(False)
        Me.SPowerFailurePanel.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SFireAlarmPanel.ResumeLayout(False)
        Me.SFireAlarmPanel.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSettingPanel.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MMenuPanel.ResumeLayout(False)
        Me.MOtherPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MBACnetPanel.ResumeLayout(False)
        CType(Me.SmallLinePictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MSystemPanel.ResumeLayout(False)
        CType(Me.SmallLinePictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MGroupPanel.ResumeLayout(False)
        CType(Me.SmallLinePictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LMenuPanel.ResumeLayout(False)
        CType(Me.LargeLinePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DisplayPanel.ResumeLayout(False)
        Me.CopyrightPanel.ResumeLayout(False)
        Me.CopyrightPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainFormMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveSettingsAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BMADAPTERToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PutSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainMenuPanel As System.Windows.Forms.Panel
    Friend WithEvents LMenuPanel As System.Windows.Forms.Panel
    Friend WithEvents MMenuPanel As System.Windows.Forms.Panel
    Friend WithEvents MBACnetPanel As System.Windows.Forms.Panel
    Friend WithEvents MSystemPanel As System.Windows.Forms.Panel
    Friend WithEvents MGroupPanel As System.Windows.Forms.Panel
    Friend WithEvents MainPanel As System.Windows.Forms.Panel
    Friend WithEvents LargeLinePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents SmallLinePictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents SmallLinePictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SmallLinePictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LSystemSettingsButton As SetBACnet.FlatButton
    Friend WithEvents LBACnetSettingsButton As SetBACnet.FlatButton
    Friend WithEvents LGroupSettingsButton As SetBACnet.FlatButton
    Friend WithEvents MGroupButton As SetBACnet.FlatButton
    Friend WithEvents MLossnayButton As SetBACnet.FlatButton
    Friend WithEvents MBasicSystemButton As SetBACnet.FlatButton
    Friend WithEvents MMNETButton As SetBACnet.FlatButton
    Friend WithEvents MDeviceButton As SetBACnet.FlatButton
    Friend WithEvents MBACnetButton As SetBACnet.FlatButton
    Friend WithEvents MCOVButton As SetBACnet.FlatButton
    Friend WithEvents MEventButton As SetBACnet.FlatButton
    Friend WithEvents MObjectSettingButton As SetBACnet.FlatButton
    Friend WithEvents DisplayPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DateandTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MOtherButton As SetBACnet.FlatButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SystemModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MExpContButton As SetBACnet.FlatButton
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PropertyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MOtherPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents MFireAlarmButton As SetBACnet.FlatButton
    Friend WithEvents MSettingButton As SetBACnet.FlatButton
    Friend WithEvents MPowerFailureButton As SetBACnet.FlatButton
    Friend WithEvents MLinkageButton As SetBACnet.FlatButton
    Friend WithEvents SMenuPanel As System.Windows.Forms.Panel
    Friend WithEvents SLinkagePanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents SLinkageProgramButton As SetBACnet.FlatButton
    Friend WithEvents SLinkageAreaButton As SetBACnet.FlatButton
    Friend WithEvents SPowerFailurePanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents SPowerFailureProgramButton As SetBACnet.FlatButton
    Friend WithEvents SPowerFailureAreaButton As SetBACnet.FlatButton
    Friend WithEvents SFireAlarmPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents SFireAlarmProgramButton As SetBACnet.FlatButton
    Friend WithEvents SFireAlarmAreaButton As SetBACnet.FlatButton
    Friend WithEvents SSettingPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SLinkageSourceButton As SetBACnet.FlatButton
    Friend WithEvents SLinkageBlockButton As SetBACnet.FlatButton
    Friend WithEvents SFireAlarmCommonButton As SetBACnet.FlatButton
    Friend WithEvents SPowerFailureCommonButton As SetBACnet.FlatButton
    Friend WithEvents SLinkageCommonButton As SetBACnet.FlatButton
    Friend WithEvents LOtherSettingsButton As SetBACnet.FlatButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MScheduleSettingButton As SetBACnet.FlatButton
    Friend WithEvents MForcedOffButton As SetBACnet.FlatButton
    Friend WithEvents CopyrightPanel As System.Windows.Forms.Panel
    Friend WithEvents CopyrightLabel As System.Windows.Forms.Label

End Class

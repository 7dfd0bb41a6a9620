<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BACnetForm
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BACnetForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DeviceSettingsPanel = New System.Windows.Forms.Panel()
        Me.DeviceNameText = New System.Windows.Forms.TextBox()
        Me.DeviceNameLabel = New System.Windows.Forms.Label()
        Me.SegmentationText = New System.Windows.Forms.TextBox()
        Me.VendorIDText = New SetBACnet.NumericTextBox()
        Me.I_Am_TimerText = New SetBACnet.NumericTextBox()
        Me.APDU_RetriesText = New SetBACnet.NumericTextBox()
        Me.APDU_TimeoutText = New SetBACnet.NumericTextBox()
        Me.APDU_Segment_TimeoutText = New SetBACnet.NumericTextBox()
        Me.DeviceIDText = New SetBACnet.NumericTextBox()
        Me.SegmentationCombo = New SetBACnet.FlatComboBox()
        Me.UnitLabel1 = New System.Windows.Forms.Label()
        Me.VendorIDLabel = New System.Windows.Forms.Label()
        Me.UnitLabel3 = New System.Windows.Forms.Label()
        Me.APDU_SegmentTimeoutLabel = New System.Windows.Forms.Label()
        Me.I_Am_TimerLabel = New System.Windows.Forms.Label()
        Me.SegmentationLabel = New System.Windows.Forms.Label()
        Me.APDU_RetriesLabel = New System.Windows.Forms.Label()
        Me.UnitLabel2 = New System.Windows.Forms.Label()
        Me.APDU_TimeoutLabel = New System.Windows.Forms.Label()
        Me.DeviceIDLabel = New System.Windows.Forms.Label()
        Me.DeviceSettingsLabel = New System.Windows.Forms.Label()
        Me.OtherPanel = New System.Windows.Forms.Panel()
        Me.UseOperationModeStateCheck = New SetBACnet.FlatCheckBox()
        Me.UseOldModelCheck = New SetBACnet.FlatCheckBox()
        Me.UnSetAlarmSignalByCommunicationErrorCheck = New SetBACnet.FlatCheckBox()
        Me.UseFanSpeedTypeCheck = New SetBACnet.FlatCheckBox()
        Me.UseModeTypeDryCheck = New SetBACnet.FlatCheckBox()
        Me.OtherSettingsLabel = New System.Windows.Forms.Label()
        Me.BBMDPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimeToLiveText = New SetBACnet.NumericTextBox()
        Me.UseRemoteBBMDCheck = New SetBACnet.FlatCheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.OtherPanel2 = New System.Windows.Forms.Panel()
        Me.OtherSettingsLabel2 = New System.Windows.Forms.Label()
        Me.UseRCOperationToBOMOCheck = New SetBACnet.FlatCheckBox()
        Me.HlpButton = New SetBACnet.FlatButton()
        Me.UseCreateEnergyObjectCheck = New SetBACnet.FlatCheckBox()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.DeviceSettingsPanel.SuspendLayout()
        Me.OtherPanel.SuspendLayout()
        Me.BBMDPanel.SuspendLayout()
        Me.OtherPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'DeviceSettingsPanel
        '
        Me.DeviceSettingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceNameText)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceNameLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.SegmentationText)
        Me.DeviceSettingsPanel.Controls.Add(Me.VendorIDText)
        Me.DeviceSettingsPanel.Controls.Add(Me.I_Am_TimerText)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_RetriesText)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_TimeoutText)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_Segment_TimeoutText)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceIDText)
        Me.DeviceSettingsPanel.Controls.Add(Me.SegmentationCombo)
        Me.DeviceSettingsPanel.Controls.Add(Me.UnitLabel1)
        Me.DeviceSettingsPanel.Controls.Add(Me.VendorIDLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.UnitLabel3)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_SegmentTimeoutLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.I_Am_TimerLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.SegmentationLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_RetriesLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.UnitLabel2)
        Me.DeviceSettingsPanel.Controls.Add(Me.APDU_TimeoutLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceIDLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceSettingsLabel)
        resources.ApplyResources(Me.DeviceSettingsPanel, "DeviceSettingsPanel")
        Me.DeviceSettingsPanel.Name = "DeviceSettingsPanel"
        '
        'DeviceNameText
        '
        Me.DeviceNameText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DeviceNameText, "DeviceNameText")
        Me.DeviceNameText.Name = "DeviceNameText"
        '
        'DeviceNameLabel
        '
        resources.ApplyResources(Me.DeviceNameLabel, "DeviceNameLabel")
        Me.DeviceNameLabel.Name = "DeviceNameLabel"
        '
        'SegmentationText
        '
        Me.SegmentationText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SegmentationText, "SegmentationText")
        Me.SegmentationText.Name = "SegmentationText"
        Me.SegmentationText.ReadOnly = True
        '
        'VendorIDText
        '
        Me.VendorIDText.BackColor = System.Drawing.SystemColors.Control
        Me.VendorIDText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.VendorIDText, "VendorIDText")
        Me.VendorIDText.Name = "VendorIDText"
        Me.VendorIDText.ReadOnly = True
        '
        'I_Am_TimerText
        '
        Me.I_Am_TimerText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.I_Am_TimerText, "I_Am_TimerText")
        Me.I_Am_TimerText.Name = "I_Am_TimerText"
        '
        'APDU_RetriesText
        '
        Me.APDU_RetriesText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.APDU_RetriesText, "APDU_RetriesText")
        Me.APDU_RetriesText.Name = "APDU_RetriesText"
        '
        'APDU_TimeoutText
        '
        Me.APDU_TimeoutText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.APDU_TimeoutText, "APDU_TimeoutText")
        Me.APDU_TimeoutText.Name = "APDU_TimeoutText"
        '
        'APDU_Segment_TimeoutText
        '
        Me.APDU_Segment_TimeoutText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.APDU_Segment_TimeoutText, "APDU_Segment_TimeoutText")
        Me.APDU_Segment_TimeoutText.Name = "APDU_Segment_TimeoutText"
        '
        'DeviceIDText
        '
        Me.DeviceIDText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DeviceIDText, "DeviceIDText")
        Me.DeviceIDText.Name = "DeviceIDText"
        '
        'SegmentationCombo
        '
        Me.SegmentationCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.SegmentationCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.SegmentationCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.SegmentationCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.SegmentationCombo, "SegmentationCombo")
        Me.SegmentationCombo.FormattingEnabled = True
        Me.SegmentationCombo.Name = "SegmentationCombo"
        '
        'UnitLabel1
        '
        resources.ApplyResources(Me.UnitLabel1, "UnitLabel1")
        Me.UnitLabel1.Name = "UnitLabel1"
        '
        'VendorIDLabel
        '
        resources.ApplyResources(Me.VendorIDLabel, "VendorIDLabel")
        Me.VendorIDLabel.Name = "VendorIDLabel"
        '
        'UnitLabel3
        '
        resources.ApplyResources(Me.UnitLabel3, "UnitLabel3")
        Me.UnitLabel3.Name = "UnitLabel3"
        '
        'APDU_SegmentTimeoutLabel
        '
        resources.ApplyResources(Me.APDU_SegmentTimeoutLabel, "APDU_SegmentTimeoutLabel")
        Me.APDU_SegmentTimeoutLabel.Name = "APDU_SegmentTimeoutLabel"
        '
        'I_Am_TimerLabel
        '
        resources.ApplyResources(Me.I_Am_TimerLabel, "I_Am_TimerLabel")
        Me.I_Am_TimerLabel.Name = "I_Am_TimerLabel"
        '
        'SegmentationLabel
        '
        resources.ApplyResources(Me.SegmentationLabel, "SegmentationLabel")
        Me.SegmentationLabel.Name = "SegmentationLabel"
        '
        'APDU_RetriesLabel
        '
        resources.ApplyResources(Me.APDU_RetriesLabel, "APDU_RetriesLabel")
        Me.APDU_RetriesLabel.Name = "APDU_RetriesLabel"
        '
        'UnitLabel2
        '
        resources.ApplyResources(Me.UnitLabel2, "UnitLabel2")
        Me.UnitLabel2.Name = "UnitLabel2"
        '
        'APDU_TimeoutLabel
        '
        resources.ApplyResources(Me.APDU_TimeoutLabel, "APDU_TimeoutLabel")
        Me.APDU_TimeoutLabel.Name = "APDU_TimeoutLabel"
        '
        'DeviceIDLabel
        '
        resources.ApplyResources(Me.DeviceIDLabel, "DeviceIDLabel")
        Me.DeviceIDLabel.Name = "DeviceIDLabel"
        '
        'DeviceSettingsLabel
        '
        resources.ApplyResources(Me.DeviceSettingsLabel, "DeviceSettingsLabel")
        Me.DeviceSettingsLabel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DeviceSettingsLabel.Name = "DeviceSettingsLabel"
        '
        'OtherPanel
        '
        Me.OtherPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OtherPanel.Controls.Add(Me.UseOperationModeStateCheck)
        Me.OtherPanel.Controls.Add(Me.UseOldModelCheck)
        Me.OtherPanel.Controls.Add(Me.UnSetAlarmSignalByCommunicationErrorCheck)
        Me.OtherPanel.Controls.Add(Me.UseFanSpeedTypeCheck)
        Me.OtherPanel.Controls.Add(Me.UseModeTypeDryCheck)
        Me.OtherPanel.Controls.Add(Me.OtherSettingsLabel)
        resources.ApplyResources(Me.OtherPanel, "OtherPanel")
        Me.OtherPanel.Name = "OtherPanel"
        '
        'UseOperationModeStateCheck
        '
        Me.UseOperationModeStateCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseOperationModeStateCheck, "UseOperationModeStateCheck")
        Me.UseOperationModeStateCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseOperationModeStateCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseOperationModeStateCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseOperationModeStateCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseOperationModeStateCheck.myText = "Use OperationModeState Auto"
        Me.UseOperationModeStateCheck.Name = "UseOperationModeStateCheck"
        '
        'UseOldModelCheck
        '
        Me.UseOldModelCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseOldModelCheck, "UseOldModelCheck")
        Me.UseOldModelCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseOldModelCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseOldModelCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseOldModelCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseOldModelCheck.myText = "Old Model Compatibility Mode"
        Me.UseOldModelCheck.Name = "UseOldModelCheck"
        '
        'UnSetAlarmSignalByCommunicationErrorCheck
        '
        Me.UnSetAlarmSignalByCommunicationErrorCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UnSetAlarmSignalByCommunicationErrorCheck, "UnSetAlarmSignalByCommunicationErrorCheck")
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myText = "通信異常発生時　Alarmへの反映"
        Me.UnSetAlarmSignalByCommunicationErrorCheck.Name = "UnSetAlarmSignalByCommunicationErrorCheck"
        '
        'UseFanSpeedTypeCheck
        '
        Me.UseFanSpeedTypeCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseFanSpeedTypeCheck, "UseFanSpeedTypeCheck")
        Me.UseFanSpeedTypeCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseFanSpeedTypeCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseFanSpeedTypeCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseFanSpeedTypeCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseFanSpeedTypeCheck.myText = "ﾌｧﾝ速度でMid1/Mid2の使用"
        Me.UseFanSpeedTypeCheck.Name = "UseFanSpeedTypeCheck"
        '
        'UseModeTypeDryCheck
        '
        Me.UseModeTypeDryCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseModeTypeDryCheck, "UseModeTypeDryCheck")
        Me.UseModeTypeDryCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseModeTypeDryCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseModeTypeDryCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseModeTypeDryCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseModeTypeDryCheck.myText = "ﾄﾞﾗｲﾓｰﾄﾞ使用"
        Me.UseModeTypeDryCheck.Name = "UseModeTypeDryCheck"
        '
        'OtherSettingsLabel
        '
        resources.ApplyResources(Me.OtherSettingsLabel, "OtherSettingsLabel")
        Me.OtherSettingsLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.OtherSettingsLabel.Name = "OtherSettingsLabel"
        '
        'BBMDPanel
        '
        Me.BBMDPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BBMDPanel.Controls.Add(Me.Label1)
        Me.BBMDPanel.Controls.Add(Me.TimeToLiveText)
        Me.BBMDPanel.Controls.Add(Me.UseRemoteBBMDCheck)
        Me.BBMDPanel.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.BBMDPanel, "BBMDPanel")
        Me.BBMDPanel.Name = "BBMDPanel"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TimeToLiveText
        '
        Me.TimeToLiveText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.TimeToLiveText, "TimeToLiveText")
        Me.TimeToLiveText.Name = "TimeToLiveText"
        '
        'UseRemoteBBMDCheck
        '
        resources.ApplyResources(Me.UseRemoteBBMDCheck, "UseRemoteBBMDCheck")
        Me.UseRemoteBBMDCheck.BackColor = System.Drawing.Color.White
        Me.UseRemoteBBMDCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseRemoteBBMDCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseRemoteBBMDCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseRemoteBBMDCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseRemoteBBMDCheck.myPaddingLeft = 4
        Me.UseRemoteBBMDCheck.myText = "遠隔BBMDの使用"
        Me.UseRemoteBBMDCheck.Name = "UseRemoteBBMDCheck"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'OtherPanel2
        '
        Me.OtherPanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.OtherPanel2.Controls.Add(Me.OtherSettingsLabel2)
        Me.OtherPanel2.Controls.Add(Me.UseRCOperationToBOMOCheck)
        resources.ApplyResources(Me.OtherPanel2, "OtherPanel2")
        Me.OtherPanel2.Name = "OtherPanel2"
        '
        'OtherSettingsLabel2
        '
        resources.ApplyResources(Me.OtherSettingsLabel2, "OtherSettingsLabel2")
        Me.OtherSettingsLabel2.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.OtherSettingsLabel2.Name = "OtherSettingsLabel2"
        '
        'UseRCOperationToBOMOCheck
        '
        Me.UseRCOperationToBOMOCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseRCOperationToBOMOCheck, "UseRCOperationToBOMOCheck")
        Me.UseRCOperationToBOMOCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseRCOperationToBOMOCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseRCOperationToBOMOCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseRCOperationToBOMOCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseRCOperationToBOMOCheck.myText = "AE-200/ﾘﾓｺﾝ操作を操作系ｵﾌﾞｼﾞｪｸﾄに反映する"
        Me.UseRCOperationToBOMOCheck.Name = "UseRCOperationToBOMOCheck"
        '
        'HlpButton
        '
        resources.ApplyResources(Me.HlpButton, "HlpButton")
        Me.HlpButton.Name = "HlpButton"
        Me.HlpButton.UseVisualStyleBackColor = True
        '
        'UseCreateEnergyObjectCheck
        '
        Me.UseCreateEnergyObjectCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseCreateEnergyObjectCheck, "UseCreateEnergyObjectCheck")
        Me.UseCreateEnergyObjectCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseCreateEnergyObjectCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseCreateEnergyObjectCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseCreateEnergyObjectCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseCreateEnergyObjectCheck.myText = "honkini...."
        Me.UseCreateEnergyObjectCheck.Name = "UseCreateEnergyObjectCheck"
        '
        'NGButton
        '
        resources.ApplyResources(Me.NGButton, "NGButton")
        Me.NGButton.Name = "NGButton"
        Me.NGButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'BACnetForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.OtherPanel2)
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.UseCreateEnergyObjectCheck)
        Me.Controls.Add(Me.BBMDPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.OtherPanel)
        Me.Controls.Add(Me.DeviceSettingsPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BACnetForm"
        Me.ShowInTaskbar = False
        Me.DeviceSettingsPanel.ResumeLayout(False)
        Me.DeviceSettingsPanel.PerformLayout()
        Me.OtherPanel.ResumeLayout(False)
        Me.BBMDPanel.ResumeLayout(False)
        Me.BBMDPanel.PerformLayout()
        Me.OtherPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceSettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents DeviceSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceIDLabel As System.Windows.Forms.Label
    Friend WithEvents VendorIDLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel3 As System.Windows.Forms.Label
    Friend WithEvents I_Am_TimerLabel As System.Windows.Forms.Label
    Friend WithEvents APDU_RetriesLabel As System.Windows.Forms.Label
    Friend WithEvents UnitLabel2 As System.Windows.Forms.Label
    Friend WithEvents APDU_TimeoutLabel As System.Windows.Forms.Label
    Friend WithEvents OtherPanel As System.Windows.Forms.Panel
    Friend WithEvents UnSetAlarmSignalByCommunicationErrorCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UseFanSpeedTypeCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UseModeTypeDryCheck As SetBACnet.FlatCheckBox
    Friend WithEvents OtherSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents SegmentationCombo As SetBACnet.FlatComboBox
    Friend WithEvents UnitLabel1 As System.Windows.Forms.Label
    Friend WithEvents APDU_SegmentTimeoutLabel As System.Windows.Forms.Label
    Friend WithEvents SegmentationLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents DeviceIDText As SetBACnet.NumericTextBox
    Friend WithEvents I_Am_TimerText As SetBACnet.NumericTextBox
    Friend WithEvents APDU_RetriesText As SetBACnet.NumericTextBox
    Friend WithEvents APDU_TimeoutText As SetBACnet.NumericTextBox
    Friend WithEvents APDU_Segment_TimeoutText As SetBACnet.NumericTextBox
    Friend WithEvents VendorIDText As SetBACnet.NumericTextBox
    Friend WithEvents BBMDPanel As System.Windows.Forms.Panel
    Friend WithEvents TimeToLiveText As SetBACnet.NumericTextBox
    Friend WithEvents UseRemoteBBMDCheck As SetBACnet.FlatCheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents SegmentationText As System.Windows.Forms.TextBox
    Friend WithEvents UseOldModelCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UseCreateEnergyObjectCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UseOperationModeStateCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UseRCOperationToBOMOCheck As SetBACnet.FlatCheckBox
    Friend WithEvents OtherPanel2 As System.Windows.Forms.Panel
    Friend WithEvents OtherSettingsLabel2 As System.Windows.Forms.Label
    Friend WithEvents DeviceNameLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceNameText As System.Windows.Forms.TextBox

End Class

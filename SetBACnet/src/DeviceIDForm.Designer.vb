<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceIDForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceIDForm))
        Me.DeviceSettingsPanel = New System.Windows.Forms.Panel()
        Me.DeviceIDPanel = New System.Windows.Forms.Panel()
        Me.DeviceRadio2 = New System.Windows.Forms.RadioButton()
        Me.DeviceIDLabel = New System.Windows.Forms.Label()
        Me.DeviceRadio1 = New System.Windows.Forms.RadioButton()
        Me.PortLabel = New System.Windows.Forms.Label()
        Me.DeviceAddressLabel = New System.Windows.Forms.Label()
        Me.IPAddressLabel = New System.Windows.Forms.Label()
        Me.NetworkTypeTitleLabel = New System.Windows.Forms.Label()
        Me.NetworkTypeLabel = New System.Windows.Forms.Label()
        Me.NetworkNoTitleLabel = New System.Windows.Forms.Label()
        Me.NetworkNoLabel = New System.Windows.Forms.Label()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.IPv6Text = New SetBACnet.IPv6TextBox()
        Me.ManualSettingCheckBox = New SetBACnet.FlatCheckBox()
        Me.DeviceIDText = New SetBACnet.NumericTextBox()
        Me.IpText = New SetBACnet.IPTextBox()
        Me.PortNoText = New SetBACnet.NumericTextBox()
        Me.DeviceSettingsPanel.SuspendLayout()
        Me.DeviceIDPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DeviceSettingsPanel
        '
        Me.DeviceSettingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceSettingsPanel.Controls.Add(Me.IPv6Text)
        Me.DeviceSettingsPanel.Controls.Add(Me.ManualSettingCheckBox)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceIDPanel)
        Me.DeviceSettingsPanel.Controls.Add(Me.IpText)
        Me.DeviceSettingsPanel.Controls.Add(Me.PortNoText)
        Me.DeviceSettingsPanel.Controls.Add(Me.PortLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.DeviceAddressLabel)
        Me.DeviceSettingsPanel.Controls.Add(Me.IPAddressLabel)
        resources.ApplyResources(Me.DeviceSettingsPanel, "DeviceSettingsPanel")
        Me.DeviceSettingsPanel.Name = "DeviceSettingsPanel"
        '
        'DeviceIDPanel
        '
        Me.DeviceIDPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceIDPanel.Controls.Add(Me.DeviceRadio2)
        Me.DeviceIDPanel.Controls.Add(Me.DeviceIDLabel)
        Me.DeviceIDPanel.Controls.Add(Me.DeviceRadio1)
        Me.DeviceIDPanel.Controls.Add(Me.DeviceIDText)
        resources.ApplyResources(Me.DeviceIDPanel, "DeviceIDPanel")
        Me.DeviceIDPanel.Name = "DeviceIDPanel"
        '
        'DeviceRadio2
        '
        resources.ApplyResources(Me.DeviceRadio2, "DeviceRadio2")
        Me.DeviceRadio2.Name = "DeviceRadio2"
        Me.DeviceRadio2.UseVisualStyleBackColor = True
        '
        'DeviceIDLabel
        '
        resources.ApplyResources(Me.DeviceIDLabel, "DeviceIDLabel")
        Me.DeviceIDLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DeviceIDLabel.Name = "DeviceIDLabel"
        '
        'DeviceRadio1
        '
        resources.ApplyResources(Me.DeviceRadio1, "DeviceRadio1")
        Me.DeviceRadio1.Checked = True
        Me.DeviceRadio1.Name = "DeviceRadio1"
        Me.DeviceRadio1.TabStop = True
        Me.DeviceRadio1.UseVisualStyleBackColor = True
        '
        'PortLabel
        '
        resources.ApplyResources(Me.PortLabel, "PortLabel")
        Me.PortLabel.Name = "PortLabel"
        '
        'DeviceAddressLabel
        '
        resources.ApplyResources(Me.DeviceAddressLabel, "DeviceAddressLabel")
        Me.DeviceAddressLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DeviceAddressLabel.Name = "DeviceAddressLabel"
        '
        'IPAddressLabel
        '
        resources.ApplyResources(Me.IPAddressLabel, "IPAddressLabel")
        Me.IPAddressLabel.Name = "IPAddressLabel"
        '
        'NetworkTypeTitleLabel
        '
        resources.ApplyResources(Me.NetworkTypeTitleLabel, "NetworkTypeTitleLabel")
        Me.NetworkTypeTitleLabel.Name = "NetworkTypeTitleLabel"
        '
        'NetworkTypeLabel
        '
        resources.ApplyResources(Me.NetworkTypeLabel, "NetworkTypeLabel")
        Me.NetworkTypeLabel.Name = "NetworkTypeLabel"
        '
        'NetworkNoTitleLabel
        '
        resources.ApplyResources(Me.NetworkNoTitleLabel, "NetworkNoTitleLabel")
        Me.NetworkNoTitleLabel.Name = "NetworkNoTitleLabel"
        '
        'NetworkNoLabel
        '
        resources.ApplyResources(Me.NetworkNoLabel, "NetworkNoLabel")
        Me.NetworkNoLabel.Name = "NetworkNoLabel"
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
        'IPv6Text
        '
        resources.ApplyResources(Me.IPv6Text, "IPv6Text")
        Me.IPv6Text.Name = "IPv6Text"
        '
        'ManualSettingCheckBox
        '
        Me.ManualSettingCheckBox.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ManualSettingCheckBox, "ManualSettingCheckBox")
        Me.ManualSettingCheckBox.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.ManualSettingCheckBox.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.ManualSettingCheckBox.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.ManualSettingCheckBox.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.ManualSettingCheckBox.myText = "UCCheckBox"
        Me.ManualSettingCheckBox.Name = "ManualSettingCheckBox"
        '
        'DeviceIDText
        '
        Me.DeviceIDText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DeviceIDText, "DeviceIDText")
        Me.DeviceIDText.Name = "DeviceIDText"
        '
        'IpText
        '
        resources.ApplyResources(Me.IpText, "IpText")
        Me.IpText.Name = "IpText"
        '
        'PortNoText
        '
        Me.PortNoText.BackColor = System.Drawing.SystemColors.Control
        Me.PortNoText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PortNoText, "PortNoText")
        Me.PortNoText.Name = "PortNoText"
        Me.PortNoText.ReadOnly = True
        '
        'DeviceIDForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NetworkNoLabel)
        Me.Controls.Add(Me.NetworkTypeLabel)
        Me.Controls.Add(Me.NetworkTypeTitleLabel)
        Me.Controls.Add(Me.NetworkNoTitleLabel)
        Me.Controls.Add(Me.DeviceSettingsPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeviceIDForm"
        Me.ShowInTaskbar = False
        Me.DeviceSettingsPanel.ResumeLayout(False)
        Me.DeviceSettingsPanel.PerformLayout()
        Me.DeviceIDPanel.ResumeLayout(False)
        Me.DeviceIDPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DeviceSettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents DeviceAddressLabel As System.Windows.Forms.Label
    Friend WithEvents IPAddressLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkTypeTitleLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkNoTitleLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkNoLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents PortNoText As SetBACnet.NumericTextBox
    Friend WithEvents DeviceIDText As SetBACnet.NumericTextBox
    Friend WithEvents IpText As SetBACnet.IPTextBox
    Friend WithEvents DeviceRadio2 As System.Windows.Forms.RadioButton
    Friend WithEvents DeviceRadio1 As System.Windows.Forms.RadioButton
    Friend WithEvents DeviceIDPanel As System.Windows.Forms.Panel
    Friend WithEvents DeviceIDLabel As System.Windows.Forms.Label
    Friend WithEvents ManualSettingCheckBox As SetBACnet.FlatCheckBox
    Friend WithEvents IPv6Text As SetBACnet.IPv6TextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BasicSystemForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BasicSystemForm))
        Me.Gatewayv4Label = New System.Windows.Forms.Label()
        Me.SubnetMaskv4Label = New System.Windows.Forms.Label()
        Me.IPAddressv4Label = New System.Windows.Forms.Label()
        Me.BACnetPortv4Label = New System.Windows.Forms.Label()
        Me.MAC2Label = New System.Windows.Forms.Label()
        Me.MACv4TitleLabel = New System.Windows.Forms.Label()
        Me.NetworkSettingsLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.UnitofTemperaturePanel = New System.Windows.Forms.Panel()
        Me.degrees_FahrenheitRadio = New System.Windows.Forms.RadioButton()
        Me.UnitOfTemperatureLabel = New System.Windows.Forms.Label()
        Me.degrees_CelsiusRadio = New System.Windows.Forms.RadioButton()
        Me.UnitDataPanel = New System.Windows.Forms.Panel()
        Me.BACnetVersionLabel = New System.Windows.Forms.Label()
        Me.DBVersionLabel = New System.Windows.Forms.Label()
        Me.DBVersionTitleLabel = New System.Windows.Forms.Label()
        Me.ProgramVersionLabel = New System.Windows.Forms.Label()
        Me.SerialLabel = New System.Windows.Forms.Label()
        Me.ProgramVersionTitleLabel = New System.Windows.Forms.Label()
        Me.SerialNoTitleLabel = New System.Windows.Forms.Label()
        Me.UnitDataLabel = New System.Windows.Forms.Label()
        Me.AirConNetworkSettingsPanel = New System.Windows.Forms.Panel()
        Me.AirConNetworkSettingsLabel = New System.Windows.Forms.Label()
        Me.MaskIP2Text = New SetBACnet.IPTextBox()
        Me.GWIPText = New SetBACnet.IPTextBox()
        Me.PortText = New SetBACnet.NumericTextBox()
        Me.IP2Text = New SetBACnet.IPTextBox()
        Me.MACLabel = New System.Windows.Forms.Label()
        Me.MACTitle2Label = New System.Windows.Forms.Label()
        Me.SubnetMask2Label = New System.Windows.Forms.Label()
        Me.IPAddress2Label = New System.Windows.Forms.Label()
        Me.ECPanel = New System.Windows.Forms.Panel()
        Me.UseECCheck = New SetBACnet.FlatCheckBox()
        Me.TimeMasterPanel = New System.Windows.Forms.Panel()
        Me.UseAirConSystemTimeSynchro = New SetBACnet.FlatCheckBox()
        Me.LAN1Panel = New System.Windows.Forms.Panel()
        Me.MaskIPText = New SetBACnet.IPTextBox()
        Me.IPText = New SetBACnet.IPTextBox()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.UnitofTemperaturePanel.SuspendLayout()
        Me.UnitDataPanel.SuspendLayout()
        Me.AirConNetworkSettingsPanel.SuspendLayout()
        Me.ECPanel.SuspendLayout()
        Me.TimeMasterPanel.SuspendLayout()
        Me.LAN1Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Gatewayv4Label
        '
        resources.ApplyResources(Me.Gatewayv4Label, "Gatewayv4Label")
        Me.Gatewayv4Label.Name = "Gatewayv4Label"
        '
        'SubnetMaskv4Label
        '
        resources.ApplyResources(Me.SubnetMaskv4Label, "SubnetMaskv4Label")
        Me.SubnetMaskv4Label.Name = "SubnetMaskv4Label"
        '
        'IPAddressv4Label
        '
        resources.ApplyResources(Me.IPAddressv4Label, "IPAddressv4Label")
        Me.IPAddressv4Label.Name = "IPAddressv4Label"
        '
        'BACnetPortv4Label
        '
        resources.ApplyResources(Me.BACnetPortv4Label, "BACnetPortv4Label")
        Me.BACnetPortv4Label.Name = "BACnetPortv4Label"
        '
        'MAC2Label
        '
        resources.ApplyResources(Me.MAC2Label, "MAC2Label")
        Me.MAC2Label.Name = "MAC2Label"
        '
        'MACv4TitleLabel
        '
        resources.ApplyResources(Me.MACv4TitleLabel, "MACv4TitleLabel")
        Me.MACv4TitleLabel.Name = "MACv4TitleLabel"
        '
        'NetworkSettingsLabel
        '
        resources.ApplyResources(Me.NetworkSettingsLabel, "NetworkSettingsLabel")
        Me.NetworkSettingsLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NetworkSettingsLabel.Name = "NetworkSettingsLabel"
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'UnitofTemperaturePanel
        '
        Me.UnitofTemperaturePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitofTemperaturePanel.Controls.Add(Me.degrees_FahrenheitRadio)
        Me.UnitofTemperaturePanel.Controls.Add(Me.UnitOfTemperatureLabel)
        Me.UnitofTemperaturePanel.Controls.Add(Me.degrees_CelsiusRadio)
        resources.ApplyResources(Me.UnitofTemperaturePanel, "UnitofTemperaturePanel")
        Me.UnitofTemperaturePanel.Name = "UnitofTemperaturePanel"
        '
        'degrees_FahrenheitRadio
        '
        resources.ApplyResources(Me.degrees_FahrenheitRadio, "degrees_FahrenheitRadio")
        Me.degrees_FahrenheitRadio.Name = "degrees_FahrenheitRadio"
        Me.degrees_FahrenheitRadio.UseVisualStyleBackColor = True
        '
        'UnitOfTemperatureLabel
        '
        resources.ApplyResources(Me.UnitOfTemperatureLabel, "UnitOfTemperatureLabel")
        Me.UnitOfTemperatureLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.UnitOfTemperatureLabel.Name = "UnitOfTemperatureLabel"
        '
        'degrees_CelsiusRadio
        '
        resources.ApplyResources(Me.degrees_CelsiusRadio, "degrees_CelsiusRadio")
        Me.degrees_CelsiusRadio.Checked = True
        Me.degrees_CelsiusRadio.Name = "degrees_CelsiusRadio"
        Me.degrees_CelsiusRadio.TabStop = True
        Me.degrees_CelsiusRadio.UseVisualStyleBackColor = True
        '
        'UnitDataPanel
        '
        Me.UnitDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UnitDataPanel.Controls.Add(Me.BACnetVersionLabel)
        Me.UnitDataPanel.Controls.Add(Me.DBVersionLabel)
        Me.UnitDataPanel.Controls.Add(Me.DBVersionTitleLabel)
        Me.UnitDataPanel.Controls.Add(Me.ProgramVersionLabel)
        Me.UnitDataPanel.Controls.Add(Me.SerialLabel)
        Me.UnitDataPanel.Controls.Add(Me.ProgramVersionTitleLabel)
        Me.UnitDataPanel.Controls.Add(Me.SerialNoTitleLabel)
        Me.UnitDataPanel.Controls.Add(Me.UnitDataLabel)
        resources.ApplyResources(Me.UnitDataPanel, "UnitDataPanel")
        Me.UnitDataPanel.Name = "UnitDataPanel"
        '
        'BACnetVersionLabel
        '
        resources.ApplyResources(Me.BACnetVersionLabel, "BACnetVersionLabel")
        Me.BACnetVersionLabel.Name = "BACnetVersionLabel"
        '
        'DBVersionLabel
        '
        resources.ApplyResources(Me.DBVersionLabel, "DBVersionLabel")
        Me.DBVersionLabel.Name = "DBVersionLabel"
        '
        'DBVersionTitleLabel
        '
        resources.ApplyResources(Me.DBVersionTitleLabel, "DBVersionTitleLabel")
        Me.DBVersionTitleLabel.Name = "DBVersionTitleLabel"
        '
        'ProgramVersionLabel
        '
        resources.ApplyResources(Me.ProgramVersionLabel, "ProgramVersionLabel")
        Me.ProgramVersionLabel.Name = "ProgramVersionLabel"
        '
        'SerialLabel
        '
        resources.ApplyResources(Me.SerialLabel, "SerialLabel")
        Me.SerialLabel.Name = "SerialLabel"
        '
        'ProgramVersionTitleLabel
        '
        resources.ApplyResources(Me.ProgramVersionTitleLabel, "ProgramVersionTitleLabel")
        Me.ProgramVersionTitleLabel.Name = "ProgramVersionTitleLabel"
        '
        'SerialNoTitleLabel
        '
        resources.ApplyResources(Me.SerialNoTitleLabel, "SerialNoTitleLabel")
        Me.SerialNoTitleLabel.Name = "SerialNoTitleLabel"
        '
        'UnitDataLabel
        '
        resources.ApplyResources(Me.UnitDataLabel, "UnitDataLabel")
        Me.UnitDataLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.UnitDataLabel.Name = "UnitDataLabel"
        '
        'AirConNetworkSettingsPanel
        '
        Me.AirConNetworkSettingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.AirConNetworkSettingsLabel)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.MaskIP2Text)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.GWIPText)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.Gatewayv4Label)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.SubnetMaskv4Label)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.PortText)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.IP2Text)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.BACnetPortv4Label)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.IPAddressv4Label)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.MACv4TitleLabel)
        Me.AirConNetworkSettingsPanel.Controls.Add(Me.MAC2Label)
        resources.ApplyResources(Me.AirConNetworkSettingsPanel, "AirConNetworkSettingsPanel")
        Me.AirConNetworkSettingsPanel.Name = "AirConNetworkSettingsPanel"
        '
        'AirConNetworkSettingsLabel
        '
        resources.ApplyResources(Me.AirConNetworkSettingsLabel, "AirConNetworkSettingsLabel")
        Me.AirConNetworkSettingsLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.AirConNetworkSettingsLabel.Name = "AirConNetworkSettingsLabel"
        '
        'MaskIP2Text
        '
        resources.ApplyResources(Me.MaskIP2Text, "MaskIP2Text")
        Me.MaskIP2Text.Name = "MaskIP2Text"
        '
        'GWIPText
        '
        resources.ApplyResources(Me.GWIPText, "GWIPText")
        Me.GWIPText.Name = "GWIPText"
        '
        'PortText
        '
        Me.PortText.BackColor = System.Drawing.SystemColors.Window
        Me.PortText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PortText, "PortText")
        Me.PortText.Name = "PortText"
        '
        'IP2Text
        '
        resources.ApplyResources(Me.IP2Text, "IP2Text")
        Me.IP2Text.Name = "IP2Text"
        '
        'MACLabel
        '
        resources.ApplyResources(Me.MACLabel, "MACLabel")
        Me.MACLabel.Name = "MACLabel"
        '
        'MACTitle2Label
        '
        resources.ApplyResources(Me.MACTitle2Label, "MACTitle2Label")
        Me.MACTitle2Label.Name = "MACTitle2Label"
        '
        'SubnetMask2Label
        '
        resources.ApplyResources(Me.SubnetMask2Label, "SubnetMask2Label")
        Me.SubnetMask2Label.Name = "SubnetMask2Label"
        '
        'IPAddress2Label
        '
        resources.ApplyResources(Me.IPAddress2Label, "IPAddress2Label")
        Me.IPAddress2Label.Name = "IPAddress2Label"
        '
        'ECPanel
        '
        Me.ECPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ECPanel.Controls.Add(Me.UseECCheck)
        resources.ApplyResources(Me.ECPanel, "ECPanel")
        Me.ECPanel.Name = "ECPanel"
        '
        'UseECCheck
        '
        Me.UseECCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseECCheck, "UseECCheck")
        Me.UseECCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseECCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseECCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseECCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseECCheck.myText = "Use Expansion Controller"
        Me.UseECCheck.Name = "UseECCheck"
        '
        'TimeMasterPanel
        '
        Me.TimeMasterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TimeMasterPanel.Controls.Add(Me.UseAirConSystemTimeSynchro)
        resources.ApplyResources(Me.TimeMasterPanel, "TimeMasterPanel")
        Me.TimeMasterPanel.Name = "TimeMasterPanel"
        '
        'UseAirConSystemTimeSynchro
        '
        Me.UseAirConSystemTimeSynchro.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UseAirConSystemTimeSynchro, "UseAirConSystemTimeSynchro")
        Me.UseAirConSystemTimeSynchro.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseAirConSystemTimeSynchro.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseAirConSystemTimeSynchro.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseAirConSystemTimeSynchro.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseAirConSystemTimeSynchro.myText = "Use Air Conditioning System Time Synchronization"
        Me.UseAirConSystemTimeSynchro.Name = "UseAirConSystemTimeSynchro"
        '
        'LAN1Panel
        '
        Me.LAN1Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LAN1Panel.Controls.Add(Me.MaskIPText)
        Me.LAN1Panel.Controls.Add(Me.IPText)
        Me.LAN1Panel.Controls.Add(Me.MACLabel)
        Me.LAN1Panel.Controls.Add(Me.MACTitle2Label)
        Me.LAN1Panel.Controls.Add(Me.SubnetMask2Label)
        Me.LAN1Panel.Controls.Add(Me.IPAddress2Label)
        Me.LAN1Panel.Controls.Add(Me.NetworkSettingsLabel)
        resources.ApplyResources(Me.LAN1Panel, "LAN1Panel")
        Me.LAN1Panel.Name = "LAN1Panel"
        '
        'MaskIPText
        '
        resources.ApplyResources(Me.MaskIPText, "MaskIPText")
        Me.MaskIPText.Name = "MaskIPText"
        '
        'IPText
        '
        resources.ApplyResources(Me.IPText, "IPText")
        Me.IPText.Name = "IPText"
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
        'BasicSystemForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.LAN1Panel)
        Me.Controls.Add(Me.TimeMasterPanel)
        Me.Controls.Add(Me.ECPanel)
        Me.Controls.Add(Me.AirConNetworkSettingsPanel)
        Me.Controls.Add(Me.UnitDataPanel)
        Me.Controls.Add(Me.UnitofTemperaturePanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BasicSystemForm"
        Me.ShowInTaskbar = False
        Me.UnitofTemperaturePanel.ResumeLayout(False)
        Me.UnitofTemperaturePanel.PerformLayout()
        Me.UnitDataPanel.ResumeLayout(False)
        Me.UnitDataPanel.PerformLayout()
        Me.AirConNetworkSettingsPanel.ResumeLayout(False)
        Me.AirConNetworkSettingsPanel.PerformLayout()
        Me.ECPanel.ResumeLayout(False)
        Me.TimeMasterPanel.ResumeLayout(False)
        Me.LAN1Panel.ResumeLayout(False)
        Me.LAN1Panel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Gatewayv4Label As System.Windows.Forms.Label
    Friend WithEvents SubnetMaskv4Label As System.Windows.Forms.Label
    Friend WithEvents IPAddressv4Label As System.Windows.Forms.Label
    Friend WithEvents NetworkSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents MACv4TitleLabel As System.Windows.Forms.Label
    Friend WithEvents UnitofTemperaturePanel As System.Windows.Forms.Panel
    Friend WithEvents degrees_CelsiusRadio As System.Windows.Forms.RadioButton
    Friend WithEvents degrees_FahrenheitRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UnitOfTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents UnitDataPanel As System.Windows.Forms.Panel
    Friend WithEvents ProgramVersionTitleLabel As System.Windows.Forms.Label
    Friend WithEvents SerialNoTitleLabel As System.Windows.Forms.Label
    Friend WithEvents UnitDataLabel As System.Windows.Forms.Label
    Friend WithEvents BACnetPortv4Label As System.Windows.Forms.Label
    Friend WithEvents MAC2Label As System.Windows.Forms.Label
    Friend WithEvents ProgramVersionLabel As System.Windows.Forms.Label
    Friend WithEvents SerialLabel As System.Windows.Forms.Label
    Friend WithEvents GWIPText As SetBACnet.IPTextBox
    Friend WithEvents MaskIP2Text As SetBACnet.IPTextBox
    Friend WithEvents IP2Text As SetBACnet.IPTextBox
    Friend WithEvents PortText As SetBACnet.NumericTextBox
    Friend WithEvents AirConNetworkSettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents MaskIPText As SetBACnet.IPTextBox
    Friend WithEvents IPText As SetBACnet.IPTextBox
    Friend WithEvents MACLabel As System.Windows.Forms.Label
    Friend WithEvents MACTitle2Label As System.Windows.Forms.Label
    Friend WithEvents SubnetMask2Label As System.Windows.Forms.Label
    Friend WithEvents IPAddress2Label As System.Windows.Forms.Label
    Friend WithEvents AirConNetworkSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents DBVersionLabel As System.Windows.Forms.Label
    Friend WithEvents DBVersionTitleLabel As System.Windows.Forms.Label
    Friend WithEvents ECPanel As System.Windows.Forms.Panel
    Friend WithEvents UseECCheck As SetBACnet.FlatCheckBox
    Friend WithEvents TimeMasterPanel As System.Windows.Forms.Panel
    Friend WithEvents UseAirConSystemTimeSynchro As SetBACnet.FlatCheckBox
    Friend WithEvents LAN1Panel As System.Windows.Forms.Panel
    Friend WithEvents BACnetVersionLabel As System.Windows.Forms.Label

End Class

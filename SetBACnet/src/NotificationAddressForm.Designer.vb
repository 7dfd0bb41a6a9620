<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificationAddressForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotificationAddressForm))
        Me.NotifyLabel = New System.Windows.Forms.Label
        Me.NotificationPanel = New System.Windows.Forms.Panel
        Me.NotificationTypePanel = New System.Windows.Forms.Panel
        Me.ConfirmedRadio = New System.Windows.Forms.RadioButton
        Me.UnconfirmedRadio = New System.Windows.Forms.RadioButton
        Me.NotificationTypeLabel = New System.Windows.Forms.Label
        Me.NotificationAddressLabel = New System.Windows.Forms.Label
        Me.ProcessIDLabel = New System.Windows.Forms.Label
        Me.NetworkNoLabel = New System.Windows.Forms.Label
        Me.DeviceIDLabel = New System.Windows.Forms.Label
        Me.NoLabel = New System.Windows.Forms.Label
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.ProcessIdentifierText = New SetBACnet.NumericTextBox
        Me.SelectButton = New SetBACnet.FlatButton
        Me.DeviceIDCombo = New SetBACnet.FlatComboBox
        Me.NetworkNoCombo = New SetBACnet.FlatComboBox
        Me.NotificationPanel.SuspendLayout()
        Me.NotificationTypePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyLabel
        '
        resources.ApplyResources(Me.NotifyLabel, "NotifyLabel")
        Me.NotifyLabel.Name = "NotifyLabel"
        '
        'NotificationPanel
        '
        Me.NotificationPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotificationPanel.Controls.Add(Me.ProcessIdentifierText)
        Me.NotificationPanel.Controls.Add(Me.SelectButton)
        Me.NotificationPanel.Controls.Add(Me.DeviceIDCombo)
        Me.NotificationPanel.Controls.Add(Me.NetworkNoCombo)
        Me.NotificationPanel.Controls.Add(Me.NotificationTypePanel)
        Me.NotificationPanel.Controls.Add(Me.NotificationAddressLabel)
        Me.NotificationPanel.Controls.Add(Me.ProcessIDLabel)
        Me.NotificationPanel.Controls.Add(Me.NetworkNoLabel)
        Me.NotificationPanel.Controls.Add(Me.DeviceIDLabel)
        resources.ApplyResources(Me.NotificationPanel, "NotificationPanel")
        Me.NotificationPanel.Name = "NotificationPanel"
        '
        'NotificationTypePanel
        '
        Me.NotificationTypePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotificationTypePanel.Controls.Add(Me.ConfirmedRadio)
        Me.NotificationTypePanel.Controls.Add(Me.UnconfirmedRadio)
        Me.NotificationTypePanel.Controls.Add(Me.NotificationTypeLabel)
        resources.ApplyResources(Me.NotificationTypePanel, "NotificationTypePanel")
        Me.NotificationTypePanel.Name = "NotificationTypePanel"
        '
        'ConfirmedRadio
        '
        resources.ApplyResources(Me.ConfirmedRadio, "ConfirmedRadio")
        Me.ConfirmedRadio.Name = "ConfirmedRadio"
        Me.ConfirmedRadio.UseVisualStyleBackColor = True
        '
        'UnconfirmedRadio
        '
        resources.ApplyResources(Me.UnconfirmedRadio, "UnconfirmedRadio")
        Me.UnconfirmedRadio.Checked = True
        Me.UnconfirmedRadio.Name = "UnconfirmedRadio"
        Me.UnconfirmedRadio.TabStop = True
        Me.UnconfirmedRadio.UseVisualStyleBackColor = True
        '
        'NotificationTypeLabel
        '
        resources.ApplyResources(Me.NotificationTypeLabel, "NotificationTypeLabel")
        Me.NotificationTypeLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NotificationTypeLabel.Name = "NotificationTypeLabel"
        '
        'NotificationAddressLabel
        '
        resources.ApplyResources(Me.NotificationAddressLabel, "NotificationAddressLabel")
        Me.NotificationAddressLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NotificationAddressLabel.Name = "NotificationAddressLabel"
        '
        'ProcessIDLabel
        '
        resources.ApplyResources(Me.ProcessIDLabel, "ProcessIDLabel")
        Me.ProcessIDLabel.Name = "ProcessIDLabel"
        '
        'NetworkNoLabel
        '
        resources.ApplyResources(Me.NetworkNoLabel, "NetworkNoLabel")
        Me.NetworkNoLabel.Name = "NetworkNoLabel"
        '
        'DeviceIDLabel
        '
        resources.ApplyResources(Me.DeviceIDLabel, "DeviceIDLabel")
        Me.DeviceIDLabel.Name = "DeviceIDLabel"
        '
        'NoLabel
        '
        resources.ApplyResources(Me.NoLabel, "NoLabel")
        Me.NoLabel.BackColor = System.Drawing.Color.Transparent
        Me.NoLabel.Name = "NoLabel"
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
        'ProcessIdentifierText
        '
        Me.ProcessIdentifierText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ProcessIdentifierText, "ProcessIdentifierText")
        Me.ProcessIdentifierText.Name = "ProcessIdentifierText"
        '
        'SelectButton
        '
        resources.ApplyResources(Me.SelectButton, "SelectButton")
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.UseVisualStyleBackColor = True
        '
        'DeviceIDCombo
        '
        Me.DeviceIDCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.DeviceIDCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.DeviceIDCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.DeviceIDCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.DeviceIDCombo, "DeviceIDCombo")
        Me.DeviceIDCombo.FormattingEnabled = True
        Me.DeviceIDCombo.Name = "DeviceIDCombo"
        '
        'NetworkNoCombo
        '
        Me.NetworkNoCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.NetworkNoCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.NetworkNoCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.NetworkNoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.NetworkNoCombo, "NetworkNoCombo")
        Me.NetworkNoCombo.FormattingEnabled = True
        Me.NetworkNoCombo.Name = "NetworkNoCombo"
        '
        'NotificationAddressForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NoLabel)
        Me.Controls.Add(Me.NotifyLabel)
        Me.Controls.Add(Me.NotificationPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotificationAddressForm"
        Me.ShowInTaskbar = False
        Me.NotificationPanel.ResumeLayout(False)
        Me.NotificationPanel.PerformLayout()
        Me.NotificationTypePanel.ResumeLayout(False)
        Me.NotificationTypePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyLabel As System.Windows.Forms.Label
    Friend WithEvents NotificationPanel As System.Windows.Forms.Panel
    Friend WithEvents NotificationTypePanel As System.Windows.Forms.Panel
    Friend WithEvents ConfirmedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents UnconfirmedRadio As System.Windows.Forms.RadioButton
    Friend WithEvents NotificationTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NotificationAddressLabel As System.Windows.Forms.Label
    Friend WithEvents ProcessIDLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkNoLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceIDLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceIDCombo As SetBACnet.FlatComboBox
    Friend WithEvents NetworkNoCombo As SetBACnet.FlatComboBox
    Friend WithEvents NoLabel As System.Windows.Forms.Label
    Friend WithEvents SelectButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents ProcessIdentifierText As SetBACnet.NumericTextBox

End Class

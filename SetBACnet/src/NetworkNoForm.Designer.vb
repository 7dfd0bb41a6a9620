<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkNoForm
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NetworkNoForm))
        Me.NetworkTypeLabel = New System.Windows.Forms.Label
        Me.NetworkNoLabel = New System.Windows.Forms.Label
        Me.IPAddressLabel = New System.Windows.Forms.Label
        Me.PortLabel = New System.Windows.Forms.Label
        Me.BACnetRouterPanel = New System.Windows.Forms.Panel
        Me.BACnetRouterLabel = New System.Windows.Forms.Label
        Me.PortNoText = New SetBACnet.NumericTextBox
        Me.RouterIpText = New SetBACnet.IPTextBox
        Me.NetworkTypeCombo = New SetBACnet.FlatComboBox
        Me.NetworkNoText = New SetBACnet.NumericTextBox
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.BACnetRouterPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetworkTypeLabel
        '
        Me.NetworkTypeLabel.AccessibleDescription = Nothing
        Me.NetworkTypeLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.NetworkTypeLabel, "NetworkTypeLabel")
        Me.NetworkTypeLabel.Font = Nothing
        Me.NetworkTypeLabel.Name = "NetworkTypeLabel"
        '
        'NetworkNoLabel
        '
        Me.NetworkNoLabel.AccessibleDescription = Nothing
        Me.NetworkNoLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.NetworkNoLabel, "NetworkNoLabel")
        Me.NetworkNoLabel.Font = Nothing
        Me.NetworkNoLabel.Name = "NetworkNoLabel"
        '
        'IPAddressLabel
        '
        Me.IPAddressLabel.AccessibleDescription = Nothing
        Me.IPAddressLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.IPAddressLabel, "IPAddressLabel")
        Me.IPAddressLabel.Font = Nothing
        Me.IPAddressLabel.Name = "IPAddressLabel"
        '
        'PortLabel
        '
        Me.PortLabel.AccessibleDescription = Nothing
        Me.PortLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.PortLabel, "PortLabel")
        Me.PortLabel.Font = Nothing
        Me.PortLabel.Name = "PortLabel"
        '
        'BACnetRouterPanel
        '
        Me.BACnetRouterPanel.AccessibleDescription = Nothing
        Me.BACnetRouterPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.BACnetRouterPanel, "BACnetRouterPanel")
        Me.BACnetRouterPanel.BackgroundImage = Nothing
        Me.BACnetRouterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BACnetRouterPanel.Controls.Add(Me.BACnetRouterLabel)
        Me.BACnetRouterPanel.Controls.Add(Me.PortNoText)
        Me.BACnetRouterPanel.Controls.Add(Me.PortLabel)
        Me.BACnetRouterPanel.Controls.Add(Me.IPAddressLabel)
        Me.BACnetRouterPanel.Controls.Add(Me.RouterIpText)
        Me.BACnetRouterPanel.Font = Nothing
        Me.BACnetRouterPanel.Name = "BACnetRouterPanel"
        '
        'BACnetRouterLabel
        '
        Me.BACnetRouterLabel.AccessibleDescription = Nothing
        Me.BACnetRouterLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.BACnetRouterLabel, "BACnetRouterLabel")
        Me.BACnetRouterLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.BACnetRouterLabel.Font = Nothing
        Me.BACnetRouterLabel.Name = "BACnetRouterLabel"
        '
        'PortNoText
        '
        Me.PortNoText.AccessibleDescription = Nothing
        Me.PortNoText.AccessibleName = Nothing
        resources.ApplyResources(Me.PortNoText, "PortNoText")
        Me.PortNoText.BackgroundImage = Nothing
        Me.PortNoText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PortNoText.Font = Nothing
        Me.PortNoText.Name = "PortNoText"
        Me.PortNoText.ReadOnly = True
        '
        'RouterIpText
        '
        Me.RouterIpText.AccessibleDescription = Nothing
        Me.RouterIpText.AccessibleName = Nothing
        resources.ApplyResources(Me.RouterIpText, "RouterIpText")
        Me.RouterIpText.BackgroundImage = Nothing
        Me.RouterIpText.Font = Nothing
        Me.RouterIpText.Name = "RouterIpText"
        '
        'NetworkTypeCombo
        '
        Me.NetworkTypeCombo.AccessibleDescription = Nothing
        Me.NetworkTypeCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.NetworkTypeCombo, "NetworkTypeCombo")
        Me.NetworkTypeCombo.BackgroundImage = Nothing
        Me.NetworkTypeCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.NetworkTypeCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.NetworkTypeCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.NetworkTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NetworkTypeCombo.Font = Nothing
        Me.NetworkTypeCombo.FormattingEnabled = True
        Me.NetworkTypeCombo.Name = "NetworkTypeCombo"
        '
        'NetworkNoText
        '
        Me.NetworkNoText.AccessibleDescription = Nothing
        Me.NetworkNoText.AccessibleName = Nothing
        resources.ApplyResources(Me.NetworkNoText, "NetworkNoText")
        Me.NetworkNoText.BackgroundImage = Nothing
        Me.NetworkNoText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NetworkNoText.Font = Nothing
        Me.NetworkNoText.Name = "NetworkNoText"
        '
        'NGButton
        '
        Me.NGButton.AccessibleDescription = Nothing
        Me.NGButton.AccessibleName = Nothing
        resources.ApplyResources(Me.NGButton, "NGButton")
        Me.NGButton.BackgroundImage = Nothing
        Me.NGButton.Font = Nothing
        Me.NGButton.Name = "NGButton"
        Me.NGButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.AccessibleDescription = Nothing
        Me.OKButton.AccessibleName = Nothing
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.BackgroundImage = Nothing
        Me.OKButton.Font = Nothing
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'NetworkNoForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.NetworkTypeCombo)
        Me.Controls.Add(Me.BACnetRouterPanel)
        Me.Controls.Add(Me.NetworkNoText)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.NetworkNoLabel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NetworkTypeLabel)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NetworkNoForm"
        Me.ShowInTaskbar = False
        Me.BACnetRouterPanel.ResumeLayout(False)
        Me.BACnetRouterPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NetworkTypeLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkNoLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkTypeCombo As SetBACnet.FlatComboBox
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NetworkNoText As SetBACnet.NumericTextBox
    Friend WithEvents IPAddressLabel As System.Windows.Forms.Label
    Friend WithEvents RouterIpText As SetBACnet.IPTextBox
    Friend WithEvents PortNoText As SetBACnet.NumericTextBox
    Friend WithEvents PortLabel As System.Windows.Forms.Label
    Friend WithEvents BACnetRouterPanel As System.Windows.Forms.Panel
    Friend WithEvents BACnetRouterLabel As System.Windows.Forms.Label
End Class

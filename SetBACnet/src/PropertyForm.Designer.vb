<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PropertyForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PropertyForm))
        Me.NetworkSettingsPanel = New System.Windows.Forms.Panel()
        Me.PortText = New SetBACnet.NumericTextBox()
        Me.PortNoLabel = New System.Windows.Forms.Label()
        Me.IpText = New SetBACnet.IPTextBox()
        Me.IPAddressLabel = New System.Windows.Forms.Label()
        Me.NetworkSettingsLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.NetworkSettingsPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetworkSettingsPanel
        '
        Me.NetworkSettingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NetworkSettingsPanel.Controls.Add(Me.PortText)
        Me.NetworkSettingsPanel.Controls.Add(Me.PortNoLabel)
        Me.NetworkSettingsPanel.Controls.Add(Me.IpText)
        Me.NetworkSettingsPanel.Controls.Add(Me.IPAddressLabel)
        Me.NetworkSettingsPanel.Controls.Add(Me.NetworkSettingsLabel)
        resources.ApplyResources(Me.NetworkSettingsPanel, "NetworkSettingsPanel")
        Me.NetworkSettingsPanel.Name = "NetworkSettingsPanel"
        '
        'PortText
        '
        Me.PortText.BackColor = System.Drawing.SystemColors.Control
        Me.PortText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PortText, "PortText")
        Me.PortText.Name = "PortText"
        Me.PortText.ReadOnly = True
        '
        'PortNoLabel
        '
        resources.ApplyResources(Me.PortNoLabel, "PortNoLabel")
        Me.PortNoLabel.Name = "PortNoLabel"
        '
        'IpText
        '
        resources.ApplyResources(Me.IpText, "IpText")
        Me.IpText.Name = "IpText"
        '
        'IPAddressLabel
        '
        resources.ApplyResources(Me.IPAddressLabel, "IPAddressLabel")
        Me.IPAddressLabel.Name = "IPAddressLabel"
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
        'PropertyForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.NetworkSettingsPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PropertyForm"
        Me.ShowInTaskbar = False
        Me.NetworkSettingsPanel.ResumeLayout(False)
        Me.NetworkSettingsPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NGButton As FlatButton
    Friend WithEvents OKButton As FlatButton
    Friend WithEvents NetworkSettingsPanel As System.Windows.Forms.Panel
    Friend WithEvents IPAddressLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkSettingsLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents IpText As SetBACnet.IPTextBox
    Friend WithEvents PortText As SetBACnet.NumericTextBox
    Friend WithEvents PortNoLabel As System.Windows.Forms.Label
End Class

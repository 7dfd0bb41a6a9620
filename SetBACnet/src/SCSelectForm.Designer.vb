<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SCSelectForm
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SCSelectForm))
        Me.AddressPanel = New System.Windows.Forms.Panel
        Me.ZeroLabel = New System.Windows.Forms.Label
        Me.GroupNameLabel = New System.Windows.Forms.Label
        Me.NoLabel = New System.Windows.Forms.Label
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.AddressPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'AddressPanel
        '
        Me.AddressPanel.AccessibleDescription = Nothing
        Me.AddressPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.AddressPanel, "AddressPanel")
        Me.AddressPanel.BackColor = System.Drawing.Color.Transparent
        Me.AddressPanel.BackgroundImage = Nothing
        Me.AddressPanel.Controls.Add(Me.ZeroLabel)
        Me.AddressPanel.Font = Nothing
        Me.AddressPanel.Name = "AddressPanel"
        '
        'ZeroLabel
        '
        Me.ZeroLabel.AccessibleDescription = Nothing
        Me.ZeroLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.ZeroLabel, "ZeroLabel")
        Me.ZeroLabel.Font = Nothing
        Me.ZeroLabel.Name = "ZeroLabel"
        '
        'GroupNameLabel
        '
        Me.GroupNameLabel.AccessibleDescription = Nothing
        Me.GroupNameLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupNameLabel, "GroupNameLabel")
        Me.GroupNameLabel.Name = "GroupNameLabel"
        '
        'NoLabel
        '
        Me.NoLabel.AccessibleDescription = Nothing
        Me.NoLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.NoLabel, "NoLabel")
        Me.NoLabel.Name = "NoLabel"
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
        'SCSelectForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NoLabel)
        Me.Controls.Add(Me.GroupNameLabel)
        Me.Controls.Add(Me.AddressPanel)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SCSelectForm"
        Me.ShowInTaskbar = False
        Me.AddressPanel.ResumeLayout(False)
        Me.AddressPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddressPanel As System.Windows.Forms.Panel
    Friend WithEvents ZeroLabel As System.Windows.Forms.Label
    Friend WithEvents GroupNameLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NoLabel As System.Windows.Forms.Label
End Class

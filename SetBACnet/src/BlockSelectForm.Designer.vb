<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BlockSelectForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BlockSelectForm))
        Me.NoLabel = New System.Windows.Forms.Label()
        Me.AddressPanel = New System.Windows.Forms.Panel()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.SuspendLayout()
        '
        'NoLabel
        '
        Me.NoLabel.AccessibleDescription = Nothing
        Me.NoLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.NoLabel, "NoLabel")
        Me.NoLabel.ForeColor = System.Drawing.Color.Black
        Me.NoLabel.Name = "NoLabel"
        '
        'AddressPanel
        '
        Me.AddressPanel.AccessibleDescription = Nothing
        Me.AddressPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.AddressPanel, "AddressPanel")
        Me.AddressPanel.BackgroundImage = Nothing
        Me.AddressPanel.Font = Nothing
        Me.AddressPanel.Name = "AddressPanel"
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
        'BlockSelectForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.NoLabel)
        Me.Controls.Add(Me.AddressPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BlockSelectForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NoLabel As System.Windows.Forms.Label
    Friend WithEvents AddressPanel As System.Windows.Forms.Panel
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
End Class

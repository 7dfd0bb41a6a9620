<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RCSelectForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RCSelectForm))
        Me.AddressPanel = New System.Windows.Forms.Panel()
        Me.GroupNameLabel = New System.Windows.Forms.Label()
        Me.NoLabel = New System.Windows.Forms.Label()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.SuspendLayout()
        '
        'AddressPanel
        '
        resources.ApplyResources(Me.AddressPanel, "AddressPanel")
        Me.AddressPanel.Name = "AddressPanel"
        '
        'GroupNameLabel
        '
        resources.ApplyResources(Me.GroupNameLabel, "GroupNameLabel")
        Me.GroupNameLabel.Name = "GroupNameLabel"
        '
        'NoLabel
        '
        resources.ApplyResources(Me.NoLabel, "NoLabel")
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
        'RCSelectForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NoLabel)
        Me.Controls.Add(Me.GroupNameLabel)
        Me.Controls.Add(Me.AddressPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RCSelectForm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AddressPanel As System.Windows.Forms.Panel
    Friend WithEvents GroupNameLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NoLabel As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForcedOffReset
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ForcedOffReset))
    Me.TitleLabel = New System.Windows.Forms.Label()
    Me.ForcedOffResetPanel = New System.Windows.Forms.Panel()
    Me.ForcedOffResetLabel = New System.Windows.Forms.Label()
    Me.NGButton = New SetBACnet.FlatButton()
    Me.OKButton = New SetBACnet.FlatButton()
    Me.ForcedOffResetButton = New SetBACnet.FlatButton()
    Me.ForcedOffResetPanel.SuspendLayout()
    Me.SuspendLayout()
    '
    'TitleLabel
    '
    resources.ApplyResources(Me.TitleLabel, "TitleLabel")
    Me.TitleLabel.Name = "TitleLabel"
    '
    'ForcedOffResetPanel
    '
    Me.ForcedOffResetPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.ForcedOffResetPanel.Controls.Add(Me.ForcedOffResetButton)
    Me.ForcedOffResetPanel.Controls.Add(Me.ForcedOffResetLabel)
    resources.ApplyResources(Me.ForcedOffResetPanel, "ForcedOffResetPanel")
    Me.ForcedOffResetPanel.Name = "ForcedOffResetPanel"
    '
    'ForcedOffResetLabel
    '
    resources.ApplyResources(Me.ForcedOffResetLabel, "ForcedOffResetLabel")
    Me.ForcedOffResetLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
    Me.ForcedOffResetLabel.Name = "ForcedOffResetLabel"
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
    'ForcedOffResetButton
    '
    resources.ApplyResources(Me.ForcedOffResetButton, "ForcedOffResetButton")
    Me.ForcedOffResetButton.Name = "ForcedOffResetButton"
    Me.ForcedOffResetButton.UseVisualStyleBackColor = True
    '
    'ForcedOffReset
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ControlBox = False
    Me.Controls.Add(Me.NGButton)
    Me.Controls.Add(Me.OKButton)
    Me.Controls.Add(Me.ForcedOffResetPanel)
    Me.Controls.Add(Me.TitleLabel)
    Me.Name = "ForcedOffReset"
    Me.ForcedOffResetPanel.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ForcedOffResetPanel As System.Windows.Forms.Panel
    Friend WithEvents ForcedOffResetButton As SetBACnet.FlatButton
    Friend WithEvents ForcedOffResetLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
End Class

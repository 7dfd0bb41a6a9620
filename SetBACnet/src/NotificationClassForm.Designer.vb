<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificationClassForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotificationClassForm))
        Me.ClassIDLabel = New System.Windows.Forms.Label
        Me.OffnormalLabel = New System.Windows.Forms.Label
        Me.FaultLabel = New System.Windows.Forms.Label
        Me.NormalLabel = New System.Windows.Forms.Label
        Me.PriorityLabel = New System.Windows.Forms.Label
        Me.PNormalText = New SetBACnet.NumericTextBox
        Me.PFaultText = New SetBACnet.NumericTextBox
        Me.POffnormalText = New SetBACnet.NumericTextBox
        Me.ClassIDText = New SetBACnet.NumericTextBox
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.SuspendLayout()
        '
        'ClassIDLabel
        '
        Me.ClassIDLabel.AccessibleDescription = Nothing
        Me.ClassIDLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.ClassIDLabel, "ClassIDLabel")
        Me.ClassIDLabel.Font = Nothing
        Me.ClassIDLabel.Name = "ClassIDLabel"
        '
        'OffnormalLabel
        '
        Me.OffnormalLabel.AccessibleDescription = Nothing
        Me.OffnormalLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.OffnormalLabel, "OffnormalLabel")
        Me.OffnormalLabel.Font = Nothing
        Me.OffnormalLabel.Name = "OffnormalLabel"
        '
        'FaultLabel
        '
        Me.FaultLabel.AccessibleDescription = Nothing
        Me.FaultLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.FaultLabel, "FaultLabel")
        Me.FaultLabel.Font = Nothing
        Me.FaultLabel.Name = "FaultLabel"
        '
        'NormalLabel
        '
        Me.NormalLabel.AccessibleDescription = Nothing
        Me.NormalLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.NormalLabel, "NormalLabel")
        Me.NormalLabel.Font = Nothing
        Me.NormalLabel.Name = "NormalLabel"
        '
        'PriorityLabel
        '
        Me.PriorityLabel.AccessibleDescription = Nothing
        Me.PriorityLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.PriorityLabel, "PriorityLabel")
        Me.PriorityLabel.Font = Nothing
        Me.PriorityLabel.Name = "PriorityLabel"
        '
        'PNormalText
        '
        Me.PNormalText.AccessibleDescription = Nothing
        Me.PNormalText.AccessibleName = Nothing
        resources.ApplyResources(Me.PNormalText, "PNormalText")
        Me.PNormalText.BackgroundImage = Nothing
        Me.PNormalText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNormalText.Font = Nothing
        Me.PNormalText.Name = "PNormalText"
        '
        'PFaultText
        '
        Me.PFaultText.AccessibleDescription = Nothing
        Me.PFaultText.AccessibleName = Nothing
        resources.ApplyResources(Me.PFaultText, "PFaultText")
        Me.PFaultText.BackgroundImage = Nothing
        Me.PFaultText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PFaultText.Font = Nothing
        Me.PFaultText.Name = "PFaultText"
        '
        'POffnormalText
        '
        Me.POffnormalText.AccessibleDescription = Nothing
        Me.POffnormalText.AccessibleName = Nothing
        resources.ApplyResources(Me.POffnormalText, "POffnormalText")
        Me.POffnormalText.BackgroundImage = Nothing
        Me.POffnormalText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.POffnormalText.Font = Nothing
        Me.POffnormalText.Name = "POffnormalText"
        '
        'ClassIDText
        '
        Me.ClassIDText.AccessibleDescription = Nothing
        Me.ClassIDText.AccessibleName = Nothing
        resources.ApplyResources(Me.ClassIDText, "ClassIDText")
        Me.ClassIDText.BackgroundImage = Nothing
        Me.ClassIDText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClassIDText.Font = Nothing
        Me.ClassIDText.Name = "ClassIDText"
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
        'NotificationClassForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.PNormalText)
        Me.Controls.Add(Me.PFaultText)
        Me.Controls.Add(Me.POffnormalText)
        Me.Controls.Add(Me.ClassIDText)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.PriorityLabel)
        Me.Controls.Add(Me.NormalLabel)
        Me.Controls.Add(Me.FaultLabel)
        Me.Controls.Add(Me.OffnormalLabel)
        Me.Controls.Add(Me.ClassIDLabel)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotificationClassForm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClassIDLabel As System.Windows.Forms.Label
    Friend WithEvents OffnormalLabel As System.Windows.Forms.Label
    Friend WithEvents FaultLabel As System.Windows.Forms.Label
    Friend WithEvents NormalLabel As System.Windows.Forms.Label
    Friend WithEvents PriorityLabel As System.Windows.Forms.Label
    Friend WithEvents NGButton As FlatButton
    Friend WithEvents OKButton As FlatButton
    Friend WithEvents ClassIDText As SetBACnet.NumericTextBox
    Friend WithEvents POffnormalText As SetBACnet.NumericTextBox
    Friend WithEvents PFaultText As SetBACnet.NumericTextBox
    Friend WithEvents PNormalText As SetBACnet.NumericTextBox
End Class

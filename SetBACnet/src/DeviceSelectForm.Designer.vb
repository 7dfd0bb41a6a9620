<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceSelectForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceSelectForm))
        Me.NetworkNoLabel = New System.Windows.Forms.Label()
        Me.DeviceIDLabel = New System.Windows.Forms.Label()
        Me.SelectButton = New SetBACnet.FlatButton()
        Me.DeviceIDCombo = New SetBACnet.FlatComboBox()
        Me.NetworkNoCombo = New SetBACnet.FlatComboBox()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.SuspendLayout()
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
        'DeviceSelectForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.SelectButton)
        Me.Controls.Add(Me.DeviceIDCombo)
        Me.Controls.Add(Me.NetworkNoCombo)
        Me.Controls.Add(Me.NetworkNoLabel)
        Me.Controls.Add(Me.DeviceIDLabel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeviceSelectForm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents SelectButton As SetBACnet.FlatButton
    Friend WithEvents DeviceIDCombo As SetBACnet.FlatComboBox
    Friend WithEvents NetworkNoCombo As SetBACnet.FlatComboBox
    Friend WithEvents NetworkNoLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceIDLabel As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotifySettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NotifySettingsForm))
        Me.ObjectNameLabel = New System.Windows.Forms.Label()
        Me.COVPanel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.COVIncrementText = New SetBACnet.NumericTextBox()
        Me.COVSelectButton = New SetBACnet.FlatButton()
        Me.COVNoCombo = New SetBACnet.FlatComboBox()
        Me.UnitLabel = New System.Windows.Forms.Label()
        Me.UseCOVCheck = New SetBACnet.FlatCheckBox()
        Me.COVIncrementLabel = New System.Windows.Forms.Label()
        Me.COVNoLabel = New System.Windows.Forms.Label()
        Me.EventPanel = New System.Windows.Forms.Panel()
        Me.NotificationClassIDCombo = New SetBACnet.FlatComboBox()
        Me.NotifyTypePanel = New System.Windows.Forms.Panel()
        Me.EventRadio = New System.Windows.Forms.RadioButton()
        Me.AlarmRadio = New System.Windows.Forms.RadioButton()
        Me.NotifyTypeLabel = New System.Windows.Forms.Label()
        Me.Event_EnablePanel = New System.Windows.Forms.Panel()
        Me.To_NormalCheck = New SetBACnet.FlatCheckBox()
        Me.To_FaultCheck = New SetBACnet.FlatCheckBox()
        Me.To_OffnormalCheck = New SetBACnet.FlatCheckBox()
        Me.Event_EnableLabel = New System.Windows.Forms.Label()
        Me.UseEventCheck = New SetBACnet.FlatCheckBox()
        Me.ClassIDLabel = New System.Windows.Forms.Label()
        Me.ClassIDSelectButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.COVPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EventPanel.SuspendLayout()
        Me.NotifyTypePanel.SuspendLayout()
        Me.Event_EnablePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ObjectNameLabel
        '
        resources.ApplyResources(Me.ObjectNameLabel, "ObjectNameLabel")
        Me.ObjectNameLabel.Name = "ObjectNameLabel"
        '
        'COVPanel
        '
        Me.COVPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.COVPanel.Controls.Add(Me.PictureBox1)
        Me.COVPanel.Controls.Add(Me.COVIncrementText)
        Me.COVPanel.Controls.Add(Me.COVSelectButton)
        Me.COVPanel.Controls.Add(Me.COVNoCombo)
        Me.COVPanel.Controls.Add(Me.UnitLabel)
        Me.COVPanel.Controls.Add(Me.UseCOVCheck)
        Me.COVPanel.Controls.Add(Me.COVIncrementLabel)
        Me.COVPanel.Controls.Add(Me.COVNoLabel)
        resources.ApplyResources(Me.COVPanel, "COVPanel")
        Me.COVPanel.Name = "COVPanel"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'COVIncrementText
        '
        Me.COVIncrementText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.COVIncrementText.EnableDecimalPlaces = True
        resources.ApplyResources(Me.COVIncrementText, "COVIncrementText")
        Me.COVIncrementText.Name = "COVIncrementText"
        '
        'COVSelectButton
        '
        resources.ApplyResources(Me.COVSelectButton, "COVSelectButton")
        Me.COVSelectButton.Name = "COVSelectButton"
        Me.COVSelectButton.UseVisualStyleBackColor = True
        '
        'COVNoCombo
        '
        Me.COVNoCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.COVNoCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.COVNoCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.COVNoCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.COVNoCombo, "COVNoCombo")
        Me.COVNoCombo.FormattingEnabled = True
        Me.COVNoCombo.Name = "COVNoCombo"
        '
        'UnitLabel
        '
        resources.ApplyResources(Me.UnitLabel, "UnitLabel")
        Me.UnitLabel.Name = "UnitLabel"
        '
        'UseCOVCheck
        '
        resources.ApplyResources(Me.UseCOVCheck, "UseCOVCheck")
        Me.UseCOVCheck.BackColor = System.Drawing.Color.White
        Me.UseCOVCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseCOVCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseCOVCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseCOVCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseCOVCheck.myPaddingLeft = 4
        Me.UseCOVCheck.myText = "COV通告の使用"
        Me.UseCOVCheck.Name = "UseCOVCheck"
        '
        'COVIncrementLabel
        '
        resources.ApplyResources(Me.COVIncrementLabel, "COVIncrementLabel")
        Me.COVIncrementLabel.Name = "COVIncrementLabel"
        '
        'COVNoLabel
        '
        resources.ApplyResources(Me.COVNoLabel, "COVNoLabel")
        Me.COVNoLabel.Name = "COVNoLabel"
        '
        'EventPanel
        '
        Me.EventPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EventPanel.Controls.Add(Me.NotificationClassIDCombo)
        Me.EventPanel.Controls.Add(Me.NotifyTypePanel)
        Me.EventPanel.Controls.Add(Me.Event_EnablePanel)
        Me.EventPanel.Controls.Add(Me.UseEventCheck)
        Me.EventPanel.Controls.Add(Me.ClassIDLabel)
        Me.EventPanel.Controls.Add(Me.ClassIDSelectButton)
        resources.ApplyResources(Me.EventPanel, "EventPanel")
        Me.EventPanel.Name = "EventPanel"
        '
        'NotificationClassIDCombo
        '
        Me.NotificationClassIDCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.NotificationClassIDCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.NotificationClassIDCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.NotificationClassIDCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.NotificationClassIDCombo, "NotificationClassIDCombo")
        Me.NotificationClassIDCombo.FormattingEnabled = True
        Me.NotificationClassIDCombo.Name = "NotificationClassIDCombo"
        '
        'NotifyTypePanel
        '
        Me.NotifyTypePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotifyTypePanel.Controls.Add(Me.EventRadio)
        Me.NotifyTypePanel.Controls.Add(Me.AlarmRadio)
        Me.NotifyTypePanel.Controls.Add(Me.NotifyTypeLabel)
        resources.ApplyResources(Me.NotifyTypePanel, "NotifyTypePanel")
        Me.NotifyTypePanel.Name = "NotifyTypePanel"
        '
        'EventRadio
        '
        resources.ApplyResources(Me.EventRadio, "EventRadio")
        Me.EventRadio.Name = "EventRadio"
        Me.EventRadio.UseVisualStyleBackColor = True
        '
        'AlarmRadio
        '
        resources.ApplyResources(Me.AlarmRadio, "AlarmRadio")
        Me.AlarmRadio.Checked = True
        Me.AlarmRadio.Name = "AlarmRadio"
        Me.AlarmRadio.TabStop = True
        Me.AlarmRadio.UseVisualStyleBackColor = True
        '
        'NotifyTypeLabel
        '
        resources.ApplyResources(Me.NotifyTypeLabel, "NotifyTypeLabel")
        Me.NotifyTypeLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NotifyTypeLabel.Name = "NotifyTypeLabel"
        '
        'Event_EnablePanel
        '
        Me.Event_EnablePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Event_EnablePanel.Controls.Add(Me.To_NormalCheck)
        Me.Event_EnablePanel.Controls.Add(Me.To_FaultCheck)
        Me.Event_EnablePanel.Controls.Add(Me.To_OffnormalCheck)
        Me.Event_EnablePanel.Controls.Add(Me.Event_EnableLabel)
        resources.ApplyResources(Me.Event_EnablePanel, "Event_EnablePanel")
        Me.Event_EnablePanel.Name = "Event_EnablePanel"
        '
        'To_NormalCheck
        '
        Me.To_NormalCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.To_NormalCheck, "To_NormalCheck")
        Me.To_NormalCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.To_NormalCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.To_NormalCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.To_NormalCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.To_NormalCheck.myText = "To-Normal"
        Me.To_NormalCheck.Name = "To_NormalCheck"
        '
        'To_FaultCheck
        '
        Me.To_FaultCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.To_FaultCheck, "To_FaultCheck")
        Me.To_FaultCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.To_FaultCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.To_FaultCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.To_FaultCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.To_FaultCheck.myText = "To-Fault"
        Me.To_FaultCheck.Name = "To_FaultCheck"
        '
        'To_OffnormalCheck
        '
        Me.To_OffnormalCheck.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.To_OffnormalCheck, "To_OffnormalCheck")
        Me.To_OffnormalCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.To_OffnormalCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.To_OffnormalCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.To_OffnormalCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.To_OffnormalCheck.myText = "To-Offnormal"
        Me.To_OffnormalCheck.Name = "To_OffnormalCheck"
        '
        'Event_EnableLabel
        '
        resources.ApplyResources(Me.Event_EnableLabel, "Event_EnableLabel")
        Me.Event_EnableLabel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Event_EnableLabel.Name = "Event_EnableLabel"
        '
        'UseEventCheck
        '
        resources.ApplyResources(Me.UseEventCheck, "UseEventCheck")
        Me.UseEventCheck.BackColor = System.Drawing.Color.White
        Me.UseEventCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseEventCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseEventCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseEventCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseEventCheck.myPaddingLeft = 4
        Me.UseEventCheck.myText = "Event通告の使用"
        Me.UseEventCheck.Name = "UseEventCheck"
        '
        'ClassIDLabel
        '
        resources.ApplyResources(Me.ClassIDLabel, "ClassIDLabel")
        Me.ClassIDLabel.Name = "ClassIDLabel"
        '
        'ClassIDSelectButton
        '
        resources.ApplyResources(Me.ClassIDSelectButton, "ClassIDSelectButton")
        Me.ClassIDSelectButton.Name = "ClassIDSelectButton"
        Me.ClassIDSelectButton.UseVisualStyleBackColor = True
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
        'NotifySettingsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.EventPanel)
        Me.Controls.Add(Me.COVPanel)
        Me.Controls.Add(Me.ObjectNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NotifySettingsForm"
        Me.ShowInTaskbar = False
        Me.COVPanel.ResumeLayout(False)
        Me.COVPanel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EventPanel.ResumeLayout(False)
        Me.EventPanel.PerformLayout()
        Me.NotifyTypePanel.ResumeLayout(False)
        Me.NotifyTypePanel.PerformLayout()
        Me.Event_EnablePanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ObjectNameLabel As System.Windows.Forms.Label
    Friend WithEvents COVPanel As System.Windows.Forms.Panel
    Friend WithEvents COVIncrementLabel As System.Windows.Forms.Label
    Friend WithEvents COVNoLabel As System.Windows.Forms.Label
    Friend WithEvents UseCOVCheck As SetBACnet.FlatCheckBox
    Friend WithEvents UnitLabel As System.Windows.Forms.Label
    Friend WithEvents EventPanel As System.Windows.Forms.Panel
    Friend WithEvents UseEventCheck As SetBACnet.FlatCheckBox
    Friend WithEvents ClassIDLabel As System.Windows.Forms.Label
    Friend WithEvents Event_EnablePanel As System.Windows.Forms.Panel
    Friend WithEvents To_NormalCheck As SetBACnet.FlatCheckBox
    Friend WithEvents To_FaultCheck As SetBACnet.FlatCheckBox
    Friend WithEvents To_OffnormalCheck As SetBACnet.FlatCheckBox
    Friend WithEvents Event_EnableLabel As System.Windows.Forms.Label
    Friend WithEvents NotifyTypePanel As System.Windows.Forms.Panel
    Friend WithEvents EventRadio As System.Windows.Forms.RadioButton
    Friend WithEvents AlarmRadio As System.Windows.Forms.RadioButton
    Friend WithEvents COVNoCombo As SetBACnet.FlatComboBox
    Friend WithEvents NotificationClassIDCombo As SetBACnet.FlatComboBox
    Friend WithEvents NotifyTypeLabel As System.Windows.Forms.Label
    Friend WithEvents COVSelectButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents ClassIDSelectButton As SetBACnet.FlatButton
    Friend WithEvents COVIncrementText As SetBACnet.NumericTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeForm
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateTimeForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.DateandTimePanel = New System.Windows.Forms.Panel()
        Me.RefreshButton = New SetBACnet.FlatButton()
        Me.SaveSettingsButton = New SetBACnet.FlatButton()
        Me.SepLabel4 = New System.Windows.Forms.Label()
        Me.SepLabel3 = New System.Windows.Forms.Label()
        Me.SecondText = New SetBACnet.NumericTextBox()
        Me.SecondUpDown = New SetBACnet.FlatUpDownButton()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.MinuteText = New SetBACnet.NumericTextBox()
        Me.MinuteUpDown = New SetBACnet.FlatUpDownButton()
        Me.HourText = New SetBACnet.NumericTextBox()
        Me.HourUpDown = New SetBACnet.FlatUpDownButton()
        Me.MinuteLabel = New System.Windows.Forms.Label()
        Me.HourLabel = New System.Windows.Forms.Label()
        Me.SepLabel2 = New System.Windows.Forms.Label()
        Me.SepLabel1 = New System.Windows.Forms.Label()
        Me.YearText = New SetBACnet.NumericTextBox()
        Me.YearUpDown = New SetBACnet.FlatUpDownButton()
        Me.YearLabel = New System.Windows.Forms.Label()
        Me.MonthText = New SetBACnet.NumericTextBox()
        Me.MonthUpDown = New SetBACnet.FlatUpDownButton()
        Me.DayText = New SetBACnet.NumericTextBox()
        Me.DayUpDown = New SetBACnet.FlatUpDownButton()
        Me.MonthLabel = New System.Windows.Forms.Label()
        Me.DayLabel = New System.Windows.Forms.Label()
        Me.DateandTimeLabel = New System.Windows.Forms.Label()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.DateandTimePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'DateandTimePanel
        '
        Me.DateandTimePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DateandTimePanel.Controls.Add(Me.RefreshButton)
        Me.DateandTimePanel.Controls.Add(Me.SaveSettingsButton)
        Me.DateandTimePanel.Controls.Add(Me.SepLabel4)
        Me.DateandTimePanel.Controls.Add(Me.SepLabel3)
        Me.DateandTimePanel.Controls.Add(Me.SecondText)
        Me.DateandTimePanel.Controls.Add(Me.SecondUpDown)
        Me.DateandTimePanel.Controls.Add(Me.SecondLabel)
        Me.DateandTimePanel.Controls.Add(Me.MinuteText)
        Me.DateandTimePanel.Controls.Add(Me.MinuteUpDown)
        Me.DateandTimePanel.Controls.Add(Me.HourText)
        Me.DateandTimePanel.Controls.Add(Me.HourUpDown)
        Me.DateandTimePanel.Controls.Add(Me.MinuteLabel)
        Me.DateandTimePanel.Controls.Add(Me.HourLabel)
        Me.DateandTimePanel.Controls.Add(Me.SepLabel2)
        Me.DateandTimePanel.Controls.Add(Me.SepLabel1)
        Me.DateandTimePanel.Controls.Add(Me.YearText)
        Me.DateandTimePanel.Controls.Add(Me.YearUpDown)
        Me.DateandTimePanel.Controls.Add(Me.YearLabel)
        Me.DateandTimePanel.Controls.Add(Me.MonthText)
        Me.DateandTimePanel.Controls.Add(Me.MonthUpDown)
        Me.DateandTimePanel.Controls.Add(Me.DayText)
        Me.DateandTimePanel.Controls.Add(Me.DayUpDown)
        Me.DateandTimePanel.Controls.Add(Me.MonthLabel)
        Me.DateandTimePanel.Controls.Add(Me.DayLabel)
        Me.DateandTimePanel.Controls.Add(Me.DateandTimeLabel)
        resources.ApplyResources(Me.DateandTimePanel, "DateandTimePanel")
        Me.DateandTimePanel.Name = "DateandTimePanel"
        '
        'RefreshButton
        '
        resources.ApplyResources(Me.RefreshButton, "RefreshButton")
        Me.RefreshButton.Name = "RefreshButton"
        Me.RefreshButton.UseVisualStyleBackColor = True
        '
        'SaveSettingsButton
        '
        resources.ApplyResources(Me.SaveSettingsButton, "SaveSettingsButton")
        Me.SaveSettingsButton.Name = "SaveSettingsButton"
        Me.SaveSettingsButton.UseVisualStyleBackColor = True
        '
        'SepLabel4
        '
        resources.ApplyResources(Me.SepLabel4, "SepLabel4")
        Me.SepLabel4.Name = "SepLabel4"
        '
        'SepLabel3
        '
        resources.ApplyResources(Me.SepLabel3, "SepLabel3")
        Me.SepLabel3.Name = "SepLabel3"
        '
        'SecondText
        '
        Me.SecondText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.SecondText, "SecondText")
        Me.SecondText.Name = "SecondText"
        '
        'SecondUpDown
        '
        Me.SecondUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.SecondUpDown.Increment = 1
        resources.ApplyResources(Me.SecondUpDown, "SecondUpDown")
        Me.SecondUpDown.Maximum = 59
        Me.SecondUpDown.Minimum = 0
        Me.SecondUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.SecondUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.SecondUpDown.Name = "SecondUpDown"
        Me.SecondUpDown.UpDownTargetControl = Me.SecondText
        '
        'SecondLabel
        '
        resources.ApplyResources(Me.SecondLabel, "SecondLabel")
        Me.SecondLabel.Name = "SecondLabel"
        '
        'MinuteText
        '
        Me.MinuteText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.MinuteText, "MinuteText")
        Me.MinuteText.Name = "MinuteText"
        '
        'MinuteUpDown
        '
        Me.MinuteUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MinuteUpDown.Increment = 1
        resources.ApplyResources(Me.MinuteUpDown, "MinuteUpDown")
        Me.MinuteUpDown.Maximum = 59
        Me.MinuteUpDown.Minimum = 0
        Me.MinuteUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.MinuteUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.MinuteUpDown.Name = "MinuteUpDown"
        Me.MinuteUpDown.UpDownTargetControl = Me.MinuteText
        '
        'HourText
        '
        Me.HourText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.HourText, "HourText")
        Me.HourText.Name = "HourText"
        '
        'HourUpDown
        '
        Me.HourUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.HourUpDown.Increment = 1
        resources.ApplyResources(Me.HourUpDown, "HourUpDown")
        Me.HourUpDown.Maximum = 23
        Me.HourUpDown.Minimum = 0
        Me.HourUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.HourUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.HourUpDown.Name = "HourUpDown"
        Me.HourUpDown.UpDownTargetControl = Me.HourText
        '
        'MinuteLabel
        '
        resources.ApplyResources(Me.MinuteLabel, "MinuteLabel")
        Me.MinuteLabel.Name = "MinuteLabel"
        '
        'HourLabel
        '
        resources.ApplyResources(Me.HourLabel, "HourLabel")
        Me.HourLabel.Name = "HourLabel"
        '
        'SepLabel2
        '
        resources.ApplyResources(Me.SepLabel2, "SepLabel2")
        Me.SepLabel2.Name = "SepLabel2"
        '
        'SepLabel1
        '
        resources.ApplyResources(Me.SepLabel1, "SepLabel1")
        Me.SepLabel1.Name = "SepLabel1"
        '
        'YearText
        '
        Me.YearText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.YearText, "YearText")
        Me.YearText.Name = "YearText"
        '
        'YearUpDown
        '
        Me.YearUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.YearUpDown.Increment = 1
        resources.ApplyResources(Me.YearUpDown, "YearUpDown")
        Me.YearUpDown.Maximum = 2068
        Me.YearUpDown.Minimum = 1970
        Me.YearUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.YearUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.YearUpDown.Name = "YearUpDown"
        Me.YearUpDown.UpDownTargetControl = Me.YearText
        '
        'YearLabel
        '
        resources.ApplyResources(Me.YearLabel, "YearLabel")
        Me.YearLabel.Name = "YearLabel"
        '
        'MonthText
        '
        Me.MonthText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.MonthText, "MonthText")
        Me.MonthText.Name = "MonthText"
        '
        'MonthUpDown
        '
        Me.MonthUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.MonthUpDown.Increment = 1
        resources.ApplyResources(Me.MonthUpDown, "MonthUpDown")
        Me.MonthUpDown.Maximum = 12
        Me.MonthUpDown.Minimum = 1
        Me.MonthUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.MonthUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.MonthUpDown.Name = "MonthUpDown"
        Me.MonthUpDown.UpDownTargetControl = Me.MonthText
        '
        'DayText
        '
        Me.DayText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.DayText, "DayText")
        Me.DayText.Name = "DayText"
        '
        'DayUpDown
        '
        Me.DayUpDown.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.DayUpDown.Increment = 1
        resources.ApplyResources(Me.DayUpDown, "DayUpDown")
        Me.DayUpDown.Maximum = 31
        Me.DayUpDown.Minimum = 1
        Me.DayUpDown.MouseDownBackColor = System.Drawing.Color.Empty
        Me.DayUpDown.MouseOverBackColor = System.Drawing.Color.Empty
        Me.DayUpDown.Name = "DayUpDown"
        Me.DayUpDown.UpDownTargetControl = Me.DayText
        '
        'MonthLabel
        '
        resources.ApplyResources(Me.MonthLabel, "MonthLabel")
        Me.MonthLabel.Name = "MonthLabel"
        '
        'DayLabel
        '
        resources.ApplyResources(Me.DayLabel, "DayLabel")
        Me.DayLabel.Name = "DayLabel"
        '
        'DateandTimeLabel
        '
        resources.ApplyResources(Me.DateandTimeLabel, "DateandTimeLabel")
        Me.DateandTimeLabel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DateandTimeLabel.Name = "DateandTimeLabel"
        '
        'OKButton
        '
        resources.ApplyResources(Me.OKButton, "OKButton")
        Me.OKButton.Name = "OKButton"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'DateTimeForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.DateandTimePanel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateTimeForm"
        Me.ShowInTaskbar = False
        Me.DateandTimePanel.ResumeLayout(False)
        Me.DateandTimePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As FlatButton
    Friend WithEvents DateandTimePanel As System.Windows.Forms.Panel
    Friend WithEvents MonthLabel As System.Windows.Forms.Label
    Friend WithEvents DayLabel As System.Windows.Forms.Label
    Friend WithEvents DateandTimeLabel As System.Windows.Forms.Label
    Friend WithEvents DayUpDown As FlatUpDownButton
    Friend WithEvents DayText As NumericTextBox
    Friend WithEvents YearText As NumericTextBox
    Friend WithEvents YearUpDown As FlatUpDownButton
    Friend WithEvents YearLabel As System.Windows.Forms.Label
    Friend WithEvents MonthText As NumericTextBox
    Friend WithEvents MonthUpDown As FlatUpDownButton
    Friend WithEvents SepLabel4 As System.Windows.Forms.Label
    Friend WithEvents SepLabel3 As System.Windows.Forms.Label
    Friend WithEvents SecondText As NumericTextBox
    Friend WithEvents SecondUpDown As FlatUpDownButton
    Friend WithEvents SecondLabel As System.Windows.Forms.Label
    Friend WithEvents MinuteText As NumericTextBox
    Friend WithEvents MinuteUpDown As FlatUpDownButton
    Friend WithEvents HourText As NumericTextBox
    Friend WithEvents HourUpDown As FlatUpDownButton
    Friend WithEvents MinuteLabel As System.Windows.Forms.Label
    Friend WithEvents HourLabel As System.Windows.Forms.Label
    Friend WithEvents SepLabel2 As System.Windows.Forms.Label
    Friend WithEvents SepLabel1 As System.Windows.Forms.Label
    Friend WithEvents RefreshButton As FlatButton
    Friend WithEvents SaveSettingsButton As FlatButton
End Class

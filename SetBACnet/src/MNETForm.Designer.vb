<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MNETForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MNETForm))
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.ConverterPanel = New System.Windows.Forms.Panel
        Me.ConvAdrsText = New SetBACnet.NumericTextBox
        Me.UseKTransmissionConverterCheck = New SetBACnet.FlatCheckBox
        Me.ConverterAddressLabel = New System.Windows.Forms.Label
        Me.MNETAddressLabel = New System.Windows.Forms.Label
        Me.MNETLabel = New System.Windows.Forms.Label
        Me.RangePanel = New System.Windows.Forms.Panel
        Me.RangeCombo = New SetBACnet.FlatComboBox
        Me.RangeLabel = New System.Windows.Forms.Label
        Me.OperationProhibitionRangeLabel = New System.Windows.Forms.Label
        Me.MNETPanel = New System.Windows.Forms.Panel
        Me.MNETAdrsText = New SetBACnet.NumericTextBox
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.ConverterPanel.SuspendLayout()
        Me.RangePanel.SuspendLayout()
        Me.MNETPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.AccessibleDescription = Nothing
        Me.TitleLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'ConverterPanel
        '
        Me.ConverterPanel.AccessibleDescription = Nothing
        Me.ConverterPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.ConverterPanel, "ConverterPanel")
        Me.ConverterPanel.BackgroundImage = Nothing
        Me.ConverterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConverterPanel.Controls.Add(Me.ConvAdrsText)
        Me.ConverterPanel.Controls.Add(Me.UseKTransmissionConverterCheck)
        Me.ConverterPanel.Controls.Add(Me.ConverterAddressLabel)
        Me.ConverterPanel.Font = Nothing
        Me.ConverterPanel.Name = "ConverterPanel"
        '
        'ConvAdrsText
        '
        Me.ConvAdrsText.AccessibleDescription = Nothing
        Me.ConvAdrsText.AccessibleName = Nothing
        resources.ApplyResources(Me.ConvAdrsText, "ConvAdrsText")
        Me.ConvAdrsText.BackgroundImage = Nothing
        Me.ConvAdrsText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConvAdrsText.Font = Nothing
        Me.ConvAdrsText.Name = "ConvAdrsText"
        '
        'UseKTransmissionConverterCheck
        '
        Me.UseKTransmissionConverterCheck.AccessibleDescription = Nothing
        Me.UseKTransmissionConverterCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.UseKTransmissionConverterCheck, "UseKTransmissionConverterCheck")
        Me.UseKTransmissionConverterCheck.BackColor = System.Drawing.Color.White
        Me.UseKTransmissionConverterCheck.BackgroundImage = Nothing
        Me.UseKTransmissionConverterCheck.Font = Nothing
        Me.UseKTransmissionConverterCheck.MaximumSize = New System.Drawing.Size(10000, 10833)
        Me.UseKTransmissionConverterCheck.MinimumSize = New System.Drawing.Size(17, 15)
        Me.UseKTransmissionConverterCheck.myDisabledBackColor = System.Drawing.SystemColors.Control
        Me.UseKTransmissionConverterCheck.myDisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.UseKTransmissionConverterCheck.myEnabledBackColor = System.Drawing.SystemColors.Window
        Me.UseKTransmissionConverterCheck.myEnabledForeColor = System.Drawing.SystemColors.WindowText
        Me.UseKTransmissionConverterCheck.myPaddingLeft = 4
        Me.UseKTransmissionConverterCheck.myText = "Use K Transmission Converter"
        Me.UseKTransmissionConverterCheck.Name = "UseKTransmissionConverterCheck"
        '
        'ConverterAddressLabel
        '
        Me.ConverterAddressLabel.AccessibleDescription = Nothing
        Me.ConverterAddressLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.ConverterAddressLabel, "ConverterAddressLabel")
        Me.ConverterAddressLabel.Font = Nothing
        Me.ConverterAddressLabel.Name = "ConverterAddressLabel"
        '
        'MNETAddressLabel
        '
        Me.MNETAddressLabel.AccessibleDescription = Nothing
        Me.MNETAddressLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.MNETAddressLabel, "MNETAddressLabel")
        Me.MNETAddressLabel.Font = Nothing
        Me.MNETAddressLabel.Name = "MNETAddressLabel"
        '
        'MNETLabel
        '
        Me.MNETLabel.AccessibleDescription = Nothing
        Me.MNETLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.MNETLabel, "MNETLabel")
        Me.MNETLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.MNETLabel.Name = "MNETLabel"
        '
        'RangePanel
        '
        Me.RangePanel.AccessibleDescription = Nothing
        Me.RangePanel.AccessibleName = Nothing
        resources.ApplyResources(Me.RangePanel, "RangePanel")
        Me.RangePanel.BackgroundImage = Nothing
        Me.RangePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RangePanel.Controls.Add(Me.RangeCombo)
        Me.RangePanel.Controls.Add(Me.RangeLabel)
        Me.RangePanel.Controls.Add(Me.OperationProhibitionRangeLabel)
        Me.RangePanel.Font = Nothing
        Me.RangePanel.Name = "RangePanel"
        '
        'RangeCombo
        '
        Me.RangeCombo.AccessibleDescription = Nothing
        Me.RangeCombo.AccessibleName = Nothing
        resources.ApplyResources(Me.RangeCombo, "RangeCombo")
        Me.RangeCombo.BackgroundImage = Nothing
        Me.RangeCombo.BorderColor = System.Drawing.SystemColors.WindowFrame
        Me.RangeCombo.ButtonColor = System.Drawing.SystemColors.Control
        Me.RangeCombo.ButtonForeColor = System.Drawing.SystemColors.ControlText
        Me.RangeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RangeCombo.Font = Nothing
        Me.RangeCombo.FormattingEnabled = True
        Me.RangeCombo.Name = "RangeCombo"
        '
        'RangeLabel
        '
        Me.RangeLabel.AccessibleDescription = Nothing
        Me.RangeLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.RangeLabel, "RangeLabel")
        Me.RangeLabel.Font = Nothing
        Me.RangeLabel.Name = "RangeLabel"
        '
        'OperationProhibitionRangeLabel
        '
        Me.OperationProhibitionRangeLabel.AccessibleDescription = Nothing
        Me.OperationProhibitionRangeLabel.AccessibleName = Nothing
        resources.ApplyResources(Me.OperationProhibitionRangeLabel, "OperationProhibitionRangeLabel")
        Me.OperationProhibitionRangeLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.OperationProhibitionRangeLabel.Font = Nothing
        Me.OperationProhibitionRangeLabel.Name = "OperationProhibitionRangeLabel"
        '
        'MNETPanel
        '
        Me.MNETPanel.AccessibleDescription = Nothing
        Me.MNETPanel.AccessibleName = Nothing
        resources.ApplyResources(Me.MNETPanel, "MNETPanel")
        Me.MNETPanel.BackgroundImage = Nothing
        Me.MNETPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MNETPanel.Controls.Add(Me.MNETAdrsText)
        Me.MNETPanel.Controls.Add(Me.MNETLabel)
        Me.MNETPanel.Controls.Add(Me.MNETAddressLabel)
        Me.MNETPanel.Controls.Add(Me.RangePanel)
        Me.MNETPanel.Controls.Add(Me.ConverterPanel)
        Me.MNETPanel.Font = Nothing
        Me.MNETPanel.Name = "MNETPanel"
        '
        'MNETAdrsText
        '
        Me.MNETAdrsText.AccessibleDescription = Nothing
        Me.MNETAdrsText.AccessibleName = Nothing
        resources.ApplyResources(Me.MNETAdrsText, "MNETAdrsText")
        Me.MNETAdrsText.BackgroundImage = Nothing
        Me.MNETAdrsText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.MNETAdrsText.Font = Nothing
        Me.MNETAdrsText.Name = "MNETAdrsText"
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
        'MNETForm
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.ControlBox = False
        Me.Controls.Add(Me.MNETPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MNETForm"
        Me.ShowInTaskbar = False
        Me.ConverterPanel.ResumeLayout(False)
        Me.ConverterPanel.PerformLayout()
        Me.RangePanel.ResumeLayout(False)
        Me.RangePanel.PerformLayout()
        Me.MNETPanel.ResumeLayout(False)
        Me.MNETPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ConverterPanel As System.Windows.Forms.Panel
    Friend WithEvents ConverterAddressLabel As System.Windows.Forms.Label
    Friend WithEvents MNETAddressLabel As System.Windows.Forms.Label
    Friend WithEvents MNETLabel As System.Windows.Forms.Label
    Friend WithEvents UseKTransmissionConverterCheck As SetBACnet.FlatCheckBox
    Friend WithEvents RangePanel As System.Windows.Forms.Panel
    Friend WithEvents RangeLabel As System.Windows.Forms.Label
    Friend WithEvents OperationProhibitionRangeLabel As System.Windows.Forms.Label
    Friend WithEvents RangeCombo As SetBACnet.FlatComboBox
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents MNETPanel As System.Windows.Forms.Panel
    Friend WithEvents ConvAdrsText As SetBACnet.NumericTextBox
    Friend WithEvents MNETAdrsText As SetBACnet.NumericTextBox

End Class

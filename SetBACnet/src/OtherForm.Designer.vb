<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OtherForm
    Inherits System.Windows.Forms.Form

    'Form は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OtherForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.RestartNotificationRecipientsPanel = New System.Windows.Forms.Panel()
        Me.RestartNotifyDelButton = New SetBACnet.FlatButton()
        Me.RestartNotifyModButton = New SetBACnet.FlatButton()
        Me.RestartNotifyAddButton = New SetBACnet.FlatButton()
        Me.RestartNotifyExDataGridView = New SetBACnet.ExDataGridView()
        Me.RestartNotificationRecipientsLabel = New System.Windows.Forms.Label()
        Me.TimeServerLabel = New System.Windows.Forms.Label()
        Me.TimeServerPanel = New System.Windows.Forms.Panel()
        Me.TimeServerDelButton = New SetBACnet.FlatButton()
        Me.TimeServerModButton = New SetBACnet.FlatButton()
        Me.TimeServerAddButton = New SetBACnet.FlatButton()
        Me.TimeServerDataGridView = New SetBACnet.ExDataGridView()
        Me.HlpButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.NetworkNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeviceIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RNwNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RDevID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TNwNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TDevID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RestartNotificationRecipientsPanel.SuspendLayout()
        CType(Me.RestartNotifyExDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TimeServerPanel.SuspendLayout()
        CType(Me.TimeServerDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold)
        Me.TitleLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TitleLabel.Location = New System.Drawing.Point(12, 20)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(143, 19)
        Me.TitleLabel.TabIndex = 28
        Me.TitleLabel.Text = "Other Settings"
        '
        'RestartNotificationRecipientsPanel
        '
        Me.RestartNotificationRecipientsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RestartNotificationRecipientsPanel.Controls.Add(Me.RestartNotifyDelButton)
        Me.RestartNotificationRecipientsPanel.Controls.Add(Me.RestartNotifyModButton)
        Me.RestartNotificationRecipientsPanel.Controls.Add(Me.RestartNotifyAddButton)
        Me.RestartNotificationRecipientsPanel.Controls.Add(Me.RestartNotifyExDataGridView)
        Me.RestartNotificationRecipientsPanel.Controls.Add(Me.RestartNotificationRecipientsLabel)
        Me.RestartNotificationRecipientsPanel.Location = New System.Drawing.Point(16, 50)
        Me.RestartNotificationRecipientsPanel.Name = "RestartNotificationRecipientsPanel"
        Me.RestartNotificationRecipientsPanel.Size = New System.Drawing.Size(337, 135)
        Me.RestartNotificationRecipientsPanel.TabIndex = 0
        '
        'RestartNotifyDelButton
        '
        Me.RestartNotifyDelButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RestartNotifyDelButton.Location = New System.Drawing.Point(245, 91)
        Me.RestartNotifyDelButton.Name = "RestartNotifyDelButton"
        Me.RestartNotifyDelButton.Size = New System.Drawing.Size(75, 27)
        Me.RestartNotifyDelButton.TabIndex = 3
        Me.RestartNotifyDelButton.Text = "Delete"
        Me.RestartNotifyDelButton.UseVisualStyleBackColor = True
        Me.RestartNotifyDelButton.Visible = False
        '
        'RestartNotifyModButton
        '
        Me.RestartNotifyModButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RestartNotifyModButton.Location = New System.Drawing.Point(245, 59)
        Me.RestartNotifyModButton.Name = "RestartNotifyModButton"
        Me.RestartNotifyModButton.Size = New System.Drawing.Size(75, 27)
        Me.RestartNotifyModButton.TabIndex = 2
        Me.RestartNotifyModButton.Text = "Modify"
        Me.RestartNotifyModButton.UseVisualStyleBackColor = True
        Me.RestartNotifyModButton.Visible = False
        '
        'RestartNotifyAddButton
        '
        Me.RestartNotifyAddButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RestartNotifyAddButton.Location = New System.Drawing.Point(245, 27)
        Me.RestartNotifyAddButton.Name = "RestartNotifyAddButton"
        Me.RestartNotifyAddButton.Size = New System.Drawing.Size(75, 27)
        Me.RestartNotifyAddButton.TabIndex = 1
        Me.RestartNotifyAddButton.Text = "Add"
        Me.RestartNotifyAddButton.UseVisualStyleBackColor = True
        Me.RestartNotifyAddButton.Visible = False
        '
        'RestartNotifyExDataGridView
        '
        Me.RestartNotifyExDataGridView.AllowUserToAddRows = False
        Me.RestartNotifyExDataGridView.AllowUserToDeleteRows = False
        Me.RestartNotifyExDataGridView.AllowUserToResizeColumns = False
        Me.RestartNotifyExDataGridView.AllowUserToResizeRows = False
        Me.RestartNotifyExDataGridView.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.RestartNotifyExDataGridView.ColumnHeadersHeight = 18
        Me.RestartNotifyExDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.RestartNotifyExDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NetworkNoColumn, Me.DeviceIDColumn, Me.RNwNo, Me.RDevID})
        Me.RestartNotifyExDataGridView.DockingCell = CType(resources.GetObject("RestartNotifyExDataGridView.DockingCell"), System.Collections.Generic.List(Of Integer))
        Me.RestartNotifyExDataGridView.EnableHeadersVisualStyles = False
        Me.RestartNotifyExDataGridView.HeaderFull = Nothing
        Me.RestartNotifyExDataGridView.IconList = Nothing
        Me.RestartNotifyExDataGridView.Location = New System.Drawing.Point(15, 27)
        Me.RestartNotifyExDataGridView.Name = "RestartNotifyExDataGridView"
        Me.RestartNotifyExDataGridView.ReadOnly = True
        Me.RestartNotifyExDataGridView.RowHeadersVisible = False
        Me.RestartNotifyExDataGridView.RowTemplate.Height = 21
        Me.RestartNotifyExDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.RestartNotifyExDataGridView.Size = New System.Drawing.Size(224, 88)
        Me.RestartNotifyExDataGridView.TabIndex = 0
        '
        'RestartNotificationRecipientsLabel
        '
        Me.RestartNotificationRecipientsLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RestartNotificationRecipientsLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.RestartNotificationRecipientsLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RestartNotificationRecipientsLabel.Location = New System.Drawing.Point(0, 0)
        Me.RestartNotificationRecipientsLabel.Name = "RestartNotificationRecipientsLabel"
        Me.RestartNotificationRecipientsLabel.Size = New System.Drawing.Size(338, 14)
        Me.RestartNotificationRecipientsLabel.TabIndex = 1
        Me.RestartNotificationRecipientsLabel.Text = "Restart Notification Recipients"
        '
        'TimeServerLabel
        '
        Me.TimeServerLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeServerLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.TimeServerLabel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TimeServerLabel.Location = New System.Drawing.Point(0, 0)
        Me.TimeServerLabel.Name = "TimeServerLabel"
        Me.TimeServerLabel.Size = New System.Drawing.Size(410, 14)
        Me.TimeServerLabel.TabIndex = 1
        Me.TimeServerLabel.Text = "Time Server "
        '
        'TimeServerPanel
        '
        Me.TimeServerPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TimeServerPanel.Controls.Add(Me.TimeServerDelButton)
        Me.TimeServerPanel.Controls.Add(Me.TimeServerModButton)
        Me.TimeServerPanel.Controls.Add(Me.TimeServerAddButton)
        Me.TimeServerPanel.Controls.Add(Me.TimeServerDataGridView)
        Me.TimeServerPanel.Controls.Add(Me.TimeServerLabel)
        Me.TimeServerPanel.Location = New System.Drawing.Point(16, 191)
        Me.TimeServerPanel.Name = "TimeServerPanel"
        Me.TimeServerPanel.Size = New System.Drawing.Size(409, 135)
        Me.TimeServerPanel.TabIndex = 1
        '
        'TimeServerDelButton
        '
        Me.TimeServerDelButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TimeServerDelButton.Location = New System.Drawing.Point(245, 92)
        Me.TimeServerDelButton.Name = "TimeServerDelButton"
        Me.TimeServerDelButton.Size = New System.Drawing.Size(75, 27)
        Me.TimeServerDelButton.TabIndex = 3
        Me.TimeServerDelButton.Text = "Delete"
        Me.TimeServerDelButton.UseVisualStyleBackColor = True
        '
        'TimeServerModButton
        '
        Me.TimeServerModButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TimeServerModButton.Location = New System.Drawing.Point(245, 59)
        Me.TimeServerModButton.Name = "TimeServerModButton"
        Me.TimeServerModButton.Size = New System.Drawing.Size(75, 27)
        Me.TimeServerModButton.TabIndex = 2
        Me.TimeServerModButton.Text = "Modify"
        Me.TimeServerModButton.UseVisualStyleBackColor = True
        '
        'TimeServerAddButton
        '
        Me.TimeServerAddButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TimeServerAddButton.Location = New System.Drawing.Point(245, 26)
        Me.TimeServerAddButton.Name = "TimeServerAddButton"
        Me.TimeServerAddButton.Size = New System.Drawing.Size(75, 27)
        Me.TimeServerAddButton.TabIndex = 1
        Me.TimeServerAddButton.Text = "Add"
        Me.TimeServerAddButton.UseVisualStyleBackColor = True
        '
        'TimeServerDataGridView
        '
        Me.TimeServerDataGridView.AllowUserToAddRows = False
        Me.TimeServerDataGridView.AllowUserToDeleteRows = False
        Me.TimeServerDataGridView.AllowUserToResizeColumns = False
        Me.TimeServerDataGridView.AllowUserToResizeRows = False
        Me.TimeServerDataGridView.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.TimeServerDataGridView.ColumnHeadersHeight = 18
        Me.TimeServerDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TimeServerDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.TNwNo, Me.TDevID})
        Me.TimeServerDataGridView.DockingCell = CType(resources.GetObject("TimeServerDataGridView.DockingCell"), System.Collections.Generic.List(Of Integer))
        Me.TimeServerDataGridView.EnableHeadersVisualStyles = False
        Me.TimeServerDataGridView.HeaderFull = Nothing
        Me.TimeServerDataGridView.IconList = Nothing
        Me.TimeServerDataGridView.Location = New System.Drawing.Point(15, 27)
        Me.TimeServerDataGridView.Name = "TimeServerDataGridView"
        Me.TimeServerDataGridView.ReadOnly = True
        Me.TimeServerDataGridView.RowHeadersVisible = False
        Me.TimeServerDataGridView.RowTemplate.Height = 21
        Me.TimeServerDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TimeServerDataGridView.Size = New System.Drawing.Size(224, 46)
        Me.TimeServerDataGridView.TabIndex = 0
        '
        'HlpButton
        '
        Me.HlpButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HlpButton.Location = New System.Drawing.Point(850, 10)
        Me.HlpButton.Name = "HlpButton"
        Me.HlpButton.Size = New System.Drawing.Size(58, 27)
        Me.HlpButton.TabIndex = 30
        Me.HlpButton.Text = "Help"
        Me.HlpButton.UseVisualStyleBackColor = True
        Me.HlpButton.Visible = False
        '
        'NGButton
        '
        Me.NGButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.NGButton.Location = New System.Drawing.Point(810, 445)
        Me.NGButton.Name = "NGButton"
        Me.NGButton.Size = New System.Drawing.Size(100, 27)
        Me.NGButton.TabIndex = 3
        Me.NGButton.Text = "Cancel"
        Me.NGButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OKButton.Location = New System.Drawing.Point(705, 445)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(100, 27)
        Me.OKButton.TabIndex = 2
        Me.OKButton.Text = "Save Settings"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'NetworkNoColumn
        '
        Me.NetworkNoColumn.HeaderText = "Network No."
        Me.NetworkNoColumn.Name = "NetworkNoColumn"
        Me.NetworkNoColumn.ReadOnly = True
        '
        'DeviceIDColumn
        '
        Me.DeviceIDColumn.HeaderText = "Device No."
        Me.DeviceIDColumn.Name = "DeviceIDColumn"
        Me.DeviceIDColumn.ReadOnly = True
        '
        'RNwNo
        '
        Me.RNwNo.HeaderText = "RNwNo"
        Me.RNwNo.Name = "RNwNo"
        Me.RNwNo.ReadOnly = True
        '
        'RDevID
        '
        Me.RDevID.HeaderText = "RDevID"
        Me.RDevID.Name = "RDevID"
        Me.RDevID.ReadOnly = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Network No."
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Device No."
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'TNwNo
        '
        Me.TNwNo.HeaderText = "TNwNo"
        Me.TNwNo.Name = "TNwNo"
        Me.TNwNo.ReadOnly = True
        '
        'TDevID
        '
        Me.TDevID.HeaderText = "TDevID"
        Me.TDevID.Name = "TDevID"
        Me.TDevID.ReadOnly = True
        '
        'OtherForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(920, 507)
        Me.ControlBox = False
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.TimeServerPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.RestartNotificationRecipientsPanel)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OtherForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Other Settings"
        Me.RestartNotificationRecipientsPanel.ResumeLayout(False)
        CType(Me.RestartNotifyExDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TimeServerPanel.ResumeLayout(False)
        CType(Me.TimeServerDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents RestartNotificationRecipientsPanel As System.Windows.Forms.Panel
    Friend WithEvents RestartNotificationRecipientsLabel As System.Windows.Forms.Label
    Friend WithEvents TimeServerLabel As System.Windows.Forms.Label
    Friend WithEvents RestartNotifyExDataGridView As SetBACnet.ExDataGridView
    Friend WithEvents RestartNotifyDelButton As SetBACnet.FlatButton
    Friend WithEvents RestartNotifyModButton As SetBACnet.FlatButton
    Friend WithEvents RestartNotifyAddButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents TimeServerPanel As System.Windows.Forms.Panel
    Friend WithEvents TimeServerDelButton As SetBACnet.FlatButton
    Friend WithEvents TimeServerModButton As SetBACnet.FlatButton
    Friend WithEvents TimeServerAddButton As SetBACnet.FlatButton
    Friend WithEvents TimeServerDataGridView As SetBACnet.ExDataGridView
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents NetworkNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RNwNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RDevID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TNwNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TDevID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

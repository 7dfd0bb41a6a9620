<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventForm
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
        Dim DataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EventForm))
        Me.EventDataGridView = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NotifyDataGridView = New System.Windows.Forms.DataGridView()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.ClassAddButton = New SetBACnet.FlatButton()
        Me.ClassModButton = New SetBACnet.FlatButton()
        Me.ClassDelButton = New SetBACnet.FlatButton()
        Me.RecordPanel = New System.Windows.Forms.Panel()
        Me.NotifyAddButton = New SetBACnet.FlatButton()
        Me.NotifyModButton = New SetBACnet.FlatButton()
        Me.NotifyDelButton = New SetBACnet.FlatButton()
        Me.NoticicationLabel = New System.Windows.Forms.Label()
        Me.NotificationClassPanel = New System.Windows.Forms.Panel()
        Me.NotificationAddressPanel = New System.Windows.Forms.Panel()
        Me.NotificationAddressLabel = New System.Windows.Forms.Label()
        Me.HlpButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NwNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DevID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.EventDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NotifyDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListPanel.SuspendLayout()
        Me.RecordPanel.SuspendLayout()
        Me.NotificationClassPanel.SuspendLayout()
        Me.NotificationAddressPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EventDataGridView
        '
        Me.EventDataGridView.AllowUserToAddRows = False
        Me.EventDataGridView.AllowUserToDeleteRows = False
        Me.EventDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.EventDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn4})
        Me.EventDataGridView.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.EventDataGridView, "EventDataGridView")
        Me.EventDataGridView.Name = "EventDataGridView"
        Me.EventDataGridView.RowHeadersVisible = False
        Me.EventDataGridView.RowTemplate.Height = 21
        Me.EventDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 65.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.FillWeight = 80.0!
        resources.ApplyResources(Me.DataGridViewTextBoxColumn4, "DataGridViewTextBoxColumn4")
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'NotifyDataGridView
        '
        Me.NotifyDataGridView.AllowUserToAddRows = False
        Me.NotifyDataGridView.AllowUserToDeleteRows = False
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NotifyDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.NotifyDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.NotifyDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.NwNo, Me.DevID})
        Me.NotifyDataGridView.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.NotifyDataGridView, "NotifyDataGridView")
        Me.NotifyDataGridView.Name = "NotifyDataGridView"
        Me.NotifyDataGridView.RowHeadersVisible = False
        Me.NotifyDataGridView.RowTemplate.Height = 21
        Me.NotifyDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.ClassAddButton)
        Me.ListPanel.Controls.Add(Me.ClassModButton)
        Me.ListPanel.Controls.Add(Me.ClassDelButton)
        resources.ApplyResources(Me.ListPanel, "ListPanel")
        Me.ListPanel.Name = "ListPanel"
        '
        'ClassAddButton
        '
        resources.ApplyResources(Me.ClassAddButton, "ClassAddButton")
        Me.ClassAddButton.Name = "ClassAddButton"
        Me.ClassAddButton.UseVisualStyleBackColor = True
        '
        'ClassModButton
        '
        resources.ApplyResources(Me.ClassModButton, "ClassModButton")
        Me.ClassModButton.Name = "ClassModButton"
        Me.ClassModButton.UseVisualStyleBackColor = True
        '
        'ClassDelButton
        '
        resources.ApplyResources(Me.ClassDelButton, "ClassDelButton")
        Me.ClassDelButton.Name = "ClassDelButton"
        Me.ClassDelButton.UseVisualStyleBackColor = True
        '
        'RecordPanel
        '
        Me.RecordPanel.Controls.Add(Me.NotifyAddButton)
        Me.RecordPanel.Controls.Add(Me.NotifyModButton)
        Me.RecordPanel.Controls.Add(Me.NotifyDelButton)
        resources.ApplyResources(Me.RecordPanel, "RecordPanel")
        Me.RecordPanel.Name = "RecordPanel"
        '
        'NotifyAddButton
        '
        resources.ApplyResources(Me.NotifyAddButton, "NotifyAddButton")
        Me.NotifyAddButton.Name = "NotifyAddButton"
        Me.NotifyAddButton.UseVisualStyleBackColor = True
        '
        'NotifyModButton
        '
        resources.ApplyResources(Me.NotifyModButton, "NotifyModButton")
        Me.NotifyModButton.Name = "NotifyModButton"
        Me.NotifyModButton.UseVisualStyleBackColor = True
        '
        'NotifyDelButton
        '
        resources.ApplyResources(Me.NotifyDelButton, "NotifyDelButton")
        Me.NotifyDelButton.Name = "NotifyDelButton"
        Me.NotifyDelButton.UseVisualStyleBackColor = True
        '
        'NoticicationLabel
        '
        resources.ApplyResources(Me.NoticicationLabel, "NoticicationLabel")
        Me.NoticicationLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NoticicationLabel.Name = "NoticicationLabel"
        '
        'NotificationClassPanel
        '
        Me.NotificationClassPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotificationClassPanel.Controls.Add(Me.NoticicationLabel)
        resources.ApplyResources(Me.NotificationClassPanel, "NotificationClassPanel")
        Me.NotificationClassPanel.Name = "NotificationClassPanel"
        '
        'NotificationAddressPanel
        '
        Me.NotificationAddressPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NotificationAddressPanel.Controls.Add(Me.NotificationAddressLabel)
        resources.ApplyResources(Me.NotificationAddressPanel, "NotificationAddressPanel")
        Me.NotificationAddressPanel.Name = "NotificationAddressPanel"
        '
        'NotificationAddressLabel
        '
        resources.ApplyResources(Me.NotificationAddressLabel, "NotificationAddressLabel")
        Me.NotificationAddressLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NotificationAddressLabel.Name = "NotificationAddressLabel"
        '
        'HlpButton
        '
        resources.ApplyResources(Me.HlpButton, "HlpButton")
        Me.HlpButton.Name = "HlpButton"
        Me.HlpButton.UseVisualStyleBackColor = True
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
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.FillWeight = 65.0!
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        '
        'NwNo
        '
        resources.ApplyResources(Me.NwNo, "NwNo")
        Me.NwNo.Name = "NwNo"
        '
        'DevID
        '
        resources.ApplyResources(Me.DevID, "DevID")
        Me.DevID.Name = "DevID"
        '
        'EventForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.RecordPanel)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.EventDataGridView)
        Me.Controls.Add(Me.NotifyDataGridView)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.NotificationClassPanel)
        Me.Controls.Add(Me.NotificationAddressPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EventForm"
        Me.ShowInTaskbar = False
        CType(Me.EventDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NotifyDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListPanel.ResumeLayout(False)
        Me.RecordPanel.ResumeLayout(False)
        Me.NotificationClassPanel.ResumeLayout(False)
        Me.NotificationAddressPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EventDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents NotifyDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ClassDelButton As SetBACnet.FlatButton
    Friend WithEvents ClassModButton As SetBACnet.FlatButton
    Friend WithEvents ClassAddButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NotifyDelButton As SetBACnet.FlatButton
    Friend WithEvents NotifyModButton As SetBACnet.FlatButton
    Friend WithEvents NotifyAddButton As SetBACnet.FlatButton
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents RecordPanel As System.Windows.Forms.Panel
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents NoticicationLabel As System.Windows.Forms.Label
    Friend WithEvents NotificationClassPanel As System.Windows.Forms.Panel
    Friend WithEvents NotificationAddressPanel As System.Windows.Forms.Panel
    Friend WithEvents NotificationAddressLabel As System.Windows.Forms.Label
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NwNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DevID As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

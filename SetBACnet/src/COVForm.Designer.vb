<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COVForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COVForm))
        Me.NotifyDataGridView = New System.Windows.Forms.DataGridView
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.COVDataGridView = New System.Windows.Forms.DataGridView
        Me.RecordPanel = New System.Windows.Forms.Panel
        Me.NotifyAddButton = New SetBACnet.FlatButton
        Me.NotifyDelButton = New SetBACnet.FlatButton
        Me.NotifyModButton = New SetBACnet.FlatButton
        Me.ListPanel = New System.Windows.Forms.Panel
        Me.COVAddButton = New SetBACnet.FlatButton
        Me.COVModButton = New SetBACnet.FlatButton
        Me.COVDelButton = New SetBACnet.FlatButton
        Me.COVClassPanel = New System.Windows.Forms.Panel
        Me.COVLabel = New System.Windows.Forms.Label
        Me.NotificationAddressPanel = New System.Windows.Forms.Panel
        Me.NotificationAddressLabel = New System.Windows.Forms.Label
        Me.HlpButton = New SetBACnet.FlatButton
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NwNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DevID = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.NotifyDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.COVDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RecordPanel.SuspendLayout()
        Me.ListPanel.SuspendLayout()
        Me.COVClassPanel.SuspendLayout()
        Me.NotificationAddressPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyDataGridView
        '
        Me.NotifyDataGridView.AllowUserToAddRows = False
        Me.NotifyDataGridView.AllowUserToDeleteRows = False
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
        'COVDataGridView
        '
        Me.COVDataGridView.AllowUserToAddRows = False
        Me.COVDataGridView.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.COVDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.COVDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.COVDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1})
        Me.COVDataGridView.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.COVDataGridView, "COVDataGridView")
        Me.COVDataGridView.Name = "COVDataGridView"
        Me.COVDataGridView.RowHeadersVisible = False
        Me.COVDataGridView.RowTemplate.Height = 21
        Me.COVDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'RecordPanel
        '
        Me.RecordPanel.Controls.Add(Me.NotifyAddButton)
        Me.RecordPanel.Controls.Add(Me.NotifyDelButton)
        Me.RecordPanel.Controls.Add(Me.NotifyModButton)
        resources.ApplyResources(Me.RecordPanel, "RecordPanel")
        Me.RecordPanel.Name = "RecordPanel"
        '
        'NotifyAddButton
        '
        resources.ApplyResources(Me.NotifyAddButton, "NotifyAddButton")
        Me.NotifyAddButton.Name = "NotifyAddButton"
        Me.NotifyAddButton.UseVisualStyleBackColor = True
        '
        'NotifyDelButton
        '
        resources.ApplyResources(Me.NotifyDelButton, "NotifyDelButton")
        Me.NotifyDelButton.Name = "NotifyDelButton"
        Me.NotifyDelButton.UseVisualStyleBackColor = True
        '
        'NotifyModButton
        '
        resources.ApplyResources(Me.NotifyModButton, "NotifyModButton")
        Me.NotifyModButton.Name = "NotifyModButton"
        Me.NotifyModButton.UseVisualStyleBackColor = True
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.COVAddButton)
        Me.ListPanel.Controls.Add(Me.COVModButton)
        Me.ListPanel.Controls.Add(Me.COVDelButton)
        resources.ApplyResources(Me.ListPanel, "ListPanel")
        Me.ListPanel.Name = "ListPanel"
        '
        'COVAddButton
        '
        resources.ApplyResources(Me.COVAddButton, "COVAddButton")
        Me.COVAddButton.Name = "COVAddButton"
        Me.COVAddButton.UseVisualStyleBackColor = True
        '
        'COVModButton
        '
        resources.ApplyResources(Me.COVModButton, "COVModButton")
        Me.COVModButton.Name = "COVModButton"
        Me.COVModButton.UseVisualStyleBackColor = True
        '
        'COVDelButton
        '
        resources.ApplyResources(Me.COVDelButton, "COVDelButton")
        Me.COVDelButton.Name = "COVDelButton"
        Me.COVDelButton.UseVisualStyleBackColor = True
        '
        'COVClassPanel
        '
        Me.COVClassPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.COVClassPanel.Controls.Add(Me.COVLabel)
        resources.ApplyResources(Me.COVClassPanel, "COVClassPanel")
        Me.COVClassPanel.Name = "COVClassPanel"
        '
        'COVLabel
        '
        resources.ApplyResources(Me.COVLabel, "COVLabel")
        Me.COVLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.COVLabel.Name = "COVLabel"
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
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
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
        'COVForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.RecordPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.COVDataGridView)
        Me.Controls.Add(Me.NotifyDataGridView)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.COVClassPanel)
        Me.Controls.Add(Me.NotificationAddressPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "COVForm"
        Me.ShowInTaskbar = False
        CType(Me.NotifyDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.COVDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RecordPanel.ResumeLayout(False)
        Me.ListPanel.ResumeLayout(False)
        Me.COVClassPanel.ResumeLayout(False)
        Me.NotificationAddressPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotifyDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents COVDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents NotifyDelButton As SetBACnet.FlatButton
    Friend WithEvents NotifyModButton As SetBACnet.FlatButton
    Friend WithEvents NotifyAddButton As SetBACnet.FlatButton
    Friend WithEvents RecordPanel As System.Windows.Forms.Panel
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents COVAddButton As SetBACnet.FlatButton
    Friend WithEvents COVModButton As SetBACnet.FlatButton
    Friend WithEvents COVDelButton As SetBACnet.FlatButton
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents COVClassPanel As System.Windows.Forms.Panel
    Friend WithEvents COVLabel As System.Windows.Forms.Label
    Friend WithEvents NotificationAddressPanel As System.Windows.Forms.Panel
    Friend WithEvents NotificationAddressLabel As System.Windows.Forms.Label
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NwNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DevID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceAddressForm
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceAddressForm))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.NetworkDataGridView = New System.Windows.Forms.DataGridView()
        Me.DeviceDataGridView = New System.Windows.Forms.DataGridView()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ListPanel = New System.Windows.Forms.Panel()
        Me.NetworkAddButton = New SetBACnet.FlatButton()
        Me.NetworkModButton = New SetBACnet.FlatButton()
        Me.NetworkDelButton = New SetBACnet.FlatButton()
        Me.RecordPanel = New System.Windows.Forms.Panel()
        Me.DeviceAddButton = New SetBACnet.FlatButton()
        Me.DeviceModButton = New SetBACnet.FlatButton()
        Me.DeviceDelButton = New SetBACnet.FlatButton()
        Me.NetworkNoPanel = New System.Windows.Forms.Panel()
        Me.NetworkNoLabel = New System.Windows.Forms.Label()
        Me.DeviceAddressPanel = New System.Windows.Forms.Panel()
        Me.DeviceAddressLabel = New System.Windows.Forms.Label()
        Me.HlpButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.DataGridViewFlatCheckBoxColumn1 = New SetBACnet.DataGridViewFlatCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NetworkNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RouterAddressColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkNwNoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DeviceIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AddressColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WorkDevIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.NetworkDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeviceDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ListPanel.SuspendLayout()
        Me.RecordPanel.SuspendLayout()
        Me.NetworkNoPanel.SuspendLayout()
        Me.DeviceAddressPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'NetworkDataGridView
        '
        Me.NetworkDataGridView.AllowUserToAddRows = False
        Me.NetworkDataGridView.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.NetworkDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        resources.ApplyResources(Me.NetworkDataGridView, "NetworkDataGridView")
        Me.NetworkDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.NetworkDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NetworkNoColumn, Me.TypeColumn, Me.RouterAddressColumn, Me.WorkNwNoColumn})
        Me.NetworkDataGridView.EnableHeadersVisualStyles = False
        Me.NetworkDataGridView.Name = "NetworkDataGridView"
        Me.NetworkDataGridView.ReadOnly = True
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.NetworkDataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.NetworkDataGridView.RowHeadersVisible = False
        Me.NetworkDataGridView.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.NetworkDataGridView.RowTemplate.Height = 21
        Me.NetworkDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'DeviceDataGridView
        '
        Me.DeviceDataGridView.AllowUserToAddRows = False
        Me.DeviceDataGridView.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DeviceDataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        resources.ApplyResources(Me.DeviceDataGridView, "DeviceDataGridView")
        Me.DeviceDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DeviceDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DeviceIDColumn, Me.Column1, Me.AddressColumn, Me.WorkDevIDColumn})
        Me.DeviceDataGridView.EnableHeadersVisualStyles = False
        Me.DeviceDataGridView.MultiSelect = False
        Me.DeviceDataGridView.Name = "DeviceDataGridView"
        Me.DeviceDataGridView.RowHeadersVisible = False
        Me.DeviceDataGridView.RowTemplate.Height = 21
        Me.DeviceDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'ListPanel
        '
        Me.ListPanel.Controls.Add(Me.NetworkAddButton)
        Me.ListPanel.Controls.Add(Me.NetworkModButton)
        Me.ListPanel.Controls.Add(Me.NetworkDelButton)
        resources.ApplyResources(Me.ListPanel, "ListPanel")
        Me.ListPanel.Name = "ListPanel"
        '
        'NetworkAddButton
        '
        resources.ApplyResources(Me.NetworkAddButton, "NetworkAddButton")
        Me.NetworkAddButton.Name = "NetworkAddButton"
        Me.NetworkAddButton.UseVisualStyleBackColor = True
        '
        'NetworkModButton
        '
        resources.ApplyResources(Me.NetworkModButton, "NetworkModButton")
        Me.NetworkModButton.Name = "NetworkModButton"
        Me.NetworkModButton.UseVisualStyleBackColor = True
        '
        'NetworkDelButton
        '
        resources.ApplyResources(Me.NetworkDelButton, "NetworkDelButton")
        Me.NetworkDelButton.Name = "NetworkDelButton"
        Me.NetworkDelButton.UseVisualStyleBackColor = True
        '
        'RecordPanel
        '
        Me.RecordPanel.Controls.Add(Me.DeviceAddButton)
        Me.RecordPanel.Controls.Add(Me.DeviceModButton)
        Me.RecordPanel.Controls.Add(Me.DeviceDelButton)
        resources.ApplyResources(Me.RecordPanel, "RecordPanel")
        Me.RecordPanel.Name = "RecordPanel"
        '
        'DeviceAddButton
        '
        resources.ApplyResources(Me.DeviceAddButton, "DeviceAddButton")
        Me.DeviceAddButton.Name = "DeviceAddButton"
        Me.DeviceAddButton.UseVisualStyleBackColor = True
        '
        'DeviceModButton
        '
        resources.ApplyResources(Me.DeviceModButton, "DeviceModButton")
        Me.DeviceModButton.Name = "DeviceModButton"
        Me.DeviceModButton.UseVisualStyleBackColor = True
        '
        'DeviceDelButton
        '
        resources.ApplyResources(Me.DeviceDelButton, "DeviceDelButton")
        Me.DeviceDelButton.Name = "DeviceDelButton"
        Me.DeviceDelButton.UseVisualStyleBackColor = True
        '
        'NetworkNoPanel
        '
        Me.NetworkNoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NetworkNoPanel.Controls.Add(Me.NetworkNoLabel)
        resources.ApplyResources(Me.NetworkNoPanel, "NetworkNoPanel")
        Me.NetworkNoPanel.Name = "NetworkNoPanel"
        '
        'NetworkNoLabel
        '
        resources.ApplyResources(Me.NetworkNoLabel, "NetworkNoLabel")
        Me.NetworkNoLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.NetworkNoLabel.Name = "NetworkNoLabel"
        '
        'DeviceAddressPanel
        '
        Me.DeviceAddressPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DeviceAddressPanel.Controls.Add(Me.DeviceAddressLabel)
        resources.ApplyResources(Me.DeviceAddressPanel, "DeviceAddressPanel")
        Me.DeviceAddressPanel.Name = "DeviceAddressPanel"
        '
        'DeviceAddressLabel
        '
        resources.ApplyResources(Me.DeviceAddressLabel, "DeviceAddressLabel")
        Me.DeviceAddressLabel.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DeviceAddressLabel.Name = "DeviceAddressLabel"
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
        'DataGridViewFlatCheckBoxColumn1
        '
        Me.DataGridViewFlatCheckBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.DataGridViewFlatCheckBoxColumn1, "DataGridViewFlatCheckBoxColumn1")
        Me.DataGridViewFlatCheckBoxColumn1.Name = "DataGridViewFlatCheckBoxColumn1"
        Me.DataGridViewFlatCheckBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.DataGridViewCheckBoxColumn1, "DataGridViewCheckBoxColumn1")
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        '
        'NetworkNoColumn
        '
        Me.NetworkNoColumn.FillWeight = 65.0!
        resources.ApplyResources(Me.NetworkNoColumn, "NetworkNoColumn")
        Me.NetworkNoColumn.Name = "NetworkNoColumn"
        Me.NetworkNoColumn.ReadOnly = True
        '
        'TypeColumn
        '
        Me.TypeColumn.FillWeight = 80.0!
        resources.ApplyResources(Me.TypeColumn, "TypeColumn")
        Me.TypeColumn.Name = "TypeColumn"
        Me.TypeColumn.ReadOnly = True
        '
        'RouterAddressColumn
        '
        resources.ApplyResources(Me.RouterAddressColumn, "RouterAddressColumn")
        Me.RouterAddressColumn.Name = "RouterAddressColumn"
        Me.RouterAddressColumn.ReadOnly = True
        '
        'WorkNwNoColumn
        '
        resources.ApplyResources(Me.WorkNwNoColumn, "WorkNwNoColumn")
        Me.WorkNwNoColumn.Name = "WorkNwNoColumn"
        Me.WorkNwNoColumn.ReadOnly = True
        '
        'DeviceIDColumn
        '
        resources.ApplyResources(Me.DeviceIDColumn, "DeviceIDColumn")
        Me.DeviceIDColumn.Name = "DeviceIDColumn"
        Me.DeviceIDColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'Column1
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle7
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'AddressColumn
        '
        Me.AddressColumn.FillWeight = 65.0!
        resources.ApplyResources(Me.AddressColumn, "AddressColumn")
        Me.AddressColumn.Name = "AddressColumn"
        '
        'WorkDevIDColumn
        '
        resources.ApplyResources(Me.WorkDevIDColumn, "WorkDevIDColumn")
        Me.WorkDevIDColumn.Name = "WorkDevIDColumn"
        '
        'DeviceAddressForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.RecordPanel)
        Me.Controls.Add(Me.ListPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.NetworkDataGridView)
        Me.Controls.Add(Me.DeviceDataGridView)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.NetworkNoPanel)
        Me.Controls.Add(Me.DeviceAddressPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeviceAddressForm"
        Me.ShowInTaskbar = False
        CType(Me.NetworkDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeviceDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ListPanel.ResumeLayout(False)
        Me.RecordPanel.ResumeLayout(False)
        Me.NetworkNoPanel.ResumeLayout(False)
        Me.DeviceAddressPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NetworkDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents DeviceDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkDelButton As SetBACnet.FlatButton
    Friend WithEvents NetworkModButton As SetBACnet.FlatButton
    Friend WithEvents NetworkAddButton As SetBACnet.FlatButton
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents DeviceDelButton As SetBACnet.FlatButton
    Friend WithEvents DeviceModButton As SetBACnet.FlatButton
    Friend WithEvents DeviceAddButton As SetBACnet.FlatButton
    Friend WithEvents ListPanel As System.Windows.Forms.Panel
    Friend WithEvents RecordPanel As System.Windows.Forms.Panel
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewFlatCheckBoxColumn1 As SetBACnet.DataGridViewFlatCheckBoxColumn
    Friend WithEvents NetworkNoPanel As System.Windows.Forms.Panel
    Friend WithEvents NetworkNoLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceAddressPanel As System.Windows.Forms.Panel
    Friend WithEvents DeviceAddressLabel As System.Windows.Forms.Label
    Friend WithEvents NetworkNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RouterAddressColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkNwNoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AddressColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WorkDevIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class

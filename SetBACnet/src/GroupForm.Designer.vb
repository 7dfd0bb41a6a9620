<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroupForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.ECButtonPanel = New System.Windows.Forms.Panel()
        Me.EC3Button = New SetBACnet.FlatButton()
        Me.EC1Button = New SetBACnet.FlatButton()
        Me.EC2Button = New SetBACnet.FlatButton()
        Me.ReadFileButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.GroupExDataGridView = New SetBACnet.ExDataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ECButtonPanel.SuspendLayout()
        CType(Me.GroupExDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
        '
        'ECButtonPanel
        '
        Me.ECButtonPanel.Controls.Add(Me.EC3Button)
        Me.ECButtonPanel.Controls.Add(Me.EC1Button)
        Me.ECButtonPanel.Controls.Add(Me.EC2Button)
        resources.ApplyResources(Me.ECButtonPanel, "ECButtonPanel")
        Me.ECButtonPanel.Name = "ECButtonPanel"
        '
        'EC3Button
        '
        resources.ApplyResources(Me.EC3Button, "EC3Button")
        Me.EC3Button.Name = "EC3Button"
        Me.EC3Button.UseVisualStyleBackColor = True
        '
        'EC1Button
        '
        resources.ApplyResources(Me.EC1Button, "EC1Button")
        Me.EC1Button.Name = "EC1Button"
        Me.EC1Button.UseVisualStyleBackColor = True
        '
        'EC2Button
        '
        resources.ApplyResources(Me.EC2Button, "EC2Button")
        Me.EC2Button.Name = "EC2Button"
        Me.EC2Button.UseVisualStyleBackColor = True
        '
        'ReadFileButton
        '
        resources.ApplyResources(Me.ReadFileButton, "ReadFileButton")
        Me.ReadFileButton.Name = "ReadFileButton"
        Me.ReadFileButton.UseVisualStyleBackColor = True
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
        'GroupExDataGridView
        '
        Me.GroupExDataGridView.AllowUserToAddRows = False
        Me.GroupExDataGridView.AllowUserToDeleteRows = False
        Me.GroupExDataGridView.AllowUserToResizeColumns = False
        Me.GroupExDataGridView.AllowUserToResizeRows = False
        Me.GroupExDataGridView.BorderColor = System.Drawing.SystemColors.ControlDark
        resources.ApplyResources(Me.GroupExDataGridView, "GroupExDataGridView")
        Me.GroupExDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GroupExDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column4, Me.Column5, Me.Column6})
        Me.GroupExDataGridView.DockingCell = CType(resources.GetObject("GroupExDataGridView.DockingCell"), System.Collections.Generic.List(Of Integer))
        Me.GroupExDataGridView.HeaderFull = Nothing
        Me.GroupExDataGridView.IconList = Nothing
        Me.GroupExDataGridView.Name = "GroupExDataGridView"
        Me.GroupExDataGridView.ReadOnly = True
        Me.GroupExDataGridView.RowHeadersVisible = False
        Me.GroupExDataGridView.RowTemplate.Height = 21
        Me.GroupExDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'GroupForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.ReadFileButton)
        Me.Controls.Add(Me.ECButtonPanel)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.GroupExDataGridView)
        Me.Controls.Add(Me.TitleLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GroupForm"
        Me.ShowInTaskbar = False
        Me.ECButtonPanel.ResumeLayout(False)
        CType(Me.GroupExDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents GroupExDataGridView As ExDataGridView
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents ECButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents EC3Button As SetBACnet.FlatButton
    Friend WithEvents EC1Button As SetBACnet.FlatButton
    Friend WithEvents EC2Button As SetBACnet.FlatButton
    Friend WithEvents ReadFileButton As SetBACnet.FlatButton
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class

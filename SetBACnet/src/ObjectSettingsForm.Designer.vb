<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ObjectSettingsForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObjectSettingsForm))
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.HlpButton = New SetBACnet.FlatButton()
        Me.NGButton = New SetBACnet.FlatButton()
        Me.OKButton = New SetBACnet.FlatButton()
        Me.ObjectExDataGridView = New SetBACnet.ExDataGridView()
        Me.UseColumn = New SetBACnet.DataGridViewFlatCheckBoxColumn()
        Me.ObjectNameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NoColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IncrementColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NClassIDColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OffnormalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaultColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NormalColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MemberNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.ObjectExDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TitleLabel
        '
        resources.ApplyResources(Me.TitleLabel, "TitleLabel")
        Me.TitleLabel.Name = "TitleLabel"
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
        'ObjectExDataGridView
        '
        Me.ObjectExDataGridView.AllowUserToAddRows = False
        Me.ObjectExDataGridView.AllowUserToDeleteRows = False
        Me.ObjectExDataGridView.AllowUserToResizeColumns = False
        Me.ObjectExDataGridView.AllowUserToResizeRows = False
        Me.ObjectExDataGridView.BorderColor = System.Drawing.SystemColors.ControlDark
        resources.ApplyResources(Me.ObjectExDataGridView, "ObjectExDataGridView")
        Me.ObjectExDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ObjectExDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UseColumn, Me.ObjectNameColumn, Me.NoColumn, Me.IncrementColumn, Me.NClassIDColumn, Me.OffnormalColumn, Me.FaultColumn, Me.NormalColumn, Me.TypeColumn, Me.MemberNo, Me.Column1, Me.Column2, Me.Column3})
        Me.ObjectExDataGridView.DockingCell = CType(resources.GetObject("ObjectExDataGridView.DockingCell"), System.Collections.Generic.List(Of Integer))
        Me.ObjectExDataGridView.HeaderFull = Nothing
        Me.ObjectExDataGridView.IconList = Nothing
        Me.ObjectExDataGridView.Name = "ObjectExDataGridView"
        Me.ObjectExDataGridView.RowHeadersVisible = False
        Me.ObjectExDataGridView.RowTemplate.Height = 21
        '
        'UseColumn
        '
        resources.ApplyResources(Me.UseColumn, "UseColumn")
        Me.UseColumn.Name = "UseColumn"
        '
        'ObjectNameColumn
        '
        resources.ApplyResources(Me.ObjectNameColumn, "ObjectNameColumn")
        Me.ObjectNameColumn.Name = "ObjectNameColumn"
        '
        'NoColumn
        '
        resources.ApplyResources(Me.NoColumn, "NoColumn")
        Me.NoColumn.Name = "NoColumn"
        '
        'IncrementColumn
        '
        resources.ApplyResources(Me.IncrementColumn, "IncrementColumn")
        Me.IncrementColumn.Name = "IncrementColumn"
        '
        'NClassIDColumn
        '
        resources.ApplyResources(Me.NClassIDColumn, "NClassIDColumn")
        Me.NClassIDColumn.Name = "NClassIDColumn"
        '
        'OffnormalColumn
        '
        resources.ApplyResources(Me.OffnormalColumn, "OffnormalColumn")
        Me.OffnormalColumn.Name = "OffnormalColumn"
        '
        'FaultColumn
        '
        resources.ApplyResources(Me.FaultColumn, "FaultColumn")
        Me.FaultColumn.Name = "FaultColumn"
        '
        'NormalColumn
        '
        resources.ApplyResources(Me.NormalColumn, "NormalColumn")
        Me.NormalColumn.Name = "NormalColumn"
        '
        'TypeColumn
        '
        resources.ApplyResources(Me.TypeColumn, "TypeColumn")
        Me.TypeColumn.Name = "TypeColumn"
        '
        'MemberNo
        '
        resources.ApplyResources(Me.MemberNo, "MemberNo")
        Me.MemberNo.Name = "MemberNo"
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'ObjectSettingsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.ControlBox = False
        Me.Controls.Add(Me.HlpButton)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ObjectExDataGridView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "ObjectSettingsForm"
        Me.ShowInTaskbar = False
        CType(Me.ObjectExDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents ObjectExDataGridView As SetBACnet.ExDataGridView
    Friend WithEvents NGButton As SetBACnet.FlatButton
    Friend WithEvents OKButton As SetBACnet.FlatButton
    Friend WithEvents HlpButton As SetBACnet.FlatButton
    Friend WithEvents UseColumn As SetBACnet.DataGridViewFlatCheckBoxColumn
    Friend WithEvents ObjectNameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NoColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IncrementColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NClassIDColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OffnormalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FaultColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NormalColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MemberNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn

End Class

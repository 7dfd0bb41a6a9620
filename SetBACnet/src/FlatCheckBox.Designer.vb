<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlatCheckBox
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.OutLinePictureBox = New System.Windows.Forms.PictureBox()
        Me.InLinePictureBox = New System.Windows.Forms.PictureBox()
        Me.NameLabel = New System.Windows.Forms.Label()
        CType(Me.OutLinePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InLinePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OutLinePictureBox
        '
        Me.OutLinePictureBox.BackColor = System.Drawing.Color.Black
        Me.OutLinePictureBox.Location = New System.Drawing.Point(0, 3)
        Me.OutLinePictureBox.MaximumSize = New System.Drawing.Size(11, 11)
        Me.OutLinePictureBox.MinimumSize = New System.Drawing.Size(11, 11)
        Me.OutLinePictureBox.Name = "OutLinePictureBox"
        Me.OutLinePictureBox.Size = New System.Drawing.Size(11, 11)
        Me.OutLinePictureBox.TabIndex = 0
        Me.OutLinePictureBox.TabStop = False
        '
        'InLinePictureBox
        '
        Me.InLinePictureBox.BackColor = System.Drawing.Color.White
        Me.InLinePictureBox.Location = New System.Drawing.Point(1, 4)
        Me.InLinePictureBox.MaximumSize = New System.Drawing.Size(9, 9)
        Me.InLinePictureBox.MinimumSize = New System.Drawing.Size(9, 9)
        Me.InLinePictureBox.Name = "InLinePictureBox"
        Me.InLinePictureBox.Size = New System.Drawing.Size(9, 9)
        Me.InLinePictureBox.TabIndex = 1
        Me.InLinePictureBox.TabStop = False
        '
        'NameLabel
        '
        Me.NameLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NameLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NameLabel.Location = New System.Drawing.Point(13, 3)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(158, 12)
        Me.NameLabel.TabIndex = 2
        Me.NameLabel.Text = "UCCheckBox"
        Me.NameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlatCheckBox
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.NameLabel)
        Me.Controls.Add(Me.InLinePictureBox)
        Me.Controls.Add(Me.OutLinePictureBox)
        Me.MinimumSize = New System.Drawing.Size(17, 17)
        Me.Name = "FlatCheckBox"
        Me.Size = New System.Drawing.Size(176, 17)
        CType(Me.OutLinePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InLinePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents OutLinePictureBox As System.Windows.Forms.PictureBox
    Private WithEvents InLinePictureBox As System.Windows.Forms.PictureBox
    Private WithEvents NameLabel As System.Windows.Forms.Label

End Class

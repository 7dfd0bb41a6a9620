Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IPTextBox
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dotPictureBox3 = New System.Windows.Forms.PictureBox()
        Me.dotPictureBox2 = New System.Windows.Forms.PictureBox()
        Me.dotPictureBox1 = New System.Windows.Forms.PictureBox()
        Me.IPText3 = New SetBACnet.NumericTextBox()
        Me.IPText2 = New SetBACnet.NumericTextBox()
        Me.IPText1 = New SetBACnet.NumericTextBox()
        Me.IPText0 = New SetBACnet.NumericTextBox()
        CType(Me.dotPictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dotPictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dotPictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dotPictureBox3
        '
        Me.dotPictureBox3.BackColor = System.Drawing.Color.Black
        Me.dotPictureBox3.Location = New System.Drawing.Point(113, 16)
        Me.dotPictureBox3.MaximumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox3.MinimumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox3.Name = "dotPictureBox3"
        Me.dotPictureBox3.Size = New System.Drawing.Size(3, 3)
        Me.dotPictureBox3.TabIndex = 6
        Me.dotPictureBox3.TabStop = False
        '
        'dotPictureBox2
        '
        Me.dotPictureBox2.BackColor = System.Drawing.Color.Black
        Me.dotPictureBox2.Location = New System.Drawing.Point(73, 16)
        Me.dotPictureBox2.MaximumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox2.MinimumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox2.Name = "dotPictureBox2"
        Me.dotPictureBox2.Size = New System.Drawing.Size(3, 3)
        Me.dotPictureBox2.TabIndex = 5
        Me.dotPictureBox2.TabStop = False
        '
        'dotPictureBox1
        '
        Me.dotPictureBox1.BackColor = System.Drawing.Color.Black
        Me.dotPictureBox1.Location = New System.Drawing.Point(33, 16)
        Me.dotPictureBox1.MaximumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox1.MinimumSize = New System.Drawing.Size(3, 3)
        Me.dotPictureBox1.Name = "dotPictureBox1"
        Me.dotPictureBox1.Size = New System.Drawing.Size(3, 3)
        Me.dotPictureBox1.TabIndex = 4
        Me.dotPictureBox1.TabStop = False
        '
        'IPText3
        '
        Me.IPText3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IPText3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.IPText3.Location = New System.Drawing.Point(120, 0)
        Me.IPText3.MaxLength = 3
        Me.IPText3.Name = "IPText3"
        Me.IPText3.Size = New System.Drawing.Size(30, 19)
        Me.IPText3.TabIndex = 3
        '
        'IPText2
        '
        Me.IPText2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IPText2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.IPText2.Location = New System.Drawing.Point(80, 0)
        Me.IPText2.MaxLength = 3
        Me.IPText2.Name = "IPText2"
        Me.IPText2.Size = New System.Drawing.Size(30, 19)
        Me.IPText2.TabIndex = 2
        '
        'IPText1
        '
        Me.IPText1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IPText1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.IPText1.Location = New System.Drawing.Point(40, 0)
        Me.IPText1.MaxLength = 3
        Me.IPText1.Name = "IPText1"
        Me.IPText1.Size = New System.Drawing.Size(30, 19)
        Me.IPText1.TabIndex = 1
        '
        'IPText0
        '
        Me.IPText0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IPText0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.IPText0.Location = New System.Drawing.Point(0, 0)
        Me.IPText0.MaxLength = 3
        Me.IPText0.Name = "IPText0"
        Me.IPText0.Size = New System.Drawing.Size(30, 19)
        Me.IPText0.TabIndex = 0
        '
        'IPTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dotPictureBox3)
        Me.Controls.Add(Me.dotPictureBox2)
        Me.Controls.Add(Me.dotPictureBox1)
        Me.Controls.Add(Me.IPText3)
        Me.Controls.Add(Me.IPText2)
        Me.Controls.Add(Me.IPText1)
        Me.Controls.Add(Me.IPText0)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "IPTextBox"
        Me.Size = New System.Drawing.Size(150, 18)
        CType(Me.dotPictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dotPictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dotPictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dotPictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dotPictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents dotPictureBox3 As System.Windows.Forms.PictureBox
    Private WithEvents IPText0 As NumericTextBox
    Private WithEvents IPText1 As NumericTextBox
    Private WithEvents IPText3 As NumericTextBox
    Private WithEvents IPText2 As NumericTextBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IPv6TextBox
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
    Me.dotPictureBox1 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox2 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox3 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox4 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox5 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox6 = New System.Windows.Forms.PictureBox()
    Me.dotPictureBox7 = New System.Windows.Forms.PictureBox()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.PictureBox3 = New System.Windows.Forms.PictureBox()
    Me.PictureBox4 = New System.Windows.Forms.PictureBox()
    Me.PictureBox5 = New System.Windows.Forms.PictureBox()
    Me.PictureBox6 = New System.Windows.Forms.PictureBox()
    Me.PictureBox7 = New System.Windows.Forms.PictureBox()
    Me.IPText7 = New SetBACnet.NumericTextBox()
    Me.IPText6 = New SetBACnet.NumericTextBox()
    Me.IPText5 = New SetBACnet.NumericTextBox()
    Me.IPText4 = New SetBACnet.NumericTextBox()
    Me.IPText3 = New SetBACnet.NumericTextBox()
    Me.IPText2 = New SetBACnet.NumericTextBox()
    Me.IPText1 = New SetBACnet.NumericTextBox()
    Me.IPText0 = New SetBACnet.NumericTextBox()
    CType(Me.dotPictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dotPictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'dotPictureBox1
    '
    Me.dotPictureBox1.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox1.Location = New System.Drawing.Point(38, 15)
    Me.dotPictureBox1.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox1.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox1.Name = "dotPictureBox1"
    Me.dotPictureBox1.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox1.TabIndex = 5
    Me.dotPictureBox1.TabStop = False
    '
    'dotPictureBox2
    '
    Me.dotPictureBox2.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox2.Location = New System.Drawing.Point(80, 15)
    Me.dotPictureBox2.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox2.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox2.Name = "dotPictureBox2"
    Me.dotPictureBox2.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox2.TabIndex = 7
    Me.dotPictureBox2.TabStop = False
    '
    'dotPictureBox3
    '
    Me.dotPictureBox3.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox3.Location = New System.Drawing.Point(122, 15)
    Me.dotPictureBox3.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox3.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox3.Name = "dotPictureBox3"
    Me.dotPictureBox3.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox3.TabIndex = 9
    Me.dotPictureBox3.TabStop = False
    '
    'dotPictureBox4
    '
    Me.dotPictureBox4.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox4.Location = New System.Drawing.Point(164, 15)
    Me.dotPictureBox4.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox4.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox4.Name = "dotPictureBox4"
    Me.dotPictureBox4.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox4.TabIndex = 11
    Me.dotPictureBox4.TabStop = False
    '
    'dotPictureBox5
    '
    Me.dotPictureBox5.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox5.Location = New System.Drawing.Point(206, 15)
    Me.dotPictureBox5.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox5.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox5.Name = "dotPictureBox5"
    Me.dotPictureBox5.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox5.TabIndex = 13
    Me.dotPictureBox5.TabStop = False
    '
    'dotPictureBox6
    '
    Me.dotPictureBox6.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox6.Location = New System.Drawing.Point(248, 15)
    Me.dotPictureBox6.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox6.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox6.Name = "dotPictureBox6"
    Me.dotPictureBox6.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox6.TabIndex = 15
    Me.dotPictureBox6.TabStop = False
    '
    'dotPictureBox7
    '
    Me.dotPictureBox7.BackColor = System.Drawing.Color.Black
    Me.dotPictureBox7.Location = New System.Drawing.Point(290, 15)
    Me.dotPictureBox7.MaximumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox7.MinimumSize = New System.Drawing.Size(3, 3)
    Me.dotPictureBox7.Name = "dotPictureBox7"
    Me.dotPictureBox7.Size = New System.Drawing.Size(3, 3)
    Me.dotPictureBox7.TabIndex = 17
    Me.dotPictureBox7.TabStop = False
    '
    'PictureBox1
    '
    Me.PictureBox1.BackColor = System.Drawing.Color.Black
    Me.PictureBox1.Location = New System.Drawing.Point(290, 7)
    Me.PictureBox1.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox1.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox1.TabIndex = 25
    Me.PictureBox1.TabStop = False
    '
    'PictureBox2
    '
    Me.PictureBox2.BackColor = System.Drawing.Color.Black
    Me.PictureBox2.Location = New System.Drawing.Point(248, 7)
    Me.PictureBox2.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox2.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox2.TabIndex = 24
    Me.PictureBox2.TabStop = False
    '
    'PictureBox3
    '
    Me.PictureBox3.BackColor = System.Drawing.Color.Black
    Me.PictureBox3.Location = New System.Drawing.Point(206, 7)
    Me.PictureBox3.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox3.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox3.Name = "PictureBox3"
    Me.PictureBox3.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox3.TabIndex = 23
    Me.PictureBox3.TabStop = False
    '
    'PictureBox4
    '
    Me.PictureBox4.BackColor = System.Drawing.Color.Black
    Me.PictureBox4.Location = New System.Drawing.Point(164, 7)
    Me.PictureBox4.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox4.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox4.Name = "PictureBox4"
    Me.PictureBox4.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox4.TabIndex = 22
    Me.PictureBox4.TabStop = False
    '
    'PictureBox5
    '
    Me.PictureBox5.BackColor = System.Drawing.Color.Black
    Me.PictureBox5.Location = New System.Drawing.Point(122, 7)
    Me.PictureBox5.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox5.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox5.Name = "PictureBox5"
    Me.PictureBox5.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox5.TabIndex = 21
    Me.PictureBox5.TabStop = False
    '
    'PictureBox6
    '
    Me.PictureBox6.BackColor = System.Drawing.Color.Black
    Me.PictureBox6.Location = New System.Drawing.Point(80, 7)
    Me.PictureBox6.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox6.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox6.Name = "PictureBox6"
    Me.PictureBox6.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox6.TabIndex = 20
    Me.PictureBox6.TabStop = False
    '
    'PictureBox7
    '
    Me.PictureBox7.BackColor = System.Drawing.Color.Black
    Me.PictureBox7.Location = New System.Drawing.Point(38, 7)
    Me.PictureBox7.MaximumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox7.MinimumSize = New System.Drawing.Size(3, 3)
    Me.PictureBox7.Name = "PictureBox7"
    Me.PictureBox7.Size = New System.Drawing.Size(3, 3)
    Me.PictureBox7.TabIndex = 19
    Me.PictureBox7.TabStop = False
    '
    'IPText7
    '
    Me.IPText7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText7.EnableHexCode = True
    Me.IPText7.Location = New System.Drawing.Point(295, 1)
    Me.IPText7.MaxLength = 4
    Me.IPText7.Name = "IPText7"
    Me.IPText7.Size = New System.Drawing.Size(36, 20)
    Me.IPText7.TabIndex = 18
    '
    'IPText6
    '
    Me.IPText6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText6.EnableHexCode = True
    Me.IPText6.Location = New System.Drawing.Point(253, 1)
    Me.IPText6.MaxLength = 4
    Me.IPText6.Name = "IPText6"
    Me.IPText6.Size = New System.Drawing.Size(36, 20)
    Me.IPText6.TabIndex = 16
    '
    'IPText5
    '
    Me.IPText5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText5.EnableHexCode = True
    Me.IPText5.Location = New System.Drawing.Point(211, 1)
    Me.IPText5.MaxLength = 4
    Me.IPText5.Name = "IPText5"
    Me.IPText5.Size = New System.Drawing.Size(36, 20)
    Me.IPText5.TabIndex = 14
    '
    'IPText4
    '
    Me.IPText4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText4.EnableHexCode = True
    Me.IPText4.Location = New System.Drawing.Point(169, 1)
    Me.IPText4.MaxLength = 4
    Me.IPText4.Name = "IPText4"
    Me.IPText4.Size = New System.Drawing.Size(36, 20)
    Me.IPText4.TabIndex = 12
    '
    'IPText3
    '
    Me.IPText3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText3.EnableHexCode = True
    Me.IPText3.Location = New System.Drawing.Point(127, 1)
    Me.IPText3.MaxLength = 4
    Me.IPText3.Name = "IPText3"
    Me.IPText3.Size = New System.Drawing.Size(36, 20)
    Me.IPText3.TabIndex = 10
    '
    'IPText2
    '
    Me.IPText2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText2.EnableHexCode = True
    Me.IPText2.Location = New System.Drawing.Point(85, 1)
    Me.IPText2.MaxLength = 4
    Me.IPText2.Name = "IPText2"
    Me.IPText2.Size = New System.Drawing.Size(36, 20)
    Me.IPText2.TabIndex = 8
    '
    'IPText1
    '
    Me.IPText1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText1.EnableHexCode = True
    Me.IPText1.Location = New System.Drawing.Point(43, 1)
    Me.IPText1.MaxLength = 4
    Me.IPText1.Name = "IPText1"
    Me.IPText1.Size = New System.Drawing.Size(36, 20)
    Me.IPText1.TabIndex = 6
    '
    'IPText0
    '
    Me.IPText0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.IPText0.EnableHexCode = True
    Me.IPText0.Location = New System.Drawing.Point(1, 1)
    Me.IPText0.MaxLength = 4
    Me.IPText0.Name = "IPText0"
    Me.IPText0.Size = New System.Drawing.Size(36, 20)
    Me.IPText0.TabIndex = 0
    '
    'IPv6TextBox
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.PictureBox2)
    Me.Controls.Add(Me.PictureBox3)
    Me.Controls.Add(Me.PictureBox4)
    Me.Controls.Add(Me.PictureBox5)
    Me.Controls.Add(Me.PictureBox6)
    Me.Controls.Add(Me.PictureBox7)
    Me.Controls.Add(Me.IPText7)
    Me.Controls.Add(Me.dotPictureBox7)
    Me.Controls.Add(Me.IPText6)
    Me.Controls.Add(Me.dotPictureBox6)
    Me.Controls.Add(Me.IPText5)
    Me.Controls.Add(Me.dotPictureBox5)
    Me.Controls.Add(Me.IPText4)
    Me.Controls.Add(Me.dotPictureBox4)
    Me.Controls.Add(Me.IPText3)
    Me.Controls.Add(Me.dotPictureBox3)
    Me.Controls.Add(Me.IPText2)
    Me.Controls.Add(Me.dotPictureBox2)
    Me.Controls.Add(Me.IPText1)
    Me.Controls.Add(Me.dotPictureBox1)
    Me.Controls.Add(Me.IPText0)
    Me.Name = "IPv6TextBox"
    Me.Size = New System.Drawing.Size(335, 23)
    CType(Me.dotPictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dotPictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents IPText0 As NumericTextBox
  Friend WithEvents dotPictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents dotPictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText1 As NumericTextBox
  Friend WithEvents dotPictureBox3 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText2 As NumericTextBox
  Friend WithEvents dotPictureBox4 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText3 As NumericTextBox
  Friend WithEvents dotPictureBox5 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText4 As NumericTextBox
  Friend WithEvents dotPictureBox6 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText5 As NumericTextBox
  Friend WithEvents dotPictureBox7 As System.Windows.Forms.PictureBox
  Friend WithEvents IPText6 As NumericTextBox
  Friend WithEvents IPText7 As NumericTextBox
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
  Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox

End Class

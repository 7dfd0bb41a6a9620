<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlatUpDownButton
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
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.DownButton = New SetBACnet.FlatButton()
        Me.UpButton = New SetBACnet.FlatButton()
        Me.TableLayoutPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.ColumnCount = 1
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel.Controls.Add(Me.DownButton, 0, 1)
        Me.TableLayoutPanel.Controls.Add(Me.UpButton, 0, 0)
        Me.TableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 2
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel.Size = New System.Drawing.Size(192, 180)
        Me.TableLayoutPanel.TabIndex = 3
        '
        'DownButton
        '
        Me.DownButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DownButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownButton.Location = New System.Drawing.Point(0, 90)
        Me.DownButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DownButton.Name = "DownButton"
        Me.DownButton.Size = New System.Drawing.Size(192, 90)
        Me.DownButton.TabIndex = 1
        Me.DownButton.UseVisualStyleBackColor = False
        '
        'UpButton
        '
        Me.UpButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpButton.Location = New System.Drawing.Point(0, 0)
        Me.UpButton.Margin = New System.Windows.Forms.Padding(0)
        Me.UpButton.Name = "UpButton"
        Me.UpButton.Size = New System.Drawing.Size(192, 90)
        Me.UpButton.TabIndex = 0
        Me.UpButton.UseVisualStyleBackColor = False
        '
        'FlatUpDownButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "FlatUpDownButton"
        Me.Size = New System.Drawing.Size(192, 180)
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents UpButton As SetBACnet.FlatButton
    Friend WithEvents DownButton As SetBACnet.FlatButton

End Class

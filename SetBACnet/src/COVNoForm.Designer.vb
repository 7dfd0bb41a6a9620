<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class COVNoForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(COVNoForm))
        Me.COVNoLabel = New System.Windows.Forms.Label
        Me.COVNoText = New SetBACnet.NumericTextBox
        Me.NGButton = New SetBACnet.FlatButton
        Me.OKButton = New SetBACnet.FlatButton
        Me.SuspendLayout()
        '
        'COVNoLabel
        '
        resources.ApplyResources(Me.COVNoLabel, "COVNoLabel")
        Me.COVNoLabel.Name = "COVNoLabel"
        '
        'COVNoText
        '
        Me.COVNoText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.COVNoText, "COVNoText")
        Me.COVNoText.Name = "COVNoText"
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
        'COVNoForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.COVNoText)
        Me.Controls.Add(Me.NGButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.COVNoLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "COVNoForm"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents COVNoText As NumericTextBox
    Friend WithEvents NGButton As FlatButton
    Friend WithEvents OKButton As FlatButton
    Friend WithEvents COVNoLabel As System.Windows.Forms.Label
End Class

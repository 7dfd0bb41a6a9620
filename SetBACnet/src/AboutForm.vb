''' <summary>
''' バージョン情報
''' </summary>
Public Class AboutForm
    Inherits Form

    Public Sub New()
        Text = "About " & Def.APPNAME
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(360, 130)
        Dim okBtn As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(270, 95)}
        Controls.Add(New Label With {.Text = Def.APPNAME & vbCrLf & "Version " & My.Application.Info.Version.ToString() & vbCrLf & vbCrLf & My.Resources.COPYRIGHT,
                                     .Location = New Point(15, 15), .Size = New Size(330, 75)})
        Controls.Add(okBtn)
        AcceptButton = okBtn
    End Sub
End Class

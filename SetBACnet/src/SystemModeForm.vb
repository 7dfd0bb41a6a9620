''' <summary>
''' システムモード(BACnet SystemMode)の読込・設定
''' </summary>
Public Class SystemModeForm
    Inherits Form

    Public Property IP() As String
    Public Property Port() As Integer

    Private WithEvents ModeComboBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(15, 15), .Width = 150}
    Private WithEvents ReadButton As New Button With {.Text = "Read", .Location = New Point(15, 55)}
    Private WithEvents SetButton As New Button With {.Text = "Set", .Location = New Point(100, 55)}
    Private WithEvents CloseButton As New Button With {.Text = "Close", .Location = New Point(185, 55), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "System Mode"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(275, 95)
        ModeComboBox.Items.AddRange({"ONLINE", "OFFLINE", "INITIAL"})
        Controls.AddRange({ModeComboBox, ReadButton, SetButton, CloseButton})
        CancelButton = CloseButton
    End Sub

    Private Sub SystemModeForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown, ReadButton.Click
        Dim recv As IFDataAccess = Exchange(False)
        If recv IsNot Nothing Then ModeComboBox.SelectedItem = recv.BACnet.SystemMode.Value
    End Sub

    Private Sub SetButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetButton.Click
        If ModeComboBox.SelectedIndex >= 0 Then Exchange(True)
    End Sub

    ''' <summary>
    ''' SystemModeのget/setを送り、応答を確認する。失敗時はメッセージを出してNothingを返す。
    ''' </summary>
    Private Function Exchange(ByVal setMode As Boolean) As IFDataAccess
        Dim data As New IFDataAccess
        If setMode Then data.BACnet.SystemMode.Value = ModeComboBox.SelectedItem.ToString
        Dim xml As New IFDataXml(data)
        Dim seq As XmlSequence = If(setMode, xml.GetSystemModeSetXml, xml.GetSystemModeRequestXml)
        Dim sendStrings() As String = xml.GetXmlStrings({seq})
        Dim http As New Http
        http.IP = IP
        http.PortNo = Port
        Dim wf As New WaitForm(http, sendStrings, Me)
        wf.Show()
        MainForm.ManualEvent.Reset()
        wf.SetSendStrings(sendStrings)
        MainForm.ManualEvent.WaitOne()
        wf.Close()
        wf.Dispose()

        Dim msg As String = String.Empty
        Dim recv As New IFDataAccess
        If Not wf.Success Then
            msg = AddMsgID(If(http.HttpStatusCode = Net.HttpStatusCode.InternalServerError, "MSG43000002", "MSG43000003"), 1)
        ElseIf wf.ReceivedStrings.Length < 1 Then
            msg = AddMsgID("MSG44000002", 1)
        Else
            recv.ResetAllUse()
            If Not recv.SetXml(wf.ReceivedStrings(0)) OrElse recv.Command.Value <> If(setMode, "setResponse", "getResponse") Then
                msg = AddMsgID("MSG44000005", 1)
            ElseIf seq.IsNotRespondedContains(recv) Then
                msg = AddMsgID("MSG44000006", 1)
            End If
        End If
        If msg <> String.Empty Then
            MessageBox.Show(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End If
        Return recv
    End Function
End Class

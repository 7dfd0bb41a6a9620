''' <summary>
''' Borderless child form that fills its host and offers one command: after a Yes/No confirmation it
''' builds a single forced-off-reset request, sends it over HTTP through a wait form to the address
''' held in the shared settings, and checks every reply. The load, save and validation members of
''' the interface do nothing or return fixed values. The send blocks on MainForm.ManualEvent, so the
''' wait form has to set that event when its transfer ends or the UI thread stays blocked.
''' </summary>
Public Class ForcedOffReset
    Implements Def.IFormAccess

    Private mSettings As XmlSettingsAccesser
    ''' <summary>
    ''' One Http instance is reused for every send; its address and port are refreshed from
    ''' mSettings before each send, and after a failure its last send index and status code are
    ''' read.
    ''' </summary>
    Private mHttpReq As New Http
    Private mIP As String
    Private mPort As Integer
    Private mFormModified As Boolean = False
    Private mModified As Boolean

    Sub New(ByVal settings As XmlSettingsAccesser)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.TopLevel = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Dock = DockStyle.Fill
        Me.BackColor = FormColors.FormBack

        mSettings = settings
    End Sub


    Private Sub SetDisp()

        Me.SuspendLayout()

        '  タイトル表示
        FormSettings.SetTitle(TitleLabel, 0)

        ' ボタン表示
        FormSettings.SetButtonDisp(NGButton)
        FormSettings.SetButtonDisp(ForcedOffResetButton)

        '   パネル設定
        FormSettings.SetRectBase(ForcedOffResetPanel)

        '   タイトル設定
        FormSettings.SetRectTitle(ForcedOffResetLabel)

        Me.ResumeLayout(False)

    End Sub

    Public Sub LoadData() Implements Def.IFormAccess.LoadData

    End Sub

    Private Sub ForcedOffReset_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
    End Sub

    Public Property IP() As String
        Get
            Return mIP
        End Get
        Set(ByVal value As String)
            ' TryParse overwrites addr, so the stored text is the normalized form, e.g.
            ' "0:0:0:0:0:0:0:1" is kept as "::1"; the send itself reads mSettings, not this
            ' property.
            Dim addr As New System.Net.IPAddress(0)
            If System.Net.IPAddress.TryParse(value, addr) Then
                mIP = addr.ToString
            Else
                Throw New ArgumentException
            End If
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return mPort
        End Get
        Set(ByVal value As Integer)
            ' 0 through 65535 are accepted; -1 or 65536 throw and leave mPort unchanged.
            If (65535 < value OrElse 0 > value) Then
                Throw New ArgumentOutOfRangeException
            End If
            mPort = value
        End Set
    End Property


    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Return True
    End Function

    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property

    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub

    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData
        Return True
    End Function

    Private Sub ForcedOffResetButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForcedOffResetButton.Click
        ' Choosing No aborts; the Boolean returned by ForcedOffReset is ignored because that
        ' function shows its own error message.
        If MessageBox.Show(AddMsgID("MSG38000001", 1), _
                           CType(Me.ForcedOffResetLabel.Text, String), _
                           MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If
        ForcedOffReset()
    End Sub

    Private Function ForcedOffReset() As Boolean
        ' result is an error flag: it starts True and is cleared only after every reply passes, so
        ' each GoTo to send_error leaves it True and errmsg gets shown.
        Dim result As Boolean = True
        Dim errmsg As String = String.Empty
        Dim seq_nums() As XmlSequence
        Dim errseq_num As String = String.Empty
        Dim recvdata As IFDataAccess
        Dim idata As New IFDataAccess
        Dim xml As New IFDataXml(idata)

        seq_nums = New XmlSequence() {xml.GetForcedOffResetSetXml()}
        If seq_nums.Length < 1 Then
            MessageBox.Show(AddMsgID("MSG43000001", 1), _
                            Me.ForcedOffResetLabel.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If


        Dim sendstrings() As String = xml.GetXmlStrings(seq_nums)
        Dim receivedstring() As String
        Dim i As Integer

        ' The serializer is released once the request strings exist.
        xml = Nothing


        Me.TopMost = True
        mHttpReq.IP = mSettings.IP
        mHttpReq.PortNo = mSettings.Port
        Dim waitform As New WaitForm(mHttpReq, sendstrings, Me.ParentForm)
        waitform.Show()

        ' The event is reset before the strings are handed over so that an earlier signal cannot
        ' end this wait early; WaitOne then blocks until the wait form signals.
        MainForm.ManualEvent.Reset()
        waitform.SetSendStrings(sendstrings)
        MainForm.ManualEvent.WaitOne()

        Try
            ' Select Case True takes the first case that is True, so a failed transfer falls to
            ' Case Else.
            Select Case True
                Case waitform.Success
                    receivedstring = waitform.ReceivedStrings
                    If receivedstring.Length < 1 Then
                        errmsg = AddMsgID("MSG44000002", 1)
                        GoTo send_error
                    End If

                    recvdata = New IFDataAccess

                    For i = 0 To receivedstring.Length - 1
                        ' There can be more replies than sequences; then errseq_num keeps the last
                        ' known number, e.g. with one sequence and two replies, reply 1 reports
                        ' sequence 0's number.
                        If i < seq_nums.Length Then
                            errseq_num = seq_nums(i).SequenceNoString 'エラー表示用に未初期設定の番号を設定
                        End If

                        ' Clears what the previous reply set before the next one is parsed.
                        recvdata.ResetAllUse()
                        If recvdata.SetXml(receivedstring(i)) = False Then
                            errmsg = AddMsgID("MSG44000005", 1) + String.Format(" {0}", errseq_num)
                            GoTo send_error
                        End If
                        If recvdata.Command.Value <> "setResponse" Then
                            errmsg = AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", errseq_num, recvdata.Command)
                            GoTo send_error
                        End If

                        ' 更新対象中に未応答があるかをチェック
                        If i < seq_nums.Length AndAlso seq_nums(i).IsNotRespondedContains(recvdata) Then
                            errmsg = AddMsgID("MSG44000006", 1) + String.Format(" {0}", errseq_num)
                            GoTo send_error
                        End If
                    Next
                    result = False

                Case Else
                    ' If the failing index lies outside seq_nums, errseq_num stays empty in the
                    ' message.
                    If mHttpReq.GetLastSendIndex < seq_nums.Length Then
                        errseq_num = seq_nums(mHttpReq.GetLastSendIndex).SequenceNoString 'エラー表示用に未初期設定の番号を設定
                    End If
                    ' An HTTP 500 from the device gets its own message; any other failure gets the
                    ' generic send error.
                    If mHttpReq.HttpStatusCode = Net.HttpStatusCode.InternalServerError Then
                        errmsg = AddMsgID("MSG44000007", 1) + String.Format(" {0}", errseq_num)
                    Else
                        errmsg = AddMsgID("MSG43000003", 1) + String.Format(" {0}", errseq_num)
                    End If
            End Select
        Finally
            ' The Finally block also runs when a GoTo leaves the Try, so the wait form is closed
            ' on every path.
            waitform.Close()
            waitform.Dispose()
        End Try
' Reached both after a successful check and from every error jump.
send_error:

        Me.TopMost = False
        Me.Enabled = True
        If result Then
            MessageBox.Show(errmsg, _
                            Me.ForcedOffResetLabel.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If
        ' True only when all replies came back as setResponse with nothing left unanswered.
        Return True

    End Function

End Class

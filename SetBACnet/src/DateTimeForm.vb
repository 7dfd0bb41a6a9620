' Reads a device's clock over HTTP, shows it as year, month, day, hour, minute and second text
' boxes, and writes edited values back. The caller sets IP and Port before the form loads, and
' Load copies them into the shared Http object. LoadData runs GetClock and fills the boxes from
' mClockdata, or clears them if the read fails. The save button runs IsRightInputValues and then
' SaveData, which passes the boxes to SetClock. GetClock and SetClock follow the same exchange:
' build request XML, send it through a WaitForm, block on MainForm.ManualEvent, then check each
' response before the form is closed and any error is shown.
Option Strict On
Option Explicit On

Public Class DateTimeForm

    ''' <summary>
    ''' Initializes a new instance of the <see cref="DateTimeForm"/> class.
    ''' </summary>
    Public Sub New()

        ' The designer controls must exist before the styling below and SetDisp touch them.
        Me.InitializeComponent()

        With Me
            .BackColor = FormColors.FormBack
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Call FormSettings.SetFormClientSize(Me.OKButton)
        End With

        Call Me.SetDisp()

    End Sub

    ''' <summary>
    ''' Handles the Load event of the DateTimeForm control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub DateTimeForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'HTTPパラメーター設定
        mHttpReq.IP = mIP
        ' mHttpReq is one Http instance shared by both exchanges and by each WaitForm, so IP and
        ' Port must be set on this form before Load runs, and its HttpStatusCode and
        ' GetLastSendIndex describe the most recent exchange.
        mHttpReq.PortNo = mPort

        '現在の月日時刻を初期表示する
        mClockdata.year = Now.Year.ToString
        ' The local time is stored only in mClockdata; a successful GetClock inside LoadData
        ' overwrites it, and a failed one clears the boxes instead of showing it.
        mClockdata.month = Now.Month.ToString
        mClockdata.day = Now.Day.ToString
        mClockdata.hour = Now.Hour.ToString
        mClockdata.minute = Now.Minute.ToString
        mClockdata.second = Now.Second.ToString

        ' Reads the device clock as soon as the form opens, with the same path the refresh button
        ' uses.
        Call Me.LoadData()

    End Sub

    '---------------------------------------------------------------------------
    ' ユーザーによるイベントの定義
    '---------------------------------------------------------------------------

    Private mHttpReq As New Http

    ''' <summary>
    ''' Handles the Click event of the OKButton control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub OKButton_Click(sender As Object, e As System.EventArgs) Handles OKButton.Click
        ' Closes the dialog without sending anything, so unsaved edits in the boxes are dropped.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the disp.
    ''' </summary>
    Private Sub SetDisp()

        'タイトル文字列を設定する
        Call FormSettings.SetTitle(TitleLabel, 0)

        'ボタンイメージの設定
        Call FormSettings.SetButtonDisp(OKButton)
        Call FormSettings.SetButtonDisp(SaveSettingsButton)
        Call FormSettings.SetButtonDisp(RefreshButton)

        '枠内の設定
        Call FormSettings.SetRectBase(DateandTimePanel)
        Call FormSettings.SetRectTitle(DateandTimeLabel)

    End Sub

    ''' <summary>
    ''' 入力項目が正しいか判定する
    ''' </summary>
    ''' <returns>b_rtn True: 入力OK、False: 入力NG</returns>
    Private Function IsRightInputValues() As Boolean

        ' Fields are checked in order from year to second, and the first failure ends the check.
        ' That box is cleared, a message is shown and False is returned, so later fields stay
        ' unchecked.
        Dim b_rtn As Boolean

        b_rtn = False


        Dim s_parse As String = String.Empty

        '年
        If CheckValue.Clock.TryParseYear(Me.YearText.Text, s_parse) = False Then

            Me.YearText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000019,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            ' A box that parses is rewritten with the parsed text, so SaveData later sends the
            ' parsed form of the value rather than the raw typed text.
            Me.YearText.Text = s_parse
        End If

        '月
        If CheckValue.Clock.TryParseMonth(Me.MonthText.Text, s_parse) = False Then

            Me.MonthText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000020,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            Me.MonthText.Text = s_parse
        End If

        '日
        If CheckValue.Clock.TryParseDay(Me.DayText.Text, s_parse) = False Then

            Me.DayText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000021,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            Me.DayText.Text = s_parse
        End If

        '時
        If CheckValue.Clock.TryParseHour(Me.HourText.Text, s_parse) = False Then

            Me.HourText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000022,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            Me.HourText.Text = s_parse
        End If

        '分
        If CheckValue.Clock.TryParseMinute(Me.MinuteText.Text, s_parse) = False Then

            Me.MinuteText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000023,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            Me.MinuteText.Text = s_parse
        End If

        '秒
        If CheckValue.Clock.TryParseSecond(Me.SecondText.Text, s_parse) = False Then

            Me.SecondText.Text = String.Empty

            MessageBox.Show(CheckValue.GetErrorMessage(),
                                    My.Resources.MSG90000024,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Exclamation)
            Return b_rtn

        Else
            Me.SecondText.Text = s_parse
        End If

        '日付
        Dim dt_chk As DateTime = Nothing

        ' Each field can be in range on its own while the date as a whole does not exist. Month 2
        ' with day 30 passes TryParseDay but fails DateTime.TryParse here. The time part is fixed
        ' at midnight because the hour, minute and second were already checked.
        Dim s_datetime As String = String.Format("{0}/{1}/{2} 00:00:00", Me.YearText.Text, Me.MonthText.Text, Me.DayText.Text)

        ' DateTime.TryParse follows the current culture's date rules when it reads this
        ' slash-separated string.
        If Not DateTime.TryParse(s_datetime, dt_chk) Then

            MessageBox.Show(Def.AddMsgID("MSG44000001", 1), My.Resources.MSG90000025, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return b_rtn

        End If

        Return True

    End Function

    ''' <summary>
    ''' Loads the data.
    ''' </summary>
    Private Sub LoadData()

        ' On failure the boxes are cleared instead of keeping older values, so a failed refresh
        ' shows nothing.
        If Not Me.GetClock() Then

            Me.YearText.Text = String.Empty
            Me.MonthText.Text = String.Empty
            Me.DayText.Text = String.Empty
            Me.HourText.Text = String.Empty
            Me.MinuteText.Text = String.Empty
            Me.SecondText.Text = String.Empty

        Else

            Me.YearText.Text = Me.mClockdata.year
            Me.MonthText.Text = Me.mClockdata.month
            Me.DayText.Text = Me.mClockdata.day
            Me.HourText.Text = Me.mClockdata.hour
            Me.MinuteText.Text = Me.mClockdata.minute
            Me.SecondText.Text = Me.mClockdata.second

        End If

    End Sub

    ''' <summary>
    ''' Gets the clock.
    ''' </summary>
    ''' <returns><c>true</c> if success, <c>false</c> otherwise.</returns>
    Private Function GetClock() As Boolean

        ' The IFDataXml built on a fresh IFDataAccess is used only to produce the clock read
        ' request.
        Dim access As New IFDataAccess
        Dim ifxml As New IFDataXml(access)


        Dim s_strerr As String = String.Empty
        Dim s_nowsequence As String = String.Empty
        Dim b_strerror As Boolean = True


        'クロック読込文字列配列
        Dim reqXml() As XmlSequence = {ifxml.GetClockRequestXml}

        If reqXml.Length < 1 Then

            MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000070, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        End If

        ' reqXml holds exactly one sequence here, so requestStrings has one entry, and later
        ' indexes into reqXml are guarded against running past that one entry.
        Dim requestStrings() As String = ifxml.GetXmlStrings(reqXml)

        ifxml = Nothing

        ' The form is kept on top while the WaitForm runs; TopMost is set back to False after the
        ' Finally block.
        Me.TopMost = True

        Dim waitform As New WaitForm(mHttpReq, requestStrings, Me)

        waitform.Show()

        '通信イベントを通信を行う前に初期化しておく
        MainForm.ManualEvent.Reset()
        ' The event was reset just above, before the strings are handed to the WaitForm. This
        ' stops a signal left over from an earlier exchange from releasing the WaitOne below
        ' before this exchange ends. WaitOne blocks the calling thread until the event is set
        ' again.
        waitform.SetSendStrings(requestStrings)

        '通信終了を待つ(通信完了または通信ｴﾗｰ)
        MainForm.ManualEvent.WaitOne()

        ' Starts as an error, and only a full pass through the response checks clears it. Each
        ' Exit Try below leaves it True, so the message in s_strerr is shown after cleanup.
        b_strerror = True

        s_strerr = String.Empty
        s_nowsequence = String.Empty

        Try

            '通信完了
            If waitform.Success Then

                Dim receivedStrings() As String = waitform.ReceivedStrings

                '通信データ存在チェック
                If receivedStrings.Length < 1 Then

                    s_strerr = Def.AddMsgID("MSG44000002", 1)

                    ' Exit Try still runs the Finally block, so the WaitForm is closed on every
                    ' early exit.
                    Exit Try

                End If

                Dim dataAccess As New IFDataAccess

                ' One IFDataAccess is reused for every response. The clock values read after the
                ' loop come from the last response parsed.
                For i As Integer = 0 To receivedStrings.Length - 1

                    ' If more responses come back than requests were sent, the error label keeps
                    ' the last sequence number it had.
                    If i < reqXml.Length Then
                        s_nowsequence = reqXml(i).SequenceNoString
                    End If

                    ' Clears what the previous response left behind so that IsNotRespondedContains
                    ' judges only the current one.
                    dataAccess.ResetAllUse()    'XMLデータ参照値の初期化

                    If Not dataAccess.SetXml(receivedStrings(i)) Then

                        'パース失敗

                        s_strerr = Def.AddMsgID("MSG44000005", 1) & String.Format(" {0}", s_nowsequence)

                        Exit Try

                    Else

                        'コマンドをチェックする
                        If dataAccess.Command.Value <> "getResponse" Then

                            ' A response that parses but carries any command other than
                            ' getResponse is rejected, and the command it did carry is added to
                            ' the message.
                            s_strerr = Def.AddMsgID("MSG44000005", 1) & String.Format(" {0}({1})", s_nowsequence, dataAccess.Command.ToString)

                            Exit Try

                        Else

                            ' Fails the read when the response leaves out something the request
                            ' sequence asked for.
                            If reqXml(i).IsNotRespondedContains(dataAccess) Then

                                s_strerr = Def.AddMsgID("MSG44000006", 1) & String.Format(" {0}", s_nowsequence)

                                Exit Try

                            End If

                        End If

                    End If

                Next

                ' Reached only when every response passed all three checks.
                b_strerror = False

                Me.mClockdata.year = dataAccess.Clock.Year.Value
                Me.mClockdata.month = dataAccess.Clock.Month.Value
                Me.mClockdata.day = dataAccess.Clock.Day.Value
                Me.mClockdata.hour = dataAccess.Clock.Hour.Value
                Me.mClockdata.minute = dataAccess.Clock.Minute.Value
                Me.mClockdata.second = dataAccess.Clock.Second.Value

            Else '通信失敗

                ' GetLastSendIndex picks the sequence that was being sent when the exchange
                ' failed. The bounds check keeps an index past the request array from throwing.
                If mHttpReq.GetLastSendIndex() < reqXml.Length Then
                    s_nowsequence = reqXml(mHttpReq.GetLastSendIndex()).SequenceNoString
                End If

                Dim http_status As System.Net.HttpStatusCode = mHttpReq.HttpStatusCode

                ' A 500 status gets its own message; every other failure, including one with no
                ' HTTP error status, gets the general one.
                Select Case http_status

                    Case System.Net.HttpStatusCode.InternalServerError
                        s_strerr = Def.AddMsgID("MSG44000003", 1) & String.Format(" {0}", s_nowsequence)
                    Case Else
                        s_strerr = Def.AddMsgID("MSG44000004", 1) & String.Format(" {0}", s_nowsequence)
                End Select

            End If

        Finally

            ' Runs on success, on each Exit Try and on any exception thrown in the Try block, so
            ' the WaitForm never stays open.
            waitform.Close()
            waitform.Dispose()

        End Try

        Me.TopMost = False

        ' Makes sure the form accepts input again before the result message is shown.
        Me.Enabled = True

        ' Any message is shown only after the WaitForm is gone, so it is not hidden behind it.
        If b_strerror = True Then

            MessageBox.Show(s_strerr, My.Resources.MSG90000026, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Sets the clock.
    ''' </summary>
    ''' <param name="clock">The clock.</param>
    ''' <returns><c>true</c> if success, <c>false</c> otherwise.</returns>
    Private Function SetClock(clock As structClockData) As Boolean


        ' Unlike GetClock, the request is built from an IFDataAccess filled with the values to
        ' write, so GetClockSetXml can include them.
        Dim access As New IFDataAccess

        access.Clock.Year.Value = clock.year
        access.Clock.Month.Value = clock.month
        access.Clock.Day.Value = clock.day
        access.Clock.Hour.Value = clock.hour
        access.Clock.Minute.Value = clock.minute
        access.Clock.Second.Value = clock.second

        Dim ifxml As New IFDataXml(access)

        Dim s_strerr As String = String.Empty
        Dim s_nowsequence As String = String.Empty
        Dim b_strerror As Boolean = True


        'Set命令用XML配列
        Dim reqXml() As XmlSequence = {ifxml.GetClockSetXml}

        ' Same shape as the read path. Here the request carries the new clock and the reply must
        ' be a setResponse.
        If reqXml.Length < 1 Then

            MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000071, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        End If

        'リクエストデータの取得
        Dim requestStrings() As String = ifxml.GetXmlStrings(reqXml)

        ifxml = Nothing

        Me.TopMost = True

        Dim waitform As New WaitForm(mHttpReq, requestStrings, Me)

        waitform.Show()

        '通信イベントを通信を行う前に初期化しておく
        MainForm.ManualEvent.Reset()
        waitform.SetSendStrings(requestStrings)

        '通信終了を待つ(通信完了または通信ｴﾗｰ)
        MainForm.ManualEvent.WaitOne()

        b_strerror = True

        s_strerr = String.Empty
        s_nowsequence = String.Empty

        Try

            '通信完了
            If waitform.Success Then

                Dim receivedStrings() As String = waitform.ReceivedStrings

                '通信データ存在チェック
                If receivedStrings.Length < 1 Then

                    s_strerr = Def.AddMsgID("MSG44000002", 1)
                    Exit Try

                End If

                Dim dataAccess As New IFDataAccess

                For i As Integer = 0 To receivedStrings.Length - 1

                    If i < reqXml.Length Then
                        s_nowsequence = reqXml(i).SequenceNoString
                    End If

                    dataAccess.ResetAllUse()    'XMLデータ参照値の初期化


                    'データのSETが失敗。受信データの異常です。
                    If Not dataAccess.SetXml(receivedStrings(i)) Then


                        s_strerr = Def.AddMsgID("MSG44000005", 1) & String.Format(" {0}", s_nowsequence)
                        Exit Try

                    Else

                        ' A reply that parses but is a getResponse, or any other command, counts
                        ' as a failed write.
                        If dataAccess.Command.Value <> "setResponse" Then

                            s_strerr = Def.AddMsgID("MSG44000005", 1) & String.Format(" {0}({1})", s_nowsequence, dataAccess.Command.ToString)

                            Exit Try

                        Else

                            If reqXml(i).IsNotRespondedContains(dataAccess) Then

                                s_strerr = Def.AddMsgID("MSG44000006", 1) & String.Format(" {0}", s_nowsequence)
                                Exit Try

                            End If

                        End If

                    End If

                Next

                ' A write returns no clock data, so success changes nothing on the form and the
                ' boxes keep the values that were sent.
                b_strerror = False

            Else '通信失敗

                If mHttpReq.GetLastSendIndex() < reqXml.Length Then
                    s_nowsequence = reqXml(mHttpReq.GetLastSendIndex()).SequenceNoString
                End If

                Dim http_status As System.Net.HttpStatusCode = mHttpReq.HttpStatusCode

                Select Case http_status

                    ' A 500 status here maps to a different message ID than the same status in
                    ' GetClock, so read and write server errors can be told apart.
                    Case System.Net.HttpStatusCode.InternalServerError

                        s_strerr = Def.AddMsgID("MSG44000007", 1) & String.Format(" {0}", s_nowsequence)

                    Case Else

                        s_strerr = Def.AddMsgID("MSG44000004", 1) & String.Format(" {0}", s_nowsequence)

                End Select

            End If

        Finally

            ' Same cleanup as in GetClock: the WaitForm is closed and disposed whatever happened.
            waitform.Close()
            waitform.Dispose()

        End Try


        Me.TopMost = False

        Me.Enabled = True

        If b_strerror = True Then

            MessageBox.Show(s_strerr, My.Resources.MSG90000027, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False

        End If


        Return True

    End Function

    ''' <summary>
    ''' Saves the data.
    ''' </summary>
    Private Sub SaveData()

        ' Every field is copied as text, so the device receives exactly what IsRightInputValues
        ' left in the boxes.
        Dim d_clock As New structClockData

        d_clock.year = Me.YearText.Text
        d_clock.month = Me.MonthText.Text
        d_clock.day = Me.DayText.Text
        d_clock.hour = Me.HourText.Text
        d_clock.minute = Me.MinuteText.Text
        d_clock.second = Me.SecondText.Text

        ' The Boolean result is discarded; on failure SetClock has already shown its message, and
        ' the boxes keep the values that were sent.
        Call Me.SetClock(d_clock)

    End Sub

    ''' <summary>
    ''' Handles the Click event of the SaveSettingsButton control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub SaveSettingsButton_Click(sender As System.Object, e As System.EventArgs) Handles SaveSettingsButton.Click

        'OK押下時、入力チェック
        If Not Me.IsRightInputValues Then
            ' Invalid input stops the save before any request is made.
            Return
        End If

        ' Must run after validation, because validation rewrites the boxes with their parsed
        ' values.
        Call Me.SaveData()

    End Sub

    ''' <summary>
    ''' Handles the Click event of the RefreshButton control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub RefreshButton_Click(sender As System.Object, e As System.EventArgs) Handles RefreshButton.Click
        ' Reads the clock from the device again and replaces whatever is in the boxes, including
        ' unsaved edits.
        Call Me.LoadData()
    End Sub


    ''' <summary>
    ''' IPAddress
    ''' </summary>
    Private mIP As String

    ''' <summary>
    ''' Gets or sets the IP.
    ''' </summary>
    ''' <value>
    ''' The IP.
    ''' </value>
    ''' <exception cref="System.ArgumentException">
    ''' </exception>
    Public Property IP() As String
        Get
            Return Me.mIP
        End Get
        Set(value As String)

            ' The object built here is only a placeholder; TryParse replaces it with the parsed
            ' address.
            Dim ipaddress As New System.Net.IPAddress(Convert.ToInt64(0))

            ' Both IPv4 and IPv6 text are accepted, and anything else throws ArgumentException
            ' without changing the stored value.
            If System.Net.IPAddress.TryParse(value, ipaddress) Then

                ' Stores the address in normalized form. For example, "0:0:0:0:0:0:0:1" is kept as
                ' "::1".
                Me.mIP = ipaddress.ToString

            Else

                Throw New ArgumentException

            End If

        End Set
    End Property

    ''' <summary>
    ''' PortNo
    ''' </summary>
    Private mPort As Integer

    ''' <summary>
    ''' Gets or sets the port.
    ''' </summary>
    ''' <value>
    ''' The port.
    ''' </value>
    ''' <exception cref="System.ArgumentOutOfRangeException"></exception>
    Public Property Port() As Integer
        Get
            Return Me.mPort
        End Get
        Set(value As Integer)

            ' Accepts 0 through 65535, the range of an unsigned 16-bit port number. A value such
            ' as 70000 or -1 throws and leaves mPort as it was.
            If value > System.UInt16.MaxValue OrElse value < 0 Then
                Throw New ArgumentOutOfRangeException
            End If

            Me.mPort = value

        End Set
    End Property

    ''' <summary>
    ''' Clock struct
    ''' </summary>
    Private Structure structClockData

        ''' <summary>
        ''' All six parts are kept as strings and passed between the text boxes and IFDataAccess
        ''' without being converted to numbers.
        ''' </summary>
        Dim year As String
        Dim month As String
        Dim day As String
        Dim hour As String
        Dim minute As String
        Dim second As String

    End Structure

    ''' <summary>
    ''' ClockData
    ''' </summary>
    Private mClockdata As New structClockData

End Class

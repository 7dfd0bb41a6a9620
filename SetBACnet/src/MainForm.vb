' Main window of a settings editor that loads, edits, saves and transfers one configuration held
' in an IFDataAccess object. Menu buttons in three stacked panels open one editing screen at a
' time inside MainPanel. Switching screens, opening a file, starting a new configuration or
' closing the window first asks about unsaved changes, using the screen's Def.IFormAccess flags
' together with the accumulated mFormModified. Files are read and written as XML through
' IFDataXml, while Get and Put talk to the device over Http through a WaitForm, blocking on the
' shared ManualEvent until each exchange ends, and both begin with CheckXMLversion. Child code
' reaches the save and CSV dialogs through events of mEvt and learns of a cancel through its
' Interrupted flag.
Imports System.Text
Imports System.IO

Public Class MainForm

    'XML設定の保存場所
    Private mSettings As New XmlSettingsAccesser
    ''' <summary>
    ''' Program version text taken from the device by CheckXMLversion. It is cleared at the start of
    ''' every check and copied into the received data after a successful Get.
    ''' </summary>
    Private mBACnetPGVer As String = String.Empty
    ''' <summary>
    ''' Backing store for isNewSetting. It is Shared, so every MainForm instance sees the same
    ''' value. SelectForm clears it and NewSettings sets it after Initial.
    ''' </summary>
    Private Shared mNewSetting As Boolean = False
    ''' <summary>
    ''' Shared copies of the window's X, Y and width, written by MainForm_Move and read through
    ''' GetX, GetY and GetW.
    ''' </summary>
    Private Shared XX As Integer
    Private Shared YY As Integer
    Private Shared WW As Integer
    ''' <summary>
    ''' Editing screen currently hosted in MainPanel. Every use casts it to Def.IFormAccess, so each
    ''' screen SelectForm creates must implement that interface. It keeps pointing at the closed
    ''' form when a button opens nothing new.
    ''' </summary>
    Private mSelectedForm As Form = Nothing

    'XMLファイル保存してるかフラグ
    Private XMLFileSaved As Boolean = False

    '画面の変更有無
    Private mFormModified As Boolean = False
    ''' <summary>
    ''' Set by SavedUserMessage when the user declines to apply the visible screen's edits, so
    ''' SaveSettings keeps the modified flags that those unapplied edits still justify.
    ''' </summary>
    Private mNotResetFormModified As Boolean = False

    'パス名
    Private mFileName As String = String.Empty
    ''' <summary>
    ''' Four-entry address list handed to GroupForm: the main MnetAdrs value first, then the three
    ''' MnetAdrsEc values. subSetMnetAdrs refreshes it before each GroupForm is built.
    ''' </summary>
    Private mMNetAdrs(3) As Integer
    Private Const IDXOFFSET As Integer = 5
    ''' <summary>
    ''' Starts unsignalled. Each device exchange resets it, hands the strings to a WaitForm and
    ''' blocks on WaitOne until some code sets it. It is Public and Shared so code outside this form
    ''' can release the wait.
    ''' </summary>
    Public Shared ManualEvent As New Threading.ManualResetEvent(False)
    Private Shared ImportSetFlg As Boolean = False
    ''' <summary>
    ''' Source of the save and CSV requests handled below. Interrupted on this object carries a
    ''' cancel back to whoever raised the event.
    ''' </summary>
    Private WithEvents mEvt As New OperateMainFormFunc

    'メイン画面で排他的にデータ保存する
    Private Sub SavePresentDisp() Handles mEvt.SaveDataPresentDisp
        ' Interrupted is cleared first and set on each failure path, so the raiser reads whether
        ' the save went ahead once the synchronous event returns. SaveSettings also sets it when
        ' its dialog is cancelled.
        mEvt.Interrupted = False
        ' With flg False, answering No to applying the visible screen's edits also stops the save
        ' here.
        If Not SavedUserMessage(False) Then
            mEvt.Interrupted = True
            Return
        End If
        ' flg False makes SaveSettings skip the LAN check, ignore the passed path and always show
        ' the dialog, proposing the current file's base name.
        SaveSettings(mFileName, False)
    End Sub

    'メイン画面で排他的にCSV保存する
    Private Sub SaveCSV() Handles mEvt.SaveCSV
        ' Interrupted reports a cancelled dialog. On OK, CSVFilePath receives the chosen path,
        ' which the raiser reads after this handler returns.
        mEvt.Interrupted = False

        SaveFileDialog.Filter = "csv files (*.csv)|*.csv"
        ' Proposes the name the raiser put in CSVFileName, with .csv appended.
        SaveFileDialog.FileName = String.Format("{0}.csv", mEvt.CSVFileName)

        If SaveFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
            mEvt.Interrupted = True
        Else
            mEvt.CSVFilePath = SaveFileDialog.FileName
        End If
    End Sub

    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Screens, saves and transfers read the data through GetIFDatAcc, so replacing it here swaps
    ''' the configuration that the next opened screen shows.
    ''' </summary>
    Private Sub SetIFDatAcc(ByVal ifdatAcc As IFDataAccess)
        mIFDatAcc = ifdatAcc
    End Sub

    Public Function GetIFDatAcc() As IFDataAccess
        Return mIFDatAcc
    End Function

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Colors are set before any screen exists. A fresh, empty data set is installed so the
        ' menus have something to edit before any file is opened or any Get runs.
        FormColors.SetDefaultColor()
        SetIFDatAcc(New IFDataAccess)
    End Sub

    Private Sub setSecretFuncFlg()
    End Sub

    ''' <summary>
    ''' Stacks the menus from the top: MMenuPanel sits just below LMenuPanel, SMenuPanel just below
    ''' that, and MainPanel fills what is left of the client area. For example, LMenuPanel at top 0
    ''' and height 40, with middle children 30 high and small children 25 high, gives MMenuPanel at
    ''' 40, SMenuPanel at 70 and a MainMenuPanel 95 high.
    ''' </summary>
    Private Sub SetDisp()
        Me.SuspendLayout()
        Me.Text = SetFormText()
        Me.BackColor = FormColors.FormBack

        AboutToolStripMenuItem.Text = My.Resources.MSG90000091

        LMenuPanel.BackColor = FormColors.LMenuBackColor

        '중메뉴패널 설정
        Dim MPanHeight As Integer
        Dim SPanHeight As Integer
        MMenuPanel.Location = New System.Drawing.Point(0, LMenuPanel.Height + LMenuPanel.Top)
        Dim pt As New System.Drawing.Point(0, 0)
        ' Every middle-menu panel starts hidden at the same spot, and SelectingPanel later shows
        ' one of them.
        For Each ctr As Control In MMenuPanel.Controls
            If TypeOf ctr Is Panel Then
                Dim pan As Panel = CType(ctr, Panel)
                pan.BackColor = FormColors.MMenuBackColor
                pan.Location = pt
                pan.Hide()
                ' Overwritten by each child panel, so the height used is that of the last panel
                ' found.
                MPanHeight = pan.Height
            End If
        Next
        MMenuPanel.Height = MPanHeight
        SMenuPanel.Location = New System.Drawing.Point(0, MMenuPanel.Height + MMenuPanel.Top)
        pt = New System.Drawing.Point(0, 0)
        For Each ctr As Control In SMenuPanel.Controls
            If TypeOf ctr Is Panel Then
                Dim pan As Panel = CType(ctr, Panel)
                pan.BackColor = FormColors.SMenuBackColor
                pan.Location = pt
                pan.Hide()
                SPanHeight = pan.Height
            End If
        Next
        SMenuPanel.Height = SPanHeight


        ' Uses SPanHeight directly, which equals the SMenuPanel.Height just set.
        MainMenuPanel.Height = LMenuPanel.Height + MMenuPanel.Height + SPanHeight


        MainPanel.Top = MainMenuPanel.Height + MainMenuPanel.Top
        MainPanel.Height = Me.ClientSize.Height - MainMenuPanel.Height


        'boder
        LargeLinePictureBox.BackColor = FormColors.LMenuSelectedBackColor
        SmallLinePictureBox1.BackColor = FormColors.SMenuSelectedBackColor
        SmallLinePictureBox2.BackColor = FormColors.SMenuSelectedBackColor
        SmallLinePictureBox3.BackColor = FormColors.SMenuSelectedBackColor
        PictureBox1.BackColor = FormColors.MMenuSelectedBackColor
        PictureBox2.BackColor = FormColors.FormBack
        PictureBox3.BackColor = FormColors.FormBack
        PictureBox4.BackColor = FormColors.FormBack
        PictureBox5.BackColor = FormColors.FormBack


        'すべてのボタン설정
        Dim Ctrls() As Control = GetAllControls(MainMenuPanel)
        Dim ctrl As Control
        ' GetAllControls walks the whole menu tree, so buttons nested inside the sub-panels are
        ' restyled too.
        For Each ctrl In Ctrls
            If TypeOf ctrl Is Button Then
                With CType(ctrl, Button)
                    .FlatStyle = FlatStyle.Flat
                    .FlatAppearance.BorderColor = FormColors.ButtonBorderColor
                End With
            End If
        Next
        CopyrightLabel.Text = My.Resources.COPYRIGHT
        ' ResumeLayout(False) applies the pending changes without forcing an immediate layout
        ' pass.
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Returns every descendant of top in depth-first order, each control before its own children.
    ''' top itself is not included.
    ''' </summary>
    Private Function GetAllControls(ByVal top As Control) As Control()
        Dim controls As New ArrayList
        Dim ctrl As Control
        For Each ctrl In top.Controls
            controls.Add(ctrl)
            controls.AddRange(GetAllControls(ctrl))
        Next ctrl
        Return CType(controls.ToArray(GetType(Control)), Control())
    End Function

    ''' <summary>
    ''' One handler serves every menu button in all three panels, and SelectForm decides by identity
    ''' which screen to open.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBACnetSettingsButton.Click, LGroupSettingsButton.Click, MSettingButton.Click, LOtherSettingsButton.Click, LSystemSettingsButton.Click, MPowerFailureButton.Click, MFireAlarmButton.Click, MLinkageButton.Click, SLinkageSourceButton.Click, SLinkageBlockButton.Click, SLinkageProgramButton.Click, SLinkageAreaButton.Click, SPowerFailureProgramButton.Click, SPowerFailureAreaButton.Click, SFireAlarmProgramButton.Click, SFireAlarmAreaButton.Click, MGroupButton.Click, MBasicSystemButton.Click, MMNETButton.Click, MLossnayButton.Click, MBACnetButton.Click, MDeviceButton.Click, MCOVButton.Click, MEventButton.Click, MObjectSettingButton.Click, MExpContButton.Click, SFireAlarmCommonButton.Click, SPowerFailureCommonButton.Click, SLinkageCommonButton.Click, MOtherButton.Click, MForcedOffButton.Click, MScheduleSettingButton.Click
        SelectForm(DirectCast(sender, Button))
    End Sub

    Private mMenuSelected As Boolean
    ''' <summary>
    ''' Switches the hosted screen. If the current screen has edits, Yes validates and saves them
    ''' and aborts the switch if either step fails, No drops them, and Cancel keeps the current
    ''' screen. The closed screen's FormModified is folded into mFormModified first, so an applied
    ''' but unsaved change is still reported when the window closes.
    ''' </summary>
    Private Sub SelectForm(ByVal btn As Button)
        '選択中のメニューなら無視
        If btn.Tag Is "1" Then Return

        '画面呼び出し済みなら、変更されたかチェックして、変更されているならダイアログを出す
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                If DirectCast(mSelectedForm, Def.IFormAccess).Modified Then
                    Select Case MessageBox.Show(Def.AddMsgID("MSG51000001", 1), "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Yes
                            If Not DirectCast(mSelectedForm, Def.IFormAccess).IsRightInputValues Then
                                Return
                            End If
                            If Not DirectCast(mSelectedForm, Def.IFormAccess).SaveData Then
                                Return
                            End If
                        Case Windows.Forms.DialogResult.No
                            '''' 何もしない
                        Case Windows.Forms.DialogResult.Cancel
                            Return
                    End Select
                End If
                ' Or keeps earlier screens' changes: once True, mFormModified stays True until a
                ' save or Initial clears it.
                mFormModified = DirectCast(mSelectedForm, Def.IFormAccess).FormModified Or mFormModified
                mSelectedForm.Close()
            End If
        End If

        '해당 메뉴를 선택
        If btn.Parent Is LMenuPanel Then
            FormSettings.SetSelectLargeMenuBtn(btn)
        ElseIf btn.Parent Is MMenuPanel Then
            FormSettings.SetSelectMediumMenuBtn(btn)
        Else
            FormSettings.SetSelectSmallMenuBtn(btn)
        End If
        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()

        ' Large-menu buttons also pick their middle panel, highlight its default button and hide
        ' the small-menu panel before opening that default screen.
        If btn Is LGroupSettingsButton Then
            SelectingPanel(MGroupPanel)
            FormSettings.SetSelectMediumMenuBtn(MGroupButton)
            SMenuPanel.Visible = False
            ' GroupForm receives mMNetAdrs, so the array is refreshed from the current data just
            ' before the form is built.
            subSetMnetAdrs(ifDatAcc)
            mSelectedForm = New GroupForm(ifDatAcc, mMNetAdrs)
        ElseIf btn Is LSystemSettingsButton Then
            SelectingPanel(MSystemPanel)
            SMenuPanel.Visible = False
            FormSettings.SetSelectMediumMenuBtn(MBasicSystemButton)
            mSelectedForm = New BasicSystemForm(ifDatAcc)
        ElseIf btn Is LBACnetSettingsButton Then
            SelectingPanel(MBACnetPanel)
            SMenuPanel.Visible = False
            FormSettings.SetSelectMediumMenuBtn(MBACnetButton)
            mSelectedForm = New BACnetForm(ifDatAcc)

        ElseIf btn Is LOtherSettingsButton Then
        ElseIf btn Is MGroupButton Then
            subSetMnetAdrs(ifDatAcc)
            FormSettings.SetSelectMediumMenuBtn(MGroupButton)
            mSelectedForm = New GroupForm(ifDatAcc, mMNetAdrs)

        ElseIf btn Is MLossnayButton Then
        ElseIf btn Is MBasicSystemButton Then
            FormSettings.SetSelectMediumMenuBtn(MBasicSystemButton)
            mSelectedForm = New BasicSystemForm(ifDatAcc)

        ElseIf btn Is MMNETButton Then
            FormSettings.SetSelectMediumMenuBtn(MMNETButton)
            mSelectedForm = New MNETForm(ifDatAcc)

        ElseIf btn Is MExpContButton Then
        ElseIf btn Is MDeviceButton Then
            FormSettings.SetSelectMediumMenuBtn(MDeviceButton)
            mSelectedForm = New DeviceAddressForm(False, ifDatAcc, False)

        ElseIf btn Is MBACnetButton Then
            FormSettings.SetSelectMediumMenuBtn(MBACnetButton)
            mSelectedForm = New BACnetForm(ifDatAcc)

        ElseIf btn Is MCOVButton Then
            FormSettings.SetSelectMediumMenuBtn(MCOVButton)
            mSelectedForm = New COVForm(False, ifDatAcc)

        ElseIf btn Is MEventButton Then
            FormSettings.SetSelectMediumMenuBtn(MEventButton)
            mSelectedForm = New EventForm(False, ifDatAcc)

        ElseIf btn Is MObjectSettingButton Then
            FormSettings.SetSelectMediumMenuBtn(MObjectSettingButton)
            mSelectedForm = New ObjectSettingsForm(ifDatAcc)

            'Scheduleなるかもって言われてるから追加
        ElseIf btn Is MScheduleSettingButton Then

        ElseIf btn Is MOtherButton Then
            FormSettings.SetSelectMediumMenuBtn(MOtherButton)
            mSelectedForm = New OtherForm(ifDatAcc)
        ElseIf btn Is MForcedOffButton Then
            FormSettings.SetSelectMediumMenuBtn(MForcedOffButton)
            ' This screen gets the local connection settings rather than the configuration data.
            mSelectedForm = New ForcedOffReset(mSettings)

        Else
            ' Any button not listed above is rejected, so a button added to the handler list needs
            ' its own branch here.
            Throw New ArgumentException(btn.ToString)
        End If

        ' Cleared on every switch. NewSettings sets it True only after Initial has run its
        ' SelectForm calls.
        isNewSetting = False

        ' The screen becomes a child of MainPanel, where CloseForm finds it. A button with no screen
        ' of its own opens nothing, and the closed screen stays closed.
        If mSelectedForm.IsDisposed Then Return
        MainPanel.Controls.Add(mSelectedForm)
        mSelectedForm.Show()

    End Sub

    Private Sub subSetMnetAdrs(ByVal ifdatacc As IFDataAccess)
        mMNetAdrs(0) = CInt(ifdatacc.SystemData.MnetAdrs.Value)
        mMNetAdrs(1) = CInt(ifdatacc.SystemData.MnetAdrsEc(0).Value)
        mMNetAdrs(2) = CInt(ifdatacc.SystemData.MnetAdrsEc(1).Value)
        mMNetAdrs(3) = CInt(ifdatacc.SystemData.MnetAdrsEc(2).Value)
    End Sub

    ''' <summary>
    ''' Shows panelObject and hides every sibling panel. Siblings that are not panels are left as
    ''' they are.
    ''' </summary>
    Private Sub SelectingPanel(ByVal panelObject As Panel)
        For Each ctr As Control In panelObject.Parent.Controls
            If TypeOf ctr Is Panel Then
                ctr.Visible = ctr Is panelObject
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closing is vetoed when the user declines to discard changes. Otherwise every hosted screen
    ''' is closed before the main window goes.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (IsCancelChangedFormModified) Then
            e.Cancel = True
            Return
        End If
        CloseForm()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
    End Sub

    Private Sub CloseForm()
        'すべての画面を閉じる
        Dim ctl As Control
        ' Closes each Form child of MainPanel, which is where SelectForm placed the screens.
        For Each ctl In MainPanel.Controls
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Kept in Shared fields, so GetX, GetY and GetW return the last position even when read
    ''' through another instance.
    ''' </summary>
    Private Sub MainForm_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        MainForm.XX = Me.Location.X
        MainForm.YY = Me.Location.Y
        MainForm.WW = Me.Width
    End Sub


    Private Sub MainForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' IP and Port are written back and persisted with WriteXml only on OK. Cancel leaves the
    ''' stored settings untouched.
    ''' </summary>
    Private Sub PropertyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertyToolStripMenuItem.Click
        Dim pf As New PropertyForm
        pf.IP = mSettings.IP
        pf.Port = mSettings.Port

        pf.ShowDialog()

        If pf.DialogResult = Windows.Forms.DialogResult.OK Then
            mSettings.IP = pf.IP
            mSettings.Port = pf.Port
            mSettings.WriteXml()
        End If
        pf.Dispose()
    End Sub

    Private Sub DateandTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateandTimeToolStripMenuItem.Click
        Dim frm As New DateTimeForm
        frm.IP = mSettings.IP
        frm.Port = mSettings.Port
        ' TopMost is held True only while the modal dialog is open.
        Me.TopMost = True
        frm.ShowDialog()
        frm.Dispose()
        Me.TopMost = False
    End Sub


    ''' <summary>
    ''' After the discard prompt, installs an empty data set and reopens the default screens.
    ''' isNewSetting is set after Initial because the SelectForm calls inside Initial clear it.
    ''' </summary>
    Private Sub NewSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewSettingsToolStripMenuItem.Click

        If (IsCancelChangedFormModified) Then
            Return
        End If

        SetIFDatAcc(New IFDataAccess)
        Initial()
        isNewSetting = True

        ' A new configuration has no file yet.
        XMLFileSaved = False
    End Sub

    ''' <summary>
    ''' Resets the window to a fresh state over whatever data GetIFDatAcc now holds. It closes every
    ''' screen, clears the change tracking and the file name, enables Save As and Put, and opens the
    ''' basic system screen.
    ''' </summary>
    Private Sub Initial()
        CloseForm()
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                mSelectedForm.Close()
                mSelectedForm = Nothing
            End If
        End If
        mFormModified = False
        DisplayPanel.Visible = True

        CopyrightPanel.Visible = False
        SaveSettingsAsToolStripMenuItem.Enabled = True
        PutSettingsToolStripMenuItem.Enabled = True
        mFileName = String.Empty
        Me.Text = SetFormText() + " - " + mFileName

        ' Clearing the Tags lets both SelectForm calls pass the already-selected check, even if
        ' these buttons were highlighted before.
        LSystemSettingsButton.Tag = String.Empty
        MBasicSystemButton.Tag = String.Empty
        ' The first call shows the system middle panel with its default screen. The second
        ' highlights MBasicSystemButton and goes through the middle-button path, which closes the
        ' screen from the first call after the usual unsaved-change check and opens a new one.
        SelectForm(LSystemSettingsButton)
        SelectForm(MBasicSystemButton)
        setSecretFuncFlg()
        ImportSetting = False
    End Sub

    ''' <summary>
    ''' Reads the configuration from the device. After the discard prompt and CheckXMLversion, the
    ''' request strings go out in up to two rounds through one WaitForm: strings 0 to 4 first, then,
    ''' unless skipped, the strings from index 5 on, rebuilt from the data received in round one.
    ''' Every response must parse, carry the getResponse command and pass IsNotRespondedContains
    ''' against its request. The first failure names that request's sequence number in the message,
    ''' and success replaces the data set and reopens the default screens.
    ''' </summary>
    Private Sub GetSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSettingsToolStripMenuItem.Click

        If (IsCancelChangedFormModified) Then
            Return
        End If

        Dim error_occured As Boolean = True
        Dim http As New Http
        http.IP = mSettings.IP
        http.PortNo = mSettings.Port

        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()
        Dim xmlDatAcc As New IFDataXml(ifDatAcc)
        ' The received data goes into a separate object, so a failed Get leaves the current data
        ' untouched.
        Dim receivedDataAccess As New IFDataAccess
        ' This check also fills mBACnetPGVer, which is later stamped into the received data.
        If Not CheckXMLversion() Then
            Return
        End If

        receivedDataAccess.ClearBeforeRead()

        Dim reqXmlSeqs() As XmlSequence = xmlDatAcc.GetGetRequestXml()
        Dim lastSequenceNoString2 As String
        Dim sequenceNoString As String
        Dim idx As Integer

        '1回目のGet
        If reqXmlSeqs.Length < 1 Then
            MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000037, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Exactly five slots are sent in round one. With 8 strings, indices 0 to 4 go now; with 3
        ' strings, slots 3 and 4 stay Nothing.
        Dim txtSendStrings() As String = xmlDatAcc.GetXmlStrings(reqXmlSeqs)
        Dim sendStrings(4) As String
        For idx = 0 To 4
            If idx < txtSendStrings.Length Then
                sendStrings(idx) = txtSendStrings(idx)
            End If
        Next
        xmlDatAcc = Nothing
        ' The main window stays disabled while the WaitForm is shown and is re-enabled on each
        ' exit path below.
        Me.TopMost = True
        Me.Enabled = False
        Dim wf As New WaitForm(http, sendStrings, Me)
        wf.Show()

        ' Reset comes before the strings are handed over, so a signal left from an earlier
        ' exchange cannot release WaitOne at once. WaitOne then blocks this thread until the event
        ' is set.
        ManualEvent.Reset()
        wf.SetSendStrings(sendStrings)
        ManualEvent.WaitOne()

        error_occured = True

        lastSequenceNoString2 = String.Empty
        sequenceNoString = String.Empty

        Dim recvs() As String, iCnt As Integer

        ' Exit Try leaves the checks at the first bad response, with error_occured still True and
        ' its message in lastSequenceNoString2.
        Try
            If wf.Success Then
                recvs = wf.ReceivedStrings
                If recvs.Length < 1 Then
                    lastSequenceNoString2 = "Nothing Response"
                    Exit Try
                End If
                ' Each response is paired with the request at the same index. A response past the
                ' last request keeps the previous sequence number in the message.
                For iCnt = 0 To recvs.Length - 1
                    If iCnt < reqXmlSeqs.Length Then
                        sequenceNoString = reqXmlSeqs(iCnt).SequenceNoString
                    End If
                    ' Every response is parsed into the same receivedDataAccess after ResetAllUse,
                    ' and that object becomes the new data set.
                    receivedDataAccess.ResetAllUse()
                    If Not receivedDataAccess.SetXml(recvs(iCnt)) Then
                        lastSequenceNoString2 = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}", sequenceNoString)
                        Exit Try
                    End If
                    If Not receivedDataAccess.Command.Value = "getResponse" Then
                        lastSequenceNoString2 = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", sequenceNoString, receivedDataAccess.Command)
                        Exit Try
                    End If
                    If reqXmlSeqs(iCnt).IsNotRespondedContains(receivedDataAccess) Then
                        lastSequenceNoString2 = Def.AddMsgID("MSG44000006", 1) + String.Format(" {0}", sequenceNoString)
                        Exit Try
                    End If
                Next iCnt
                error_occured = False
            Else
                ' On a transport failure, GetLastSendIndex names the request that failed. Status
                ' 500 gets its own message, and every other status shares a second one.
                If http.GetLastSendIndex < reqXmlSeqs.Length Then
                    sequenceNoString = reqXmlSeqs(http.GetLastSendIndex).SequenceNoString
                End If
                Select Case http.HttpStatusCode
                    Case Net.HttpStatusCode.InternalServerError
                        lastSequenceNoString2 = Def.AddMsgID("MSG44000003", 1) + String.Format(" {0}", sequenceNoString)
                    Case Else
                        lastSequenceNoString2 = Def.AddMsgID("MSG44000004", 1) + String.Format(" {0}", sequenceNoString)
                End Select
            End If
        Finally
        End Try

        If Not error_occured Then
            '拡張コントローラが設定が無い場合、2回目の送信を送らない
            Dim notExpCont As Boolean = True
            ' Round two is skipped only when UseEc is USE and all three SystemData entries 0 to 2
            ' are empty. When UseEc has any other value, round two is sent.
            If receivedDataAccess.SystemData.UseEc.Value = "USE" Then
                For idx = 0 To 3 - 1
                    If Not receivedDataAccess.SystemData(idx).Value = String.Empty Then
                        notExpCont = False
                        Exit For
                    End If
                Next
            Else
                notExpCont = False
            End If
            If Not notExpCont Then
                Dim xmldata As IFDataAccess = receivedDataAccess
                ' The second-round requests are built from the data received in round one, not
                ' from the data being edited.
                xmlDatAcc = New IFDataXml(xmldata)

                Dim reqXmlSeqs2() As XmlSequence = xmlDatAcc.GetGetRequestXml()

                If reqXmlSeqs2.Length < 1 Then
                    MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000037, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.TopMost = False
                    Me.Enabled = True
                    Return
                End If
                Dim txtSendStrings2() As String = xmlDatAcc.GetXmlStrings(reqXmlSeqs2)
                ' Only the strings from index 5 on are sent, since 0 to 4 went in round one. With
                ' 8 strings, indices 5 to 7 fill sendStrings 0 to 2.
                ReDim sendStrings(txtSendStrings2.Length - 5 - 1)
                For idx = 5 To txtSendStrings2.Length - 1
                    If idx < txtSendStrings2.Length Then
                        sendStrings(idx - 5) = txtSendStrings2(idx)
                    End If
                Next
                xmlDatAcc = Nothing
                ManualEvent.Reset()
                wf.SetSendStrings(sendStrings)
                ManualEvent.WaitOne()

                error_occured = True
                lastSequenceNoString2 = String.Empty
                sequenceNoString = String.Empty
                Dim recvs2() As String
                Try
                    If wf.Success Then
                        recvs2 = wf.ReceivedStrings
                        If recvs2.Length < 1 Then
                            'recv_data is nothing
                            lastSequenceNoString2 = Def.AddMsgID("MSG44000002", 1)
                            Exit Try
                        End If
                        For iCnt = 0 To recvs2.Length - 1
                            If iCnt < reqXmlSeqs2.Length Then
                                ' Request indexes are offset by 5 to match the strings sent in
                                ' this round.
                                sequenceNoString = reqXmlSeqs2(iCnt + 5).SequenceNoString
                            End If
                            receivedDataAccess.ResetAllUse()
                            If Not receivedDataAccess.SetXml(recvs2(iCnt)) Then
                                lastSequenceNoString2 = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}", sequenceNoString)
                                Exit Try
                            End If
                            'commandがgetResponseではなかったら
                            If Not receivedDataAccess.Command.Value = "getResponse" Then
                                lastSequenceNoString2 = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", sequenceNoString, receivedDataAccess.Command)
                                Exit Try
                            End If
                            If reqXmlSeqs2(iCnt + 5).IsNotRespondedContains(receivedDataAccess) Then
                                lastSequenceNoString2 = Def.AddMsgID("MSG44000006", 1) + String.Format(" {0}", sequenceNoString)
                                Exit Try
                            End If
                        Next iCnt
                        error_occured = False
                    Else
                        If http.GetLastSendIndex < reqXmlSeqs.Length Then
                            sequenceNoString = reqXmlSeqs(http.GetLastSendIndex).SequenceNoString
                        End If
                        Select Case http.HttpStatusCode
                            Case Net.HttpStatusCode.InternalServerError
                                lastSequenceNoString2 = Def.AddMsgID("MSG44000003", 1) + String.Format(" {0}", sequenceNoString)
                            Case Else
                                lastSequenceNoString2 = Def.AddMsgID("MSG44000004", 1) + String.Format(" {0}", sequenceNoString)
                        End Select
                    End If
                Finally
                End Try
            End If
        End If

        ' One WaitForm served both rounds and is closed only here.
        wf.Close()
        wf.Dispose()
        http = Nothing

        If error_occured Then

            Me.TopMost = False
            MessageBox.Show(lastSequenceNoString2, My.Resources.MSG90000038, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Enabled = True
            Me.Focus()
            Return
        End If
        ' The program version read by CheckXMLversion replaces whatever the device data carried.
        receivedDataAccess.BACnet.BACnetVersion.Value = mBACnetPGVer
        SetIFDatAcc(receivedDataAccess)

        ' Initial reopens the screens on the new data and clears the file name, so the window
        ' shows no file after a Get. The form is enabled first: Mono does not close a disabled form's screens.
        Me.TopMost = False
        Me.Enabled = True
        Initial()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Writes the edited configuration to the device in two exchanges: a system-mode request, then
    ''' the set requests. Before any traffic, the visible screen's edits are offered for applying,
    ''' LAN1 and LAN2 must be on different networks, at least one expansion-controller IP must be
    ''' filled when UseEc is USE, and CheckXMLversion must pass. The device must answer the mode
    ''' request with OFFLINE; ONLINE, INITIAL or any other value stops the Put with its own message.
    ''' Nothing local changes on success.
    ''' </summary>
    Private Sub PutSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PutSettingsToolStripMenuItem.Click

        If Not SavedUserMessage() Then
            Return
        End If

        If Not CheckLAN1LAN2() Then
            MessageBox.Show(Def.AddMsgID("MSG51000005", 1), My.Resources.MSG90000016, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        Dim http As New Http
        http.IP = mSettings.IP
        http.PortNo = mSettings.Port


        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()
        Dim xmlDatAcc As New IFDataXml(ifDatAcc)

        'Check Expansion Controller settings
        If ifDatAcc.SystemData.UseEc.Value = "USE" Then
            Dim count As Integer = 0
            ' Counts the empty entries among SystemData 0 to 2. All three empty blocks the Put.
            For idx As Integer = 0 To 2
                If ifDatAcc.SystemData(idx).Value = String.Empty Then
                    count += 1
                End If
            Next
            If count = 3 Then
                MessageBox.Show("IP Address of 'Expansion Controller Settings' is not set.", "IP Address", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If

        If Not CheckXMLversion() Then
            Return
        End If

        Dim reqXmlSeqs(0) As XmlSequence

        reqXmlSeqs(0) = xmlDatAcc.GetSystemModeRequestXml
        If reqXmlSeqs.Length < 1 Then
            MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000039, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Me.TopMost = True
        Me.Enabled = False
        Dim txtSendStrings() As String = xmlDatAcc.GetXmlStrings(reqXmlSeqs)
        Dim wf As New WaitForm(http, txtSendStrings, Me)
        wf.Show()

        ManualEvent.Reset()
        wf.SetSendStrings(txtSendStrings)
        ManualEvent.WaitOne()

        Dim error_occured As Boolean = True
        Dim lastSequenceNoString As String = String.Empty
        Dim lastSequenceNoString2 As String = String.Empty

        Try
            If wf.Success Then
                Dim recvs() As String = wf.ReceivedStrings
                If recvs.Length < 1 Then
                    lastSequenceNoString = Def.AddMsgID("MSG44000002", 1)
                    Exit Try
                End If
                Dim receivedDataAccess As New IFDataAccess
                For iCnt As Integer = 0 To recvs.Length - 1
                    If iCnt < reqXmlSeqs.Length Then
                        lastSequenceNoString2 = reqXmlSeqs(iCnt).SequenceNoString
                    End If
                    receivedDataAccess.ResetAllUse()
                    If Not receivedDataAccess.SetXml(recvs(iCnt)) Then
                        lastSequenceNoString = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}", lastSequenceNoString2)
                        Exit Try
                    End If
                    If Not receivedDataAccess.Command.Value = "getResponse" Then
                        lastSequenceNoString = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", lastSequenceNoString2, receivedDataAccess.Command)
                        Exit Try
                    End If

                    If reqXmlSeqs(iCnt).IsNotRespondedContains(receivedDataAccess) Then
                        lastSequenceNoString = Def.AddMsgID("MSG44000006", 1) + String.Format(" {0}", lastSequenceNoString2)
                        Exit Try
                    End If

                    ' Only OFFLINE lets the loop go on. Each other value sets a message and leaves
                    ' through Exit Try with error_occured still True.
                    Select Case receivedDataAccess.BACnet.SystemMode.Value
                        Case "OFFLINE"

                        Case "ONLINE"
                            '시스템 모드가 ONLINE 이므로 Put Setting은 할수 없습니다.화면의 모드설정을 변경해 주십시오.
                            lastSequenceNoString = Def.AddMsgID("MSG51000009", 1)
                            Exit Try
                        Case "INITIAL"
                            '모드 설정이 INITIAL이기 때문에, 시스템셋팅은 송신되지 않습니다.화면의 모드 설정을 변경해 주십시오.
                            lastSequenceNoString = Def.AddMsgID("MSG51000010", 1)
                            Exit Try
                        Case Else
                            '모드 설정이 불명입니다.화면의 모드 설정을 변경해 주십시오.
                            lastSequenceNoString = Def.AddMsgID("MSG51000011", 1)
                            Exit Try
                    End Select
                Next
                error_occured = False
            Else
                If http.GetLastSendIndex < reqXmlSeqs.Length Then
                    lastSequenceNoString2 = reqXmlSeqs(http.GetLastSendIndex).SequenceNoString
                End If
                Select Case http.HttpStatusCode
                    Case Net.HttpStatusCode.InternalServerError
                        lastSequenceNoString = Def.AddMsgID("MSG43000002", 1) + String.Format(" {0}", lastSequenceNoString2)
                    Case Else
                        lastSequenceNoString = Def.AddMsgID("MSG43000003", 1) + String.Format(" {0}", lastSequenceNoString2)
                End Select
            End If
        Finally
        End Try
        wf.Close()
        wf.Dispose()

        If error_occured Then
            Me.TopMost = False
            MessageBox.Show(lastSequenceNoString, My.Resources.MSG90000040, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Enabled = True
            Me.Focus()
            Return
        End If
        ' IsPutSetting is True only while the set requests are built and sent. It is cleared again
        ' on the empty-request path and after the exchange.
        xmlDatAcc.IsPutSetting = True

        If Not error_occured Then
            reqXmlSeqs = xmlDatAcc.GetSetRequestXml
            If reqXmlSeqs.Length < 1 Then
                Me.TopMost = False
                MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000039, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                xmlDatAcc.IsPutSetting = False
                Me.Enabled = True
                Me.Focus()
                Return
            End If
            txtSendStrings = xmlDatAcc.GetXmlStrings(reqXmlSeqs)
            ' A new WaitForm is shown for the set exchange, and the Finally below closes it
            ' whatever happens in the checks.
            wf = New WaitForm(http, txtSendStrings, Me)
            wf.Show()

            ManualEvent.Reset()
            wf.SetSendStrings(txtSendStrings)
            ManualEvent.WaitOne()

            error_occured = True
            lastSequenceNoString = String.Empty
            lastSequenceNoString2 = String.Empty

            Try
                If wf.Success Then
                    Dim recvs() As String = wf.ReceivedStrings
                    If recvs.Length < 1 Then
                        error_occured = True
                        lastSequenceNoString = Def.AddMsgID("MSG44000002", 1)
                        Exit Try
                    End If
                    Dim receivedDataAccess As New IFDataAccess
                    For iCnt As Integer = 0 To recvs.Length - 1
                        If iCnt < reqXmlSeqs.Length Then
                            lastSequenceNoString2 = reqXmlSeqs(iCnt).SequenceNoString
                        End If
                        receivedDataAccess.ResetAllUse()
                        If Not receivedDataAccess.SetXml(recvs(iCnt)) Then
                            lastSequenceNoString = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}", lastSequenceNoString2)
                            Exit Try
                        End If
                        ' Set requests expect setResponse, unlike the get and mode requests.
                        If Not receivedDataAccess.Command.Value = "setResponse" Then
                            lastSequenceNoString = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", lastSequenceNoString2, receivedDataAccess.Command)
                            Exit Try
                        End If
                        If reqXmlSeqs(iCnt).IsNotRespondedContains(receivedDataAccess) Then
                            lastSequenceNoString = Def.AddMsgID("MSG44000006", 1) + String.Format(" {0}", lastSequenceNoString2)
                            Exit Try
                        End If
                    Next iCnt
                    error_occured = False
                Else
                    If http.GetLastSendIndex < reqXmlSeqs.Length Then
                        lastSequenceNoString2 = reqXmlSeqs(http.GetLastSendIndex).SequenceNoString
                    End If
                    Select Case http.HttpStatusCode
                        Case Net.HttpStatusCode.InternalServerError
                            lastSequenceNoString = Def.AddMsgID("MSG44000007", 1) + String.Format(" {0}", lastSequenceNoString2)
                        Case Else
                            lastSequenceNoString = Def.AddMsgID("MSG43000003", 1) + String.Format(" {0}", lastSequenceNoString2)
                    End Select
                End If
            Finally
                wf.Close()
                wf.Dispose()
            End Try
        End If
        http = Nothing


        xmlDatAcc.IsPutSetting = False

        If error_occured Then
            Me.TopMost = False
            MessageBox.Show(lastSequenceNoString, My.Resources.MSG90000040, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Enabled = True
            Me.Focus()
            Return
        End If
        Me.Enabled = True
        Me.TopMost = False
        Me.Focus()

    End Sub

    ''' <summary>
    ''' Validation result of the hosted screen. Returns True when no live screen is hosted, so
    ''' callers go ahead.
    ''' </summary>
    Private Function IsRightNowDispFormInputValue() As Boolean
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                Return DirectCast(mSelectedForm, Def.IFormAccess).IsRightInputValues()
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' SaveData result of the hosted screen. Returns True when none is live.
    ''' </summary>
    Private Function SaveNowDispFormInputValue() As Boolean
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                Return DirectCast(mSelectedForm, Def.IFormAccess).SaveData()
            End If
        End If
        Return True
    End Function

    Private Sub ResetNowDispFormModified()
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                DirectCast(mSelectedForm, Def.IFormAccess).ResetModifiedFlg()
            End If
        End If
    End Sub

    'Save After inputValue
    Private Function SavedUserMessage(Optional ByVal flg As Boolean = True) As Boolean
        ' Offers to apply the hosted screen's edits to the data before a save or Put. It returns
        ' True to go on in three cases: when nothing is modified, after Yes when the screen
        ' validates and saves, and after No when flg is True. No with flg False, Cancel, or a
        ' failed Yes return False. mNotResetFormModified is cleared on entry and set only by No.
        mNotResetFormModified = False
        '表示中の画面が変更されている場合に内容を保存する
        If IsNowDispFormModified() Then
            Select Case MessageBox.Show(Def.AddMsgID("MSG51000001", 1), "", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    If Not IsRightNowDispFormInputValue() Then
                        Return False
                    End If
                    If Not SaveNowDispFormInputValue() Then
                        Return False
                    End If
                Case Windows.Forms.DialogResult.No
                    '' 何もしない
                    mNotResetFormModified = True
                    If flg Then
                        Return True
                    Else

                        Return False
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    Return False
                Case Else
                    Return False
            End Select
        End If
        Return True
    End Function

    ' 閉じる際の変更有無呼びかけ
    Private Function IsCancelChangedFormModified(Optional ByVal Flg As Boolean = False) As Boolean
        ' Returns True when the caller must stop. That happens when something changed (the hosted
        ' screen's Modified, its FormModified, or earlier screens' changes) and the user answers
        ' No to closing without saving. When nothing changed there is no prompt and the result is
        ' False.
        Dim isNowDispModified As Boolean = False
        isNowDispModified = IsNowDispFormModified()


        '最後に開いたものにModifiedが成っているか
        If Not mSelectedForm Is Nothing Then
            If Not mSelectedForm.IsDisposed Then
                ' Folds the hosted screen's FormModified into mFormModified, so the flag also
                ' covers later checks.
                mFormModified = DirectCast(mSelectedForm, Def.IFormAccess).FormModified Or mFormModified
            End If
        End If
        If mFormModified OrElse isNowDispModified Then
            '저장하지 않고 닫아도 됩니까?
            If MessageBox.Show(Def.AddMsgID("MSG51000007", 1), My.Resources.MSG90000041, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return True
            End If
        End If

        Return False
    End Function


    '最後に開いたカレントフォームが変更されているか
    Private Function IsNowDispFormModified() As Boolean
        ' Modified flag of the hosted screen. Returns False when none is live.
        If mSelectedForm Is Nothing Then Return False
        If mSelectedForm.IsDisposed Then Return False
        Return DirectCast(mSelectedForm, Def.IFormAccess).Modified
    End Function


    ''' <summary>
    ''' Loads a configuration from an XML file chosen by the user. GetXMLVersion must succeed, the
    ''' file version must be 3 and its program version must not exceed 3. The text is then parsed
    ''' into a fresh IFDataAccess, which replaces the current data only if parsing succeeds.
    ''' </summary>
    Private Sub OpenSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenSettingsToolStripMenuItem.Click
        If IsCancelChangedFormModified() Then
            Return
        End If

        OpenFileDialog.Filter = "xml files (*.xml)|*.xml"
        OpenFileDialog.FileName = mFileName

        If OpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        If OpenFileDialog.FileName = String.Empty Then
            Return
        End If

        Dim xmlFilePath As String = OpenFileDialog.FileName

        Dim cnvXMLfile As New XMLFileConversion
        Dim xmlVersion As String = String.Empty
        Dim xmlPGver As String = String.Empty
        Dim tmpXMLfileConverted As Boolean = False
        Dim ifDatAcc As IFDataAccess
        Dim Targetpath As String = xmlFilePath
        If Not (cnvXMLfile.GetXMLVersion(Targetpath, xmlVersion, xmlPGver)) Then

            MessageBox.Show(cnvXMLfile.ErrMsg, My.Resources.MSG90000042, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        Else

            If Not xmlVersion = "3" Then
                MessageBox.Show(Def.AddMsgID("MSG64000002", 1), My.Resources.MSG90000042, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Compared as integers, so 2 or 3 pass and 4 is rejected.
            If Integer.Parse(xmlPGver) > Integer.Parse("3") Then
                MessageBox.Show(Def.AddMsgID("MSG64000002", 1), My.Resources.MSG90000042, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

        End If
        'Open the xml file and read all of it into a string
        Dim txtDataFromFile(0) As String


        ' The whole file becomes the single element of txtDataFromFile, which the loop below feeds
        ' to SetXml.
        Try
            Using sr As New StreamReader(Targetpath)
                txtDataFromFile(0) = sr.ReadToEnd()


            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.MSG90000044, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' deleteTMPfile is called on each exit once reading has started, whether it fails or
            ' succeeds.
            cnvXMLfile.deleteTMPfile()
            Exit Sub
        End Try


        ifDatAcc = New IFDataAccess
        ifDatAcc.ClearBeforeRead()

        'ファイルのデータを格納
        Dim txtIdx As Integer
        For txtIdx = 0 To txtDataFromFile.Length - 1
            If Not ifDatAcc.SetXml(txtDataFromFile(txtIdx)) Then
                'File's context is irregular.Please set data something else.
                MessageBox.Show(Def.AddMsgID("MSG51000008", 1), My.Resources.MSG90000045, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                cnvXMLfile.deleteTMPfile()
                Exit Sub
            End If
        Next

        cnvXMLfile.deleteTMPfile()
        SetIFDatAcc(ifDatAcc)
        ' Both version parts are forced to 3 after loading, matching what CheckXMLversion demands
        ' of the device.
        mIFDatAcc.BACnet.MAJORVersion.Value = "3"
        mIFDatAcc.BACnet.MINORVersion.Value = "3"

        ' An empty GwLan takes the GwLan2 value.
        If mIFDatAcc.SystemData.GwLan.Value = "" Then
            mIFDatAcc.SystemData.GwLan.Value = mIFDatAcc.SystemData.GwLan2.Value
        End If

        ' Initial clears mFileName, so the file name and title are set only after it runs.
        Initial()
        mFileName = xmlFilePath
        Me.Text = SetFormText() + " - " + mFileName
        XMLFileSaved = True

    End Sub

    ''' <summary>
    ''' Save As offers the on-screen edits first. The empty path makes SaveSettings ask for the
    ''' target.
    ''' </summary>
    Private Sub SaveSettingsAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsAsToolStripMenuItem.Click
        If Not SavedUserMessage() Then
            Return
        End If

        SaveSettings(String.Empty)

    End Sub

    ''' <summary>
    ''' Writes the data as UTF-8 XML. flg True checks LAN1 and LAN2 and uses path, or asks with a
    ''' default name when path is empty. flg False skips the check, ignores path and always asks,
    ''' proposing the base name of the current file. After a successful write the title shows the
    ''' new file, and the modified flags are cleared unless the user declined to apply the screen's
    ''' edits.
    ''' </summary>
    Private Sub SaveSettings(ByVal path As String, Optional ByVal flg As Boolean = True)
        Dim localPath As String = path
        If flg Then
            If Not CheckLAN1LAN2() Then
                MessageBox.Show(Def.AddMsgID("MSG51000005", 1), My.Resources.MSG90000016, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
        End If

        ' Default name built from the application version parts and the device identifier. Major
        ' 1, Minor 2, Build 0 and Revision 5 with identifier 7 give SetBACnet_v1205_DEV7.
        Dim FileName As String = "SetBACnet_v" + My.Application.Info.Version.Major.ToString + String.Format("{0:0}", My.Application.Info.Version.Minor) + String.Format("{0:0}", My.Application.Info.Version.Build) + String.Format("{0:0}", My.Application.Info.Version.Revision) + "_DEV" + mIFDatAcc.BACnet.DeviceObjectIdentifier.Value.ToString()
        If flg Then
            'ダイアログのパスを入手
            If localPath = String.Empty Then
                SaveFileDialog.Filter = "xml files (*.xml)|*.xml"
                SaveFileDialog.FileName = String.Format("{0}.xml", FileName)
                'ダイアログを表示する
                If SaveFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                    Return
                End If
                localPath = SaveFileDialog.FileName
            End If
        Else
            '元の名前を使う
            If mFileName.Length > 0 Then
                ' Strips the folder and the extension, so a file named site.xml in any folder
                ' gives site.
                FileName = mFileName.Substring(mFileName.LastIndexOf("\"c) + 1)
                FileName = FileName.Substring(0, FileName.LastIndexOf("."c))
            End If
            SaveFileDialog.Filter = "xml files (*.xml)|*.xml"
            SaveFileDialog.FileName = String.Format("{0}.xml", FileName)
            'ダイアログを表示する
            If SaveFileDialog.ShowDialog <> Windows.Forms.DialogResult.OK Then
                ' Tells the event raiser that the save was cancelled.
                mEvt.Interrupted = True
                Return
            End If
            localPath = SaveFileDialog.FileName
        End If
        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()
        Dim xmlDatAcc As New IFDataXml(ifDatAcc)
        Dim xmlStr As String = xmlDatAcc.GetSaveXml()
        'initializing StreamWriter
        Try
            ' False overwrites any existing file rather than appending to it.
            Using sw As New StreamWriter(localPath, False, Encoding.UTF8)
                'xml保存
                sw.Write(xmlStr)
            End Using
        Catch ex As Exception
            ' A failed write returns before the file name and flags change, so the data still
            ' counts as unsaved.
            MessageBox.Show(ex.Message, My.Resources.MSG90000046, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End Try

        mFileName = localPath
        Me.Text = SetFormText() + " - " + mFileName
        ' The empty branch keeps the flags when edits were left unapplied.
        If mNotResetFormModified Then
        Else
            ResetNowDispFormModified()
            mFormModified = False
        End If
        XMLFileSaved = True
    End Sub

    Private Sub AboutStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim frm As New AboutForm
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub ExiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExiToolStripMenuItem.Click
        Me.Close()
    End Sub

    'SystemModeToolStripMenuItem_Click
    Private Sub SystemModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SystemModeToolStripMenuItem.Click
        Dim frm As New SystemModeForm
        frm.IP = mSettings.IP
        frm.Port = mSettings.Port
        Me.TopMost = True
        frm.ShowDialog()
        frm.Dispose()
        Me.TopMost = False
    End Sub

    ''' <summary>
    ''' Shared-backed flag. SelectForm clears it and NewSettings sets it.
    ''' </summary>
    Public Property isNewSetting() As Boolean
        Get
            Return mNewSetting
        End Get
        Set(ByVal value As Boolean)
            mNewSetting = value
        End Set
    End Property

    ''' <summary>
    ''' Shared-backed flag, reset to False by Initial.
    ''' </summary>
    Public Property ImportSetting() As Boolean
        Get
            Return ImportSetFlg
        End Get
        Set(ByVal value As Boolean)
            ImportSetFlg = value
        End Set
    End Property

    ''' <summary>
    ''' Asks the device for its version data before a Get or Put. Returns True only when every
    ''' response parses, is a getResponse, passes IsNotRespondedContains, and reports MAJOR and
    ''' MINOR version 3; mBACnetPGVer then holds the BACnetVersion of the last response. Any
    ''' failure, including an exception during the checks, shows one message and returns False, and
    ''' the window is re-enabled either way.
    ''' </summary>
    Private Function CheckXMLversion() As Boolean
        Dim error_occured As Boolean = True
        Dim http As New Http
        http.IP = mSettings.IP
        http.PortNo = mSettings.Port

        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()
        Dim xmlDatAcc As New IFDataXml(ifDatAcc)
        Dim error_msg As String = String.Empty
        Dim lastSequenceNocString2 As String = String.Empty
        Dim receivedDataAccess As IFDataAccess
        Dim iCnt As Integer


        'xml_version check 
        mBACnetPGVer = ""

        Dim reqXmlSeqs(0) As XmlSequence
        reqXmlSeqs(0) = xmlDatAcc.GetXMLVersionRequestXml()


        If reqXmlSeqs.Length < 1 Then
            MessageBox.Show(Def.AddMsgID("MSG43000001", 1), My.Resources.MSG90000047, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Me.TopMost = True
        Me.Enabled = False
        Dim txtSendStrings() As String = xmlDatAcc.GetXmlStrings(reqXmlSeqs)
        Dim wf As New WaitForm(http, txtSendStrings, Me)
        wf.Show()

        ManualEvent.Reset()
        wf.SetSendStrings(txtSendStrings)
        ManualEvent.WaitOne()

        error_occured = True
        lastSequenceNocString2 = String.Empty

        Try
            If wf.Success Then
                Dim recvs() As String = wf.ReceivedStrings
                If recvs.Length < 1 Then
                    error_msg = Def.AddMsgID("MSG44000002", 1)
                    Exit Try
                End If

                receivedDataAccess = New IFDataAccess

                For iCnt = 0 To recvs.Length - 1
                    If iCnt < reqXmlSeqs.Length Then
                        lastSequenceNocString2 = reqXmlSeqs(iCnt).SequenceNoString
                    End If
                    receivedDataAccess.ResetAllUse()
                    If Not receivedDataAccess.SetXml(recvs(iCnt)) Then
                        error_msg = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}", lastSequenceNocString2)
                        Exit Try
                    End If
                    If Not receivedDataAccess.Command.Value = "getResponse" Then
                        error_msg = Def.AddMsgID("MSG44000005", 1) + String.Format(" {0}({1})", lastSequenceNocString2, receivedDataAccess.Command)
                        Exit Try
                    End If

                    If reqXmlSeqs(iCnt).IsNotRespondedContains(receivedDataAccess) Then
                        error_msg = Def.AddMsgID("MSG44000006", 1) + String.Format(" {0}", lastSequenceNocString2)
                        Exit Try
                    End If

                    ' Both parts must equal the text 3. Any other version stops the check with a
                    ' two-part message.
                    If Not (("3" = receivedDataAccess.BACnet.MAJORVersion.Value) AndAlso ("3" = receivedDataAccess.BACnet.MINORVersion.Value)) Then
                        error_msg = Def.AddMsgID("MSG51000012", 1) & vbCrLf & My.Resources.MSG51000015

                        Exit Try
                    End If

                Next iCnt

                mBACnetPGVer = receivedDataAccess.BACnet.BACnetVersion.Value

                error_occured = False


            Else
                If http.GetLastSendIndex < reqXmlSeqs.Length Then
                    lastSequenceNocString2 = reqXmlSeqs(http.GetLastSendIndex).SequenceNoString
                End If
                Select Case http.HttpStatusCode
                    Case Net.HttpStatusCode.InternalServerError
                        error_msg = Def.AddMsgID("MSG43000002", 1) + String.Format(" {0}", lastSequenceNocString2)
                    Case Else
                        error_msg = Def.AddMsgID("MSG43000003", 1) + String.Format(" {0}", lastSequenceNocString2)
                End Select
            End If
        Catch ex As Exception
            error_msg = ex.Message
        Finally

        End Try
        wf.Close()
        wf.Dispose()


        If error_occured Then
            Me.TopMost = False

            MessageBox.Show(error_msg, My.Resources.MSG90000048, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Enabled = True
            Me.Focus()
            Return False

        End If
        Me.TopMost = False
        Me.Enabled = True
        Return True
    End Function


    ''' <summary>
    ''' Returns False when LAN1 and LAN2 are on the same network. Each of the four octets is ANDed
    ''' with its own mask and compared with its counterpart, stopping at the first difference. Octet
    ''' 5 with mask 0 and octet 9 with mask 0 both give 0, so they match; only four matches mean the
    ''' same network. Any parse error, such as a value with fewer than four parts or an octet above
    ''' 255, also returns False.
    ''' </summary>
    Private Function CheckLAN1LAN2() As Boolean
        Dim wflg As Byte
        Dim wflg2 As Byte
        Dim cntnum As Integer
        Dim ifDatAcc As IFDataAccess = GetIFDatAcc()

        cntnum = 0

        Try
            '全成分を分割して比較する


            Dim ipup() As String = ifDatAcc.SystemData.IPAdrsLan.Value.Split("."c)
            Dim ipdn() As String = ifDatAcc.SystemData.IPAdrsLan2.Value.Split("."c)
            Dim subup() As String = ifDatAcc.SystemData.SubnetMaskLan.Value.Split("."c)
            Dim subdn() As String = ifDatAcc.SystemData.SubnetMaskLan2.Value.Split("."c)
            Dim idx As Integer = 0

            For idx = 0 To 3
                'ビットマスク
                wflg = CByte(ipup(idx)) And CByte(subup(idx))
                wflg2 = CByte(ipdn(idx)) And CByte(subdn(idx))
                'カウンタ
                If wflg = wflg2 Then
                    cntnum = cntnum + 1
                Else
                    Exit For
                End If
            Next
            If cntnum >= 4 Then
                'LAN1 and LAN2 are in the same network.
                Return False
            End If
        Catch
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' Opens the manual PDF kept beside the executable with the program the registry links to .pdf
    ''' files. A missing file, no command found, or a failed launch each show a warning.
    ''' </summary>
    Private Sub ManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualToolStripMenuItem.Click
        Dim s As String = ""
        'read pdf help file
        Dim pdfName As String = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "WT07921X05.pdf")
        Dim fileInfo As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(pdfName)
        Dim ret As Integer = 0

        If Not fileInfo.Exists Then
            MessageBox.Show(Def.AddMsgID("MSG51000013", 1),
                            "",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            Exit Sub
        End If

        s = GetExtApPath(pdfName)
        If s.Length < 1 Then
            'When you can't find acrobat reader,
            MessageBox.Show(Def.AddMsgID("MSG51000014", 1),
                            "",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            ' Shell runs the command line built by GetExtApPath, which already holds the quoted
            ' PDF path.
            ret = Shell(s, AppWinStyle.NormalFocus)

        Catch ex As Exception

            MessageBox.Show(Def.AddMsgID("MSG51000014", 1),
                            "",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a command line that opens fpath. It first tries the current user's Explorer choice
    ''' for the extension: its Application value, or else the entry named by the first letter of
    ''' MRUList in OpenWithList. That name is looked up under Applications with verb open when it
    ''' contains BAT and read otherwise. Any failure there falls back to the class named by the
    ''' extension's default value and its shell\open\command. Returns an empty string when nothing
    ''' is found.
    ''' </summary>
    Private Function GetExtApPath(ByVal fpath As String) As String
        'file path and open application name
        Dim s As String = ""
        Dim buf As String = ""

        Dim ext As String = System.IO.Path.GetExtension(fpath)

        ' Ensures the extension starts with a dot, as the registry key names use it.
        If Not (ext.Substring(0, 1) = ".") Then
            ext = "." & ext
        End If

        Dim processName As String = ""
        Dim verb As String = ""

        Dim oReg As Microsoft.Win32.RegistryKey
        'check hkey_current_user
        Try
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(String.Format("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\{0}", ext))


            If Not (oReg Is Nothing) Then
                processName = CStr(oReg.GetValue("Application"))
                'exit
                Call oReg.Close()
            End If

            If processName = "" Then
                oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(String.Format("Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\{0}\OpenWithList", ext))
                If Not (oReg Is Nothing) Then
                    s = CStr(oReg.GetValue("MRUList"))
                    ' The first letter of MRUList names the value holding the most recently used
                    ' program.
                    processName = CStr(oReg.GetValue(s.Substring(0, 1)))
                    'exit
                    Call oReg.Close()
                Else
                    Throw New Exception()

                End If
            End If

            If Not (processName = "") Then
                If processName.ToUpper().Contains("BAT") Then
                    verb = "open"
                Else
                    verb = "read"
                End If

                oReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(String.Format("Applications\{0}\shell\" & verb & "\command", processName))
                If Not (oReg Is Nothing) Then
                    buf = CStr(oReg.GetValue(""))
                    'exit
                    Call oReg.Close()
                Else
                    Throw New Exception()

                End If
            Else
                Throw New Exception()

            End If

        Catch
            'check hkey_classes_root
            Try
                oReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(ext)
                If Not (oReg Is Nothing) Then
                    processName = CStr(oReg.GetValue(""))
                    'exit
                    Call oReg.Close()

                    oReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(processName & "\shell\open\command")
                    If Not (oReg Is Nothing) Then
                        buf = CStr(oReg.GetValue(""))
                        'exit
                        Call oReg.Close()

                    End If
                End If

            Catch

            End Try

        End Try

        'check path include %1
        buf = buf.Replace("""%1""", """" & fpath & """")
        ' A quoted %1 is replaced first so the path is not quoted twice. Either way, the
        ' placeholder becomes the path in quotes.
        buf = buf.Replace("%1", """" & fpath & """")


        Return buf


    End Function

    ''' <summary>
    ''' Base text for the window title; callers append the file name.
    ''' </summary>
    Private Function SetFormText() As String

        Dim text As String = String.Empty

        text = Def.APPNAME

        Return text


    End Function

    Public ReadOnly Property GetX() As Integer
        Get
            Return MainForm.XX
        End Get
    End Property
    Public ReadOnly Property GetY() As Integer
        Get
            Return MainForm.YY
        End Get
    End Property
    Public ReadOnly Property GetW() As Integer
        Get
            Return MainForm.WW
        End Get
    End Property

    ''' <summary>
    ''' Shared and starts at 4; it is read and written through isIPVer.
    ''' </summary>
    Private Shared mIPVer As Integer = 4
    Public Property isIPVer() As Integer
        Get
            Return mIPVer
        End Get
        Set(ByVal value As Integer)
            mIPVer = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the first file found in the application folder for macrofilename into toDir, dropping
    ''' _original from the name. Returns False when no file is found or when the target path equals
    ''' the source. The copy overwrites an existing file and has its ReadOnly and Hidden attributes
    ''' cleared.
    ''' </summary>
    Private Function CopyXLSMacroFile(ByVal toDir As String, ByVal macrofilename As String) As Boolean

        Dim baseFilePath As String = ""
        Dim copyFilePath As String = ""

        For Each sFile As String In My.Computer.FileSystem.FindInFiles(My.Application.Info.DirectoryPath, "", False, FileIO.SearchOption.SearchTopLevelOnly, macrofilename)
            baseFilePath = sFile
            Exit For
        Next

        If String.IsNullOrEmpty(baseFilePath) = True Then Return False

        ' Swaps the application folder prefix for toDir, so a file book_original.xlsm in that
        ' folder becomes book.xlsm under toDir.
        copyFilePath = baseFilePath.Replace(My.Application.Info.DirectoryPath, toDir)
        copyFilePath = copyFilePath.Replace("_original", "")

        If baseFilePath.Equals(copyFilePath) = True Then Return False

        Try
            My.Computer.FileSystem.CopyFile(baseFilePath, copyFilePath, True)
            ' And Not removes just the one attribute and keeps the others.
            File.SetAttributes(copyFilePath, File.GetAttributes(copyFilePath) And Not FileAttributes.ReadOnly)
            File.SetAttributes(copyFilePath, File.GetAttributes(copyFilePath) And Not FileAttributes.Hidden)
        Catch ex As Exception
            CopyXLSMacroFile = False
        End Try

    End Function

End Class

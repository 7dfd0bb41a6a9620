' Provides an embedded page for editing BACnet settings. The constructor stores the shared
' IFDataAccess object, Load styles the controls and then fills them from that object, and OK runs
' IsRightInputValues before SaveData writes the controls back. Checkbox options are stored as
' strings ("0"/"1", ""/"DRY", ""/"MIDDLE"), and text fields are copied as typed. Two flags hold
' the edit state: mModified tracks unsaved control edits, while mFormModified records that a save
' happened until ResetModifiedFlg clears it. Saving the remote BBMD option also adds or removes a
' BBMD device record in the first address list whose network number is "0".
Option Strict On

Imports System.Runtime.InteropServices
Imports Def.DefFunction

Public Class BACnetForm : Implements Def.IFormAccess
    ''' <summary>
    ''' Set True by every text, check and combo change handler, including changes made in code, and
    ''' cleared by LoadData, SaveData and ResetModifiedFlg.
    ''' </summary>
    Private mModified As Boolean = False
    ''' <summary>
    ''' Every read and write of settings goes through this object, so it must be non-null before the
    ''' form loads.
    ''' </summary>
    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Set True only by SaveData and cleared only by ResetModifiedFlg. LoadData leaves it alone, so
    ''' a save still counts after a later Cancel reload.
    ''' </summary>
    Private mFormModified As Boolean = False


    ''' <summary>
    ''' Settings are not read here; they are first read in the Load handler, after the controls have
    ''' been styled.
    ''' </summary>
    Public Sub New(ByVal ifdatAcc As IFDataAccess)

        InitializeComponent()

        With Me
            .BackColor = FormColors.FormBack
            ' A form must have TopLevel False before it can be added to another control's Controls
            ' collection, and Dock Fill then sizes it to that host.
            .TopLevel = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .Dock = DockStyle.Fill
        End With

        mIFDatAcc = ifdatAcc

    End Sub


    ''' <summary>
    ''' SetDisp must run first because it fills SegmentationCombo, and LoadData then selects an
    ''' index in that list.
    ''' </summary>
    Private Sub BACnetForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetDisp()

        LoadData()
    End Sub

    ''' <summary>
    ''' Layout is suspended so the label moves and resizes below happen together;
    ''' ResumeLayout(False) does not force an immediate layout pass.
    ''' </summary>
    Private Sub SetDisp()
        Me.SuspendLayout()


        'ボタンデザイン設定(OKButton)
        FormSettings.SetButtonDisp(Me.OKButton)

        'ボタンデザイン設定(NGButton)
        FormSettings.SetButtonDisp(Me.NGButton)

        'ボタンデザイン設定(HlpButton)
        FormSettings.SetButtonDisp(Me.HlpButton)

        'フレーム(ヌキ)デザイン設定(BBMDPanel)
        FormSettings.SetRectBase(Me.BBMDPanel)

        'フレーム(ヌキ)デザイン設定(DeviceSettingsPanel)
        FormSettings.SetRectBase(Me.DeviceSettingsPanel)

        'フレーム(ヌキ)デザイン設定(OtherPanel)
        FormSettings.SetRectBase(Me.OtherPanel)

        'フレーム(ヌキ)デザイン設定(OtherPanel2)
        FormSettings.SetRectBase(Me.OtherPanel2)

        'フレーム(タイトル)デザイン設定(DeviceSettingsLabel)
        FormSettings.SetRectTitle(Me.DeviceSettingsLabel)

        'フレーム(タイトル)デザイン設定(OtherSettingsLabel)
        FormSettings.SetRectTitle(Me.OtherSettingsLabel)

        'フレーム(タイトル)デザイン設定(UseRemoteBBMDCheck)
        FormSettings.SetRectTitle(Me.UseRemoteBBMDCheck)

        FormSettings.SetRectTitle(Me.OtherSettingsLabel2)

        'タイトル用ラベル(グラデーション)
        FormSettings.SetTitle(Me.TitleLabel, 0)

        ' Each of the two resource texts is added only if it is not blank after trimming, so the
        ' list ends up with zero, one or two items. At least one must be non-blank, because
        ' selecting index 0 in an empty list throws ArgumentOutOfRangeException.
        Dim segmentText1 As String
        Dim segmentText2 As String
        With Me.SegmentationCombo
            segmentText1 = My.Resources.MSG92000019.Trim
            segmentText2 = My.Resources.MSG92000020.Trim
            If segmentText1.Length > 0 Then
                .Items.Add(segmentText1)
            End If
            If segmentText2.Length > 0 Then
                .Items.Add(segmentText2)
            End If
            .SelectedIndex = 0
            '2010/02/16 非表示
            If .Items.Count = 1 Then
                .Enabled = False
            End If
        End With
        Me.UseRemoteBBMDCheck.myText = My.Resources.MSG91000004
        Me.UseModeTypeDryCheck.myText = My.Resources.MSG91000005
        Me.UseFanSpeedTypeCheck.myText = My.Resources.MSG91000006
        Me.UnSetAlarmSignalByCommunicationErrorCheck.myText = My.Resources.MSG91000007

        Me.UseCreateEnergyObjectCheck.myText = My.Resources.MSG91000022

        '2012/04/07 Auto運転指令Readable追加
        Me.UseOperationModeStateCheck.myText = My.Resources.MSG91000023
        '2012/04/20 操作系ｵﾌﾞｼﾞｪｸﾄ書き換え
        Me.UseRCOperationToBOMOCheck.myText = My.Resources.MSG91000024

        '2011/12/05 非表示
        Me.SegmentationCombo.Visible = False
        ' The combo is hidden, but it keeps its selection, so SaveData still derives
        ' APDU_SegmentSupported from it. SegmentationText is moved to the device ID column at a
        ' fixed Y of 79.
        Dim p As New Point
        p.X = Me.DeviceIDText.Location.X
        p.Y = 79
        Me.SegmentationText.Location = p
        ' Each title label keeps its own height but takes the width of its panel, so the title
        ' spans the whole frame.
        Dim tempSize As New Size
        tempSize.Height = Me.DeviceSettingsLabel.Size.Height
        tempSize.Width = Me.DeviceSettingsPanel.Size.Width
        Me.DeviceSettingsLabel.Size = tempSize
        tempSize.Height = Me.OtherSettingsLabel.Size.Height
        tempSize.Width = Me.OtherPanel.Size.Width
        Me.OtherSettingsLabel.Size = tempSize
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Copies each stored value into its control. Text fields take the value as is, and flags are
    ''' mapped to check states by the rules below.
    ''' </summary>
    Public Sub LoadData() Implements Def.IFormAccess.LoadData

        Me.TimeToLiveText.Text = mIFDatAcc.BACnet.TimeToLive.Value

        ' Only an exact "0" clears the check; any other value, including an empty string, checks
        ' it.
        If (mIFDatAcc.BACnet.UseRemoteBBMD.Value = "0") Then
            Me.UseRemoteBBMDCheck.Checked = False
        Else
            Me.UseRemoteBBMDCheck.Checked = True
        End If

        If (mIFDatAcc.BACnet.UnSetAlarm.Value = "0") Then
            Me.UnSetAlarmSignalByCommunicationErrorCheck.Checked = False
        Else
            Me.UnSetAlarmSignalByCommunicationErrorCheck.Checked = True
        End If

        ' The rule for Mode and Fan is the reverse: only an empty string leaves the box unchecked.
        ' Any other stored value checks it and will be saved back as "DRY" or "MIDDLE".
        If (mIFDatAcc.BACnet.Mode.Value = "") Then
            Me.UseModeTypeDryCheck.Checked = False
        Else
            Me.UseModeTypeDryCheck.Checked = True
        End If

        If (mIFDatAcc.BACnet.Fan.Value = "") Then
            Me.UseFanSpeedTypeCheck.Checked = False
        Else
            Me.UseFanSpeedTypeCheck.Checked = True
        End If

        ' Old model support is shown from SystemData using an exact "ON" test. SaveData never
        ' writes it, and no change handler watches it.
        If (mIFDatAcc.SystemData.OldTypeMode.Value = "ON") Then
            Me.UseOldModelCheck.Checked = True
        Else
            Me.UseOldModelCheck.Checked = False
        End If

        Me.VendorIDText.Text = mIFDatAcc.BACnet.VendorID.Value
        Me.I_Am_TimerText.Text = mIFDatAcc.BACnet.CheckInterval.Value
        Me.APDU_RetriesText.Text = mIFDatAcc.BACnet.APDU_Retries.Value
        Me.APDU_TimeoutText.Text = mIFDatAcc.BACnet.APDU_Timeout.Value
        Me.APDU_Segment_TimeoutText.Text = mIFDatAcc.BACnet.APDU_SegmentTimeout.Value
        Me.DeviceIDText.Text = mIFDatAcc.BACnet.DeviceObjectIdentifier.Value
        Me.DeviceNameText.Text = mIFDatAcc.BACnet.DeviceObjectName.Value

        ' "0" selects index 0, and any other value selects the last index. SaveData writes index 0 as "0"
        ' and every other index as "3".
        If (mIFDatAcc.BACnet.APDU_SegmentSupported.Value = "0") Then
            Me.SegmentationCombo.SelectedIndex = 0
        Else
            Me.SegmentationCombo.SelectedIndex = Me.SegmentationCombo.Items.Count - 1
        End If
        '2012/04/07 Auto運転指令Readable追加
        If (mIFDatAcc.BACnet.OperationModeStateAuto.Value = "1") Then
            Me.UseOperationModeStateCheck.Checked = True
        Else
            Me.UseOperationModeStateCheck.Checked = False
        End If

        '2012/04/20 操作系ｵﾌﾞｼﾞｪｸﾄ書き換え
        If (mIFDatAcc.BACnet.RCOperationToBOMO.Value = "1") Then
            Me.UseRCOperationToBOMOCheck.Checked = True
            Me.OtherSettingsLabel2.Visible = True
            Me.OtherPanel2.Visible = True
            Me.UseRCOperationToBOMOCheck.Visible = True
        Else
            Me.UseRCOperationToBOMOCheck.Checked = False
        End If


        ' Cleared last because the Text and Checked assignments above fire the change handlers,
        ' which set the flag True.
        mModified = False
    End Sub

    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property

    ''' <summary>
    ''' Looks only at the first address list whose NetworkNo is "0". If that list has no record with
    ''' the BBMD device identifier, a record with empty address and port is appended; either way the
    ''' loop then stops. If no list matches, nothing happens. A failed add shows a warning, but
    ''' SaveData still returns True.
    ''' </summary>
    Private Sub AddRemoteBBMDAddress()
        Dim FindBBMD As Boolean = False
        Dim IndexNo As Integer = 0
        Dim tempDeviceAddressList As DeviceAddressListElement
        For Each tempDeviceAddressList In mIFDatAcc.GetDeviceAddressLists
            ' This is a string comparison with "0", so a stored value such as "00" does not match.
            If (tempDeviceAddressList.NetworkNo.Value = 0.ToString) Then
                ' Index must hold an integer string, because CInt throws InvalidCastException
                ' otherwise.
                IndexNo = CInt(tempDeviceAddressList.Index.Value)
                FindBBMD = False
                Dim tempDeviceAddressRecord As DeviceAddressRecordElement
                For Each tempDeviceAddressRecord In mIFDatAcc.GetDeviceAddressRecords(IndexNo)
                    If (tempDeviceAddressRecord.DeviceIdentifier.Value = Def.BBMD_DEVICEID.ToString) Then
                        FindBBMD = True
                        Exit For
                    End If
                Next
                If FindBBMD = True Then
                    Exit For
                Else
                    Dim newDeviceAddressRecord As New DeviceAddressRecordElement
                    newDeviceAddressRecord.DeviceIdentifier.Value = Def.BBMD_DEVICEID.ToString
                    newDeviceAddressRecord.DeviceAddress.Value = String.Empty
                    newDeviceAddressRecord.PortNo.Value = String.Empty
                    'Add処理
                    If mIFDatAcc.AddDeviceAddressRecord(IndexNo, newDeviceAddressRecord, -1) = False Then
                        MessageBox.Show("Failed Add operation  BBMD Record.", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit For
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Mirrors AddRemoteBBMDAddress. Only the first network-0 list is examined, and a removal is
    ''' requested only if that list already holds a BBMD record. The request passes a new element
    ''' with just the identifier set, not the record that was found.
    ''' </summary>
    Private Sub RemoveRemoteBBMDAddress()
        Dim FindBBMD As Boolean = False
        Dim IndexNo As Integer = 0
        Dim tempDeviceAddressList As DeviceAddressListElement
        For Each tempDeviceAddressList In mIFDatAcc.GetDeviceAddressLists
            If (tempDeviceAddressList.NetworkNo.Value = 0.ToString) Then
                IndexNo = CInt(tempDeviceAddressList.Index.Value)
                FindBBMD = False
                Dim tempDeviceAddressRecord As DeviceAddressRecordElement
                For Each tempDeviceAddressRecord In mIFDatAcc.GetDeviceAddressRecords(IndexNo)
                    If tempDeviceAddressRecord.DeviceIdentifier.Value = Def.BBMD_DEVICEID.ToString Then
                        FindBBMD = True
                        Exit For
                    End If
                Next
                If FindBBMD = False Then
                    Exit For
                Else
                    Dim removeDeviceAddressRecord As New DeviceAddressRecordElement
                    removeDeviceAddressRecord.DeviceIdentifier.Value = Def.BBMD_DEVICEID.ToString
                    'Remove処理
                    If mIFDatAcc.RemoveDeviceAddressRecord(IndexNo, removeDeviceAddressRecord) = False Then
                        MessageBox.Show("Failed Remove operation  BBMD Record.", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                    Exit For
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Does no validation of its own and always returns True, so callers must run
    ''' IsRightInputValues first, as OKButton_Click does.
    ''' </summary>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData

        mIFDatAcc.BACnet.TimeToLive.Value = Me.TimeToLiveText.Text

        ' Because the add step first checks for an existing record, saving repeatedly with the box
        ' checked does not create duplicate BBMD records.
        If Me.UseRemoteBBMDCheck.Checked = False Then
            mIFDatAcc.BACnet.UseRemoteBBMD.Value = "0"
            'RemoteBBMDのDevice_Remove処理
            RemoveRemoteBBMDAddress()
        Else
            mIFDatAcc.BACnet.UseRemoteBBMD.Value = "1"
            'RemoteBBMDのDevice_Add処理
            AddRemoteBBMDAddress()
        End If

        If (Me.UseModeTypeDryCheck.Checked = False) Then
            mIFDatAcc.BACnet.Mode.Value = ""
        Else
            mIFDatAcc.BACnet.Mode.Value = "DRY"
        End If

        If (Me.UseFanSpeedTypeCheck.Checked = False) Then
            mIFDatAcc.BACnet.Fan.Value = ""
        Else
            mIFDatAcc.BACnet.Fan.Value = "MIDDLE"
        End If

        mIFDatAcc.BACnet.VendorID.Value = Me.VendorIDText.Text
        mIFDatAcc.BACnet.CheckInterval.Value = Me.I_Am_TimerText.Text
        mIFDatAcc.BACnet.APDU_Retries.Value = Me.APDU_RetriesText.Text
        mIFDatAcc.BACnet.APDU_Timeout.Value = Me.APDU_TimeoutText.Text
        mIFDatAcc.BACnet.APDU_SegmentTimeout.Value = Me.APDU_Segment_TimeoutText.Text
        mIFDatAcc.BACnet.DeviceObjectIdentifier.Value = Me.DeviceIDText.Text
        mIFDatAcc.BACnet.DeviceObjectName.Value = Me.DeviceNameText.Text

        If (Me.UnSetAlarmSignalByCommunicationErrorCheck.Checked = False) Then
            mIFDatAcc.BACnet.UnSetAlarm.Value = "0"
        Else
            mIFDatAcc.BACnet.UnSetAlarm.Value = "1"
        End If

        If (Me.SegmentationCombo.SelectedIndex = 0) Then
            mIFDatAcc.BACnet.APDU_SegmentSupported.Value = "0"
        Else
            mIFDatAcc.BACnet.APDU_SegmentSupported.Value = "3"
        End If

        '2012/04/07 Auto運転指令Readable追加
        If (Me.UseOperationModeStateCheck.Checked = True) Then
            mIFDatAcc.BACnet.OperationModeStateAuto.Value = "1"
        Else
            mIFDatAcc.BACnet.OperationModeStateAuto.Value = "0"
        End If

        '2012/04/20 操作系ｵﾌﾞｼﾞｪｸﾄ書き換え
        If (Me.UseRCOperationToBOMOCheck.Checked = True) Then
            mIFDatAcc.BACnet.RCOperationToBOMO.Value = "1"
        Else
            mIFDatAcc.BACnet.RCOperationToBOMO.Value = "0"
        End If

        ' From here Modified reports False and FormModified reports True until the next edit or
        ' ResetModifiedFlg.
        mModified = False
        mFormModified = True

        Return True
    End Function

    ''' <summary>
    ''' Fields are checked in a fixed order, and the first failure focuses that field, shows
    ''' CheckValue's error text under a field-specific title and returns False. On success, each
    ''' field's text is replaced by the normalized value the parser returned in tempText.
    ''' </summary>
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Dim tempText As String = String.Empty

        'TimeToLiveTextの値
        If (CheckValue.BACnet.TryParseTimeToLive(Me.TimeToLiveText.Text, tempText) = False) Then
            Me.TimeToLiveText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000001, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Me.TimeToLiveText.Text = tempText
        End If

        'VendorIDTextの値
        If (Me.VendorIDText.Enabled = True) Then
            If (Me.VendorIDText.ReadOnly = False) Then
                '入力されたVendorIDの値が検証に失敗したとき

                If (CheckValue.BACnet.TryParseVendorID(Me.VendorIDText.Text, tempText) = False) Then
                    Me.VendorIDText.Focus()
                    MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000002, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    Me.VendorIDText.Text = tempText
                End If
            End If
        End If

        'I_Am_TimerTextの値
        If (Me.I_Am_TimerText.Enabled = True) Then
            If (Me.I_Am_TimerText.ReadOnly = False) Then
                '入力されたI_Am_Timerの値が検証に失敗したとき

                If (CheckValue.BACnet.TryParseCheckInterval(Me.I_Am_TimerText.Text, tempText) = False) Then
                    Me.I_Am_TimerText.Focus()
                    MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000003, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                Else
                    Me.I_Am_TimerText.Text = tempText
                End If
            End If
        End If

        'APDU_RetriesTextの値
        If (CheckValue.BACnet.TryParseAPDU_Retries(Me.APDU_RetriesText.Text, tempText) = False) Then
            Me.APDU_RetriesText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000004, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Me.APDU_RetriesText.Text = tempText
        End If

        'APDU_TimeoutTextの値
        If (CheckValue.BACnet.TryParseAPDU_Timeout(Me.APDU_TimeoutText.Text, tempText) = False) Then
            Me.APDU_TimeoutText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000005, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Me.APDU_TimeoutText.Text = tempText
        End If
        'APDU_Segment_TimeoutTextの値
        If (CheckValue.BACnet.TryParseAPDU_SegmentTimeout(Me.APDU_Segment_TimeoutText.Text, tempText) = False) Then
            Me.APDU_Segment_TimeoutText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000006, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Me.APDU_Segment_TimeoutText.Text = tempText
        End If
        'DeviceIDTextの値
        If (CheckValue.BACnet.TryParseDeviceObjectIdentifier(Me.DeviceIDText.Text, tempText) = False) Then
            Me.DeviceIDText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Else
            Me.DeviceIDText.Text = tempText
        End If

        ' Spaces are removed only for the emptiness test. An empty or all-space name is replaced
        ' by the stored name instead of raising an error, while any other text is validated with
        ' its spaces kept. For example, "   " becomes the stored name; tabs are not removed.
        Dim TempIO As String = Me.DeviceNameText.Text
        TempIO = TempIO.Replace(" ", "")
        If TempIO = "" Then
            Me.DeviceNameText.Text = mIFDatAcc.BACnet.DeviceObjectName.Value
        Else
            If (CheckValue.BACnet.TryParseDeviceObjectName(Me.DeviceNameText.Text, tempText) = False) Then
                Me.DeviceNameText.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000093, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                Me.DeviceNameText.Text = tempText
            End If
        End If


        Return True
    End Function

    ''' <summary>
    ''' Cancel discards edits by reloading from the data object, which also clears mModified but
    ''' leaves mFormModified as it is.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NGButton.Click
        LoadData()
    End Sub

    ''' <summary>
    ''' The result of SaveData is ignored because it always returns True.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click

        If (IsRightInputValues() = False) Then
            Exit Sub
        End If

        SaveData()

    End Sub

    ''' <summary>
    ''' Programmatic changes also trigger this handler, for example those made by LoadData,
    ''' validation write-backs or the time-to-live default.
    ''' </summary>
    Private Sub Text_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles DeviceIDText.TextChanged, _
    I_Am_TimerText.TextChanged, _
    APDU_RetriesText.TextChanged, _
    APDU_TimeoutText.TextChanged, _
    APDU_Segment_TimeoutText.TextChanged, _
    VendorIDText.TextChanged, _
    TimeToLiveText.TextChanged, _
    DeviceNameText.TextChanged

        mModified = True
    End Sub

    ''' <summary>
    ''' The handler takes only a sender, matching the CheckedChanged event of these check controls.
    ''' UseRemoteBBMDCheck also has a second handler below.
    ''' </summary>
    Private Sub Check_CheckedChanged(ByVal sender As Object) Handles UnSetAlarmSignalByCommunicationErrorCheck.CheckedChanged, UseFanSpeedTypeCheck.CheckedChanged, UseModeTypeDryCheck.CheckedChanged, UseRemoteBBMDCheck.CheckedChanged, UseOperationModeStateCheck.CheckedChanged, UseRCOperationToBOMOCheck.CheckedChanged
        mModified = True
    End Sub

    ''' <summary>
    ''' Time to live can be edited only while remote BBMD is in use. When it is disabled and blank
    ''' it is set to "0", so the validation that always runs has a value to parse.
    ''' </summary>
    Private Sub UseRemoteBBMDCheck_CheckedChanged(ByVal sender As Object) Handles UseRemoteBBMDCheck.CheckedChanged
        Me.TimeToLiveText.Enabled = Me.UseRemoteBBMDCheck.Checked
        If Me.TimeToLiveText.Enabled = False Then
            If Me.TimeToLiveText.Text.Trim = String.Empty Then
                Me.TimeToLiveText.Text = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The index set in SetDisp also fires this handler, but the LoadData that follows clears the
    ''' flag again.
    ''' </summary>
    Private Sub SegmentationCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SegmentationCombo.SelectedIndexChanged
        mModified = True
    End Sub

    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Ctrl+double-click unlocks the timer field for editing. Nothing in this class sets ReadOnly
    ''' back to True.
    ''' </summary>
    Private Sub I_Am_TimerLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles I_Am_TimerLabel.DoubleClick
        ' This is a bit test, so it also passes when Shift or Alt is held together with Ctrl.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            Me.I_Am_TimerText.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the vendor ID field in the same way, which brings it under validation.
    ''' </summary>
    Private Sub VendorIDLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VendorIDLabel.DoubleClick
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            Me.VendorIDText.ReadOnly = False
        End If
    End Sub


    ''' <summary>
    ''' Reveals the same frame that LoadData shows when RCOperationToBOMO is stored as "1".
    ''' </summary>
    Private Sub TitleLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitleLabel.DoubleClick
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            Me.OtherSettingsLabel2.Visible = True
            Me.OtherPanel2.Visible = True
            Me.UseRCOperationToBOMOCheck.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' mModified copies the flag that was just cleared, so both flags end up False.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = Me.mFormModified
    End Sub
End Class

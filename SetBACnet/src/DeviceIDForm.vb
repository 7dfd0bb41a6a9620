''' <summary>
''' Dialog that collects a device ID, an IPv4 or IPv6 address and a port for one network, either for
''' a new entry or for an existing one passed in through the properties. The constructor stores the
''' network context and caches the IP version. Load then styles the controls (SetDisp) and fills
''' them from the fields (LoadData), so the caller must set DeviceID, Address, Port, ManualSetting
''' and the parallel DeviceIDList/AddressList before showing it. OK runs IsRightInputValues, which
''' may rewrite control text into normalized form, and only then SaveData copies the controls into
''' the fields the caller reads after DialogResult.OK.
''' </summary>
Public Class DeviceIDForm

    Sub New(ByVal useAdd As Boolean, ByVal networkNo As Integer, ByVal networkType As String, ByVal localDefaultIP() As String, ByVal defaultPortNo As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

        Me.TopLevel = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog

        Me.BackColor = FormColors.FormBack
        SetFormClientSize(NGButton)

        '== ビュー設定 ==
        With Me
            '前の画面で設定されたNumberをセット
            .NetworkNoLabel.Text = ConvertNetworkNoToName(networkNo.ToString)
            .NetworkTypeLabel.Text = networkType
            ' Only a starting value: when an existing entry is loaded, LoadData overwrites it with
            ' mPort.
            Me.PortNoText.Text = defaultPortNo
        End With

        ' useAdd switches LoadData, SaveData and IsRightInputValues between the new-entry
        ' behaviour (True) and the existing-entry behaviour (False).
        Me.mUseAdd = useAdd
        Me.mNetworkNo = networkNo
        Me.mNetworkType = networkType
        Me.mLocalDefaultIP = localDefaultIP
        ' The code tests this cached value against 4 and 6 to choose between IpText and IPv6Text;
        ' SetDisp and part of the validation read MainForm.isIPVer directly instead.
        Me.mIPVer = My.Forms.MainForm.isIPVer

    End Sub

    Private Sub SetDisp()
        Me.SuspendLayout()
        SetButtonDisp(OKButton)
        SetButtonDisp(NGButton)

        'BHCを表す青の外枠
        SetRectBase(DeviceSettingsPanel)

        SetRectBase(DeviceIDPanel)

        SetRectTitle(DeviceAddressLabel)
        SetRectTitle(DeviceIDLabel)

        'Network title & address label
        SetSubTitle(NetworkNoTitleLabel, 0)
        SetSubTitle(NetworkNoLabel, 3)
        SetSubTitle(NetworkTypeTitleLabel, 0)
        SetSubTitle(NetworkTypeLabel, 3)

        ' The label of the unspecified-device radio button comes from a different resource for
        ' each IP version.
        If My.Forms.MainForm.isIPVer = 4 Then
            Me.DeviceRadio2.Text = My.Resources.MSG92000005 '指定なし
        Else
            Me.DeviceRadio2.Text = My.Resources.MSG92001005 '指定なし
        End If
        ManualSettingCheckBox.myText = My.Resources.MSG91000020
        ' mManu must be set through ManualSetting before Load; if LoadData then selects
        ' DeviceRadio2, the radio handler unchecks and disables this box again.
        ManualSettingCheckBox.Checked = mManu

        Me.ResumeLayout(False)
    End Sub
    Private Sub DeviceNoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetDisp must run first, because LoadData's radio selections fire
        ' RadioButton_CheckedChanged and override the check state SetDisp applied.
        Call SetDisp()
        Call LoadData()
    End Sub

    Private Sub LoadData()
        '接続先情報画面の方法でデバイス選択するとデバイス情報46F000はAddressタイプ
        If Me.mNetworkNo = Def.GLOBAL_NETWORKNO Then
            Me.DeviceRadio2.Checked = True
            mDeviceID = Def.BROADCAST_DEVICEID.ToString
            Me.DeviceRadio1.Enabled = False
            Me.DeviceRadio2.Enabled = False
            Me.DeviceIDText.Enabled = False
        End If

        ' With IPv6 the manual-setting option and the port are not editable at all, so
        ' IsRightInputValues skips port validation.
        If mIPVer = 6 Then
            ManualSettingCheckBox.Enabled = False
            PortLabel.Enabled = False
            Me.PortNoText.Enabled = False

        End If

        Select Case mNetworkType
            Case "IP"
                'AddDeviceForm/DeviceInfoForm
                If mUseAdd = False Then
                    ' Requires DeviceID to hold integer text, because CInt converts it here for
                    ' every existing IP entry.
                    Select Case CInt(mDeviceID)

                        Case Def.BROADCAST_DEVICEID
                            Me.DeviceRadio2.Checked = True
                        Case Def.BBMD_DEVICEID
                            'Main2/AddDeviceForm
                            Me.PortNoText.Enabled = True
                            PortNoText.ReadOnly = False
                        Case Else
                            Me.DeviceRadio1.Checked = True
                            Me.DeviceIDText.Text = mDeviceID
                    End Select

                    ' Existing entries keep their ID: checking DeviceRadio1 enabled DeviceIDText
                    ' through the handler, and disabling it here makes SaveData keep mDeviceID
                    ' unchanged.
                    Me.DeviceRadio1.Enabled = False
                    Me.DeviceRadio2.Enabled = False
                    Me.DeviceIDText.Enabled = False

                    ' The stored address is applied after the radio selection because selecting
                    ' DeviceRadio2 blanks both address controls in the handler.
                    If mIPVer = 4 Then
                        Me.IpText.IPText = mAddress
                    Else
                        Me.IPv6Text.IPv6Text = mAddress
                    End If
                    Me.PortNoText.Text = mPort
                Else
                    '画面表示し起動したとき、Local時（ネットワーク番号が0）のみ【DeviceID】の指定なし▼　
                    If Me.mNetworkNo = Def.LOCAL_NETWORKNO Then
                        ' Copies at most the first four entries into the IPv4 octets; for a
                        ' six-element array only indices 0 to 3 are used, and a shorter array
                        ' fills only its own length.
                        For i As Integer = 0 To mLocalDefaultIP.Length - 1
                            If 3 < i Then Exit For
                            Me.IpText(i) = mLocalDefaultIP(i)
                        Next
                    End If
                End If
        End Select
    End Sub

    Private Sub SaveData()

        ' The ID text box is enabled only when DeviceRadio1 is selected and LoadData did not lock
        ' it.
        If Me.DeviceIDText.Enabled Then
            mDeviceID = DeviceIDText.Text
        Else
            '右表に該当デバイス存在しない時、【DeviceID】の指定なし▼にCheckをして「OK」を押下すると4194304（46F000）する
            If mUseAdd Then
                mDeviceID = Def.BROADCAST_DEVICEID.ToString
            End If
        End If

        ' A remote network with no specified device is saved without address or port, while local
        ' and global networks keep whatever the controls hold.
        If Me.mNetworkNo <> Def.LOCAL_NETWORKNO AndAlso _
           Me.mNetworkNo <> Def.GLOBAL_NETWORKNO AndAlso _
           Me.DeviceRadio2.Checked = True Then

            mAddress = String.Empty
            mPort = String.Empty
        Else
            Select Case mNetworkType
                Case "IP"
                    If mIPVer = 4 Then
                        mAddress = Me.IpText.IPText
                    Else
                        mAddress = Me.IPv6Text.IPv6Text
                    End If

                    mPort = Me.PortNoText.Text
            End Select
        End If

        ' The manual-setting flag is taken from the box even when it is disabled; the radio
        ' handler has already unchecked it for DeviceRadio2.
        mManu = Me.ManualSettingCheckBox.Checked

    End Sub

    Private Function IsRightInputValues() As Boolean
        Dim sRslt As String = String.Empty
        Dim sTmp1 As String

        If Me.DeviceIDText.Enabled = True Then
            sTmp1 = Me.DeviceIDText.Text
            Dim iTmp1 As Integer = Nothing
            ' Integer.TryParse accepts surrounding spaces and leading zeros, so " 007" passes as
            ' 7.
            If Not Integer.TryParse(sTmp1, iTmp1) Then
                MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000029, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                Return False

            Else
                Select Case iTmp1
                    ' An empty Case branch accepts the range; everything outside 0 to 4194302 is
                    ' rejected.
                    Case 0 To 4194302
                    Case Else
                        MessageBox.Show(AddMsgID("MSG32200002", 1) & vbCrLf & "(0 - 4194302)", My.Resources.MSG90000029, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)
                        Return False
                End Select
            End If

            ' An ID already in the list is rejected unless the typed text equals the current
            ' mDeviceID, so an entry may keep its own ID. Example: list {"5","9"}, mDeviceID "5":
            ' typing "5" passes and "9" fails.
            For i As Integer = 0 To mDeviceIDList.Length - 1
                If mDeviceIDList(i) = iTmp1.ToString And sTmp1 <> mDeviceID Then
                    Me.DeviceIDText.Focus()
                    MessageBox.Show(AddMsgID("MSG32200003", 1), My.Resources.MSG90000029, _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Warning)
                    Return False

                End If
            Next

            ' Writes back the normalized number, e.g. " 007" becomes "7", and SaveData later
            ' stores that text.
            Me.DeviceIDText.Text = iTmp1.ToString
        End If
        '右表に該当デバイス存在しない時、【DeviceID】の指定なし▼にCheckをして「OK」を押下すると4194304する
        If Me.DeviceRadio2.Checked AndAlso Me.mUseAdd Then
            Dim iTmp1 As String = Def.BROADCAST_DEVICEID.ToString
            For i As Integer = 0 To mDeviceIDList.Length - 1

                If mDeviceIDList(i) = Def.BROADCAST_DEVICEID.ToString Then ' 4194304

                    If My.Forms.MainForm.isIPVer = 4 Then
                        MessageBox.Show(AddMsgID("MSG32200004", 1), My.Resources.MSG90000030, _
                                       MessageBoxButtons.OK, _
                                       MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show(AddMsgID("MSG32201004", 1), My.Resources.MSG90001030, _
                                      MessageBoxButtons.OK, _
                                      MessageBoxIcon.Warning)
                    End If
                    Return False

                End If

            Next

        End If

        With Me
            Select Case .mNetworkType
                Case "IP"
                    If mIPVer = 4 Then
                        ' An empty IPv4 address is an error when a specific device is chosen or
                        ' manual setting is on; otherwise it is accepted and saved as an empty
                        ' string.
                        If .IpText.IPText.Trim = String.Empty Then
                            If .DeviceRadio1.Checked Then

                                .IpText.Focus()
                                MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000031, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Warning)
                                Return False
                            Else
                                If .ManualSettingCheckBox.Checked Then
                                    .IpText.Focus()
                                    MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000031, _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Warning)
                                    Return False
                                End If

                            End If
                            .IpText.IPText = ""
                        Else
                            ' A non-empty address must pass both the device-address check and the
                            ' first-octet check before the normalizing pass below runs.
                            If Not CheckValue.DeviceAddressRecord.TryParseDeviceAddress(.IpText.IPText, sRslt) Then
                                .IpText.Focus()
                                MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000031, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Warning)
                                Return False
                            End If
                            If Not CheckValue.CommonCheck.TryParseIP_Octet1(.IpText.IPText, sRslt) Then

                                .IpText.Focus()
                                MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000031, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Warning)
                                Return False
                            End If


                        End If

                        ' This second pass replaces the text with each parser's normalized result
                        ' in sRslt; failures only blank the field when manual setting is off.
                        If .IpText.IPText.Length > 0 Then
                            If Not CheckValue.DeviceAddressRecord.TryParseDeviceAddress(.IpText.IPText, sRslt) Then
                                If .ManualSettingCheckBox.Checked Then
                                    .IpText.Focus()
                                    MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000031, _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Warning)
                                    Return False

                                Else
                                    .IpText.IPText = ""
                                End If

                            Else
                                .IpText.IPText = sRslt
                            End If
                        End If

                        If .IpText.IPText.Length > 0 Then
                            If Not CheckValue.CommonCheck.TryParseIP_Octet1(.IpText.IPText, sRslt) Then
                                If .ManualSettingCheckBox.Checked Then
                                    .IpText.Focus()
                                    MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000031, _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Warning)
                                    Return False
                                Else
                                    .IpText.IPText = ""
                                End If
                            Else
                                .IpText.IPText = sRslt
                            End If
                        End If
                        '存在しないデバイス
                        If .IpText.Enabled Then
                            For i As Integer = 0 To mAddressList.Length - 1

                                If mAddressList(i) = .IpText.IPText AndAlso mDeviceID <> mDeviceIDList(i) Then
                                    .IpText.Focus()
                                    MessageBox.Show(AddMsgID("MSG32200006", 1), My.Resources.MSG90000031, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Warning)
                                    Return False

                                End If
                            Next
                        End If
                    Else 'Ver6
                        ' For IPv6 the stored mManu decides whether an empty address is an error,
                        ' since the checkbox is disabled in IPv6 mode.
                        If .IPv6Text.IPv6Text.Trim = String.Empty Then
                            If CBool(mManu) Then
                                .IPv6Text.Focus()
                                MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000031, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Warning)
                                Return False
                            End If
                            .IPv6Text.IPv6Text = ""
                        End If

                        ' Only the device-address check applies to IPv6; a valid address is
                        ' replaced by its normalized form.
                        If .IPv6Text.IPv6Text.Length > 0 Then
                            If Not CheckValue.DeviceAddressRecord.TryParseDeviceAddress(.IPv6Text.IPv6Text, sRslt) Then
                                If CBool(mManu) Then
                                    .IPv6Text.Focus()
                                    MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000031, _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Warning)
                                    Return False
                                Else
                                    .IPv6Text.IPv6Text = ""
                                End If

                            Else
                                .IPv6Text.IPv6Text = sRslt

                            End If
                        End If


                        '存在しないデバイス
                        If .IPv6Text.Enabled Then
                            For i As Integer = 0 To mAddressList.Length - 1

                                If mAddressList(i) = .IPv6Text.IPv6Text AndAlso mDeviceID <> mDeviceIDList(i) Then
                                    .IPv6Text.Focus()
                                    MessageBox.Show(AddMsgID("MSG32200006", 1), My.Resources.MSG90000031, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Warning)
                                    Return False

                                End If
                            Next
                        End If
                    End If

                    ' The port is validated only when it can be edited, which happens for a BBMD
                    ' entry or after a Ctrl+double-click on the port label.
                    If .PortNoText.Enabled = True AndAlso .PortNoText.ReadOnly = False Then
                        If .PortNoText.Text.Trim = String.Empty Then
                            .PortNoText.Focus()
                            MessageBox.Show(AddMsgID("MSG32200001", 1), My.Resources.MSG90000032, _
                                           MessageBoxButtons.OK, _
                                           MessageBoxIcon.Warning)
                            Return False

                        Else
                            If Not CheckValue.DeviceAddressRecord.TryParsePortNo(.PortNoText.Text, sRslt) Then
                                .PortNoText.Focus()
                                MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000032, _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Warning)
                                Return False

                            Else
                                ' Stores the normalized port text so SaveData reads the cleaned
                                ' value.
                                .PortNoText.Text = sRslt
                            End If
                        End If
                    End If
            End Select
        End With

        ' Reaching here means every enabled input passed; some controls may have been rewritten on
        ' the way.
        Return True

    End Function


    ''' <summary>
    ''' Input and output: read by LoadData for existing entries and set by SaveData; holds integer
    ''' text, or the broadcast ID for unspecified devices.
    ''' </summary>
    Private mDeviceID As String
    Public Property DeviceID() As String
        Get
            Return mDeviceID
        End Get
        Set(ByVal value As String)
            mDeviceID = value

        End Set
    End Property
    ''' <summary>
    ''' Address text in the form of the current IP version; SaveData leaves it empty for unspecified
    ''' devices on remote networks.
    ''' </summary>
    Private mAddress As String = String.Empty
    Public Property Address() As String
        Get
            Return mAddress
        End Get
        Set(ByVal value As String)
            mAddress = value

        End Set
    End Property

    ''' <summary>
    ''' Port text as shown in PortNoText; cleared together with the address for unspecified remote
    ''' devices.
    ''' </summary>
    Private mPort As String = String.Empty
    Public Property Port() As String
        Get
            Return mPort
        End Get
        Set(ByVal value As String)
            mPort = value

        End Set
    End Property

    ''' <summary>
    ''' IDs of the devices already defined; used to reject duplicate IDs and a second broadcast
    ''' entry, and paired by index with AddressList.
    ''' </summary>
    Private mDeviceIDList As String() = {}
    Public Property DeviceIDList() As String()
        Get
            Return mDeviceIDList
        End Get
        Set(ByVal value As String())
            mDeviceIDList = value

        End Set
    End Property

    ''' <summary>
    ''' Addresses of the devices already defined, paired by index with DeviceIDList for the
    ''' duplicate-address check.
    ''' </summary>
    Private mAddressList As String() = {}
    Public Property AddressList() As String()
        Get
            Return mAddressList
        End Get
        Set(ByVal value As String())
            mAddressList = value

        End Set
    End Property

    ''' <summary>
    ''' Manual-setting state: it feeds the checkbox on load, decides the IPv6 empty-address case,
    ''' and is overwritten from the checkbox by SaveData.
    ''' </summary>
    Private mManu As Boolean
    Public Property ManualSetting() As Boolean
        Get
            Return mManu
        End Get
        Set(ByVal value As Boolean)
            mManu = value

        End Set
    End Property

    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeviceRadio1.CheckedChanged, DeviceRadio2.CheckedChanged

        'ラジオボタンクリックしたとき
        Me.DeviceIDText.Enabled = Me.DeviceRadio1.Checked

        ' On remote networks (1 to 65534) with IPv4, the address and port are editable only for a
        ' specific device; local, global and IPv6 keep their own enablement.
        If Me.mNetworkNo >= 1 AndAlso Me.mNetworkNo <= 65534 AndAlso mIPVer <> 6 Then
            Me.IpText.Enabled = Me.DeviceRadio1.Checked
            Me.PortNoText.Enabled = Me.DeviceRadio1.Checked

        End If

        ' An unspecified device never uses manual setting and has no address, so both address
        ' controls are cleared.
        If Me.DeviceRadio2.Checked = True Then
            Me.ManualSettingCheckBox.Checked = False
            Me.ManualSettingCheckBox.Enabled = False

            Me.IpText.IPText = ""
            Me.IPv6Text.IPv6Text = ""
        Else
            ' IPv6 never re-enables manual setting, matching LoadData.
            If mIPVer <> 6 Then
                Me.ManualSettingCheckBox.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The network number is compared with Def.LOCAL_NETWORKNO, Def.GLOBAL_NETWORKNO and the 1 to
    ''' 65534 remote range to choose behaviour.
    ''' </summary>
    Private mUseAdd As Boolean
    Private mNetworkNo As Integer
    ''' <summary>
    ''' Only "IP" enables the address and port handling in LoadData, SaveData and validation; other
    ''' types skip it.
    ''' </summary>
    Private mNetworkType As String

    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        ' Cancelling leaves the fields as the caller set them, because SaveData is not called.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Validation must precede SaveData because it normalizes control text that SaveData then
        ' copies into the fields.
        If Not IsRightInputValues() Then
            Exit Sub
        End If

        SaveData()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#Region "Label DoubleClick"
    Private Sub PortLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortLabel.DoubleClick
        ' A double-click with Ctrl held unlocks the port for editing, which also brings it under
        ' port validation.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            Me.PortNoText.ReadOnly = False
        End If

    End Sub
#End Region

#Region "CheckChanged"
    Private Sub ManualSettingCheckBox_CheckedChanged(ByVal sender As Object) Handles ManualSettingCheckBox.CheckedChanged
    End Sub
#End Region

    ''' <summary>選択された機種により異なるIPVerを保持
    ''' </summary>
    ''' <remarks></remarks>
    Private mIPVer As Integer = 0

    ''' <summary>
    ''' Default IPv4 octets; LoadData copies them into a new entry only on the local network.
    ''' </summary>
    Private mLocalDefaultIP As String() = {}
End Class

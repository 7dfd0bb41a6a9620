' Presents a dialog for choosing one network number and one device ID from the device address
' lists supplied by the IFDataAccess given to the constructor. On load the lists are copied into
' two parallel structures: a network-number array and, at the same indexes, an array of device-ID
' lists. The two combo boxes show display names built from these, so any combo index maps straight
' back to a raw value. NetworkNo and DeviceID are read on load to preselect the current pair, and
' SelectedList is read during OK validation. When validation passes, the raw values of the chosen
' pair are written back to NetworkNo and DeviceID.
Option Strict On

Public Class DeviceSelectForm

    ''' <summary>
    ''' Chooses which extra checks OK applies: Receive rejects the global network number and the
    ''' broadcast and BBMD device IDs, while Send adds none.
    ''' </summary>
    Enum ENUMSendOrReceive
        Send
        Receive
    End Enum

    Private mSelectType As ENUMSendOrReceive
    Private mIFDatAcc As IFDataAccess

    Private mUseAdd As Boolean

    ''' <summary>
    ''' mNwList(i) holds the raw network number of the i-th address list and mDevList(i) holds its
    ''' raw device IDs in record order; both line up with the combo item indexes.
    ''' </summary>
    Private mNwList() As String
    Private mDevList() As List(Of String)

    ''' <summary>
    ''' Read on load to preselect the current pair, and overwritten by SaveData only after OK passes
    ''' validation.
    ''' </summary>
    Private mNetworkNo, mDeviceID As String
    Public Property NetworkNo() As String
        Get
            Return mNetworkNo
        End Get
        Set(ByVal value As String)
            mNetworkNo = value
        End Set
    End Property
    Public Property DeviceID() As String
        Get
            Return mDeviceID
        End Get
        Set(ByVal value As String)
            mDeviceID = value
        End Set
    End Property

    Public Sub New(ByVal selectType As ENUMSendOrReceive, ByVal ifDatAcc As IFDataAccess)

        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()
        Me.TopLevel = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.BackColor = FormColors.FormBack
        FormSettings.SetFormClientSize(NGButton)
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mSelectType = selectType
        mIFDatAcc = ifDatAcc

    End Sub
    Private Sub SetDisp()
        Me.SuspendLayout()
        FormSettings.SetButtonDisp(SelectButton)
        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)
        Me.ResumeLayout(False)
    End Sub
    Private Sub DeviceSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
        LoadData()
    End Sub

    ''' <summary>
    ''' Holds pairs that are already in use, as "network_device" strings in the same format
    ''' IsRightInputValues builds (for example "1_100"); it is read whenever the duplicate check
    ''' runs, so it must be assigned before OK is pressed.
    ''' </summary>
    Private mSelectedList() As String
    Public Property SelectedList() As String()
        Get
            Return mSelectedList
        End Get
        Set(ByVal value() As String)
            mSelectedList = value
        End Set
    End Property

    Private Sub SetCombo()
        Dim pCount As Integer
        Dim nwListLen As Integer = mIFDatAcc.GetDeviceAddressLists.Length

        ' With no address lists, ReDim to -1 leaves both arrays empty, so later Length and
        ' Items.Count checks see zero and both combos stay empty.
        ReDim mNwList(nwListLen - 1), mDevList(nwListLen - 1)
        pCount = 0
        For Each address As DeviceAddressListElement In mIFDatAcc.GetDeviceAddressLists
            mNwList(pCount) = address.NetworkNo.Value
            Dim count As Integer = 0
            mDevList(pCount) = New List(Of String)
            ' Records are fetched by the list's own Index value, not by the loop position pCount.
            For Each rec As DeviceAddressRecordElement In mIFDatAcc.GetDeviceAddressRecords(CInt(address.Index.Value))
                mDevList(pCount).Add(rec.DeviceIdentifier.Value)
            Next
            pCount += 1
        Next

        With NetworkNoCombo
            .Items.Clear()
            For pCount = 0 To mNwList.Length - 1
                .Items.Add(Def.ConvertNetworkNoToName(mNwList(pCount)))
            Next
            If 0 < .Items.Count Then
                ' Setting the index raises SelectedIndexChanged, which already fills the device
                ' combo; the SetComboView call below fills it again with the same items.
                .SelectedIndex = 0
            End If
        End With
        SetComboView()

    End Sub
    Private Sub SetComboView()
        DeviceIDCombo.Items.Clear()
        If 0 < NetworkNoCombo.Items.Count Then
            ' This relies on SetCombo having set SelectedIndex to 0 whenever items exist, so the
            ' index is never -1 here.
            For Each str As String In mDevList(NetworkNoCombo.SelectedIndex)
                DeviceIDCombo.Items.Add(Def.ConvertDeviceIdToName(str))
            Next
            If 0 < DeviceIDCombo.Items.Count Then
                DeviceIDCombo.SelectedIndex = 0
            End If
        End If
    End Sub
    Private Sub LoadData()

        SetCombo()

        ' Matching is done on raw values; if the stored network number is not found, selNW stays 0
        ' and the first network remains selected. The device loop has no Exit For, so if a device
        ' ID appears twice, the last match wins.
        If Not mUseAdd AndAlso 0 < mNwList.Length Then
            Dim selNW As Integer = 0
            For pCount As Integer = 0 To mNwList.Length - 1
                If mNwList(pCount) = mNetworkNo Then
                    NetworkNoCombo.SelectedIndex = pCount
                    selNW = pCount
                    Exit For
                End If
            Next
            SetComboView()
            For pCount As Integer = 0 To mDevList(selNW).Count - 1
                If mDevList(selNW)(pCount) = mDeviceID Then
                    DeviceIDCombo.SelectedIndex = pCount
                End If
            Next
        End If
    End Sub
    Private Sub SaveData()
        ' Indexes into the raw-value arrays, so the stored results are raw numbers rather than the
        ' display names shown in the combos.
        mNetworkNo = mNwList(NetworkNoCombo.SelectedIndex)
        mDeviceID = mDevList(NetworkNoCombo.SelectedIndex)(DeviceIDCombo.SelectedIndex)
    End Sub

    Private Function IsRightInputValues() As Boolean
        If NetworkNoCombo.Items.Count < 1 Then
            NetworkNoCombo.Focus()
            MessageBox.Show(Def.AddMsgID("MSG36100001", 1), My.Resources.MSG90000028, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If DeviceIDCombo.Items.Count < 1 Then
            DeviceIDCombo.Focus()
            MessageBox.Show(Def.AddMsgID("MSG36100002", 1), My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Example: network "1" with device "100" gives "1_100", which is compared with the pair
        ' the dialog opened with and with each SelectedList entry.
        Dim combNwDevStr1 As String = mNwList(NetworkNoCombo.SelectedIndex) + "_" + _
                                     mDevList(NetworkNoCombo.SelectedIndex)(DeviceIDCombo.SelectedIndex)
        Dim combNwDevStr2 As String = mNetworkNo + "_" + mDeviceID

        ' Re-confirming the pair the dialog opened with skips the duplicate check, so that pair is
        ' not rejected merely because it is already in SelectedList.
        If Not mUseAdd AndAlso combNwDevStr2 = combNwDevStr1 Then
        Else
            For pCount As Integer = 0 To mSelectedList.Length - 1
                If mSelectedList(pCount) = combNwDevStr1 Then
                    NetworkNoCombo.Focus()
                    MessageBox.Show(Def.AddMsgID("MSG36100003", 1), My.Resources.MSG90000033, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
        End If

        Select Case mSelectType

            Case ENUMSendOrReceive.Send
                '送信
            Case ENUMSendOrReceive.Receive
                '受信
                If mNwList(NetworkNoCombo.SelectedIndex) = CStr(Def.GLOBAL_NETWORKNO) Then
                    NetworkNoCombo.Focus()
                    MessageBox.Show(Def.AddMsgID("MSG36100004", 1), My.Resources.MSG90000028, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                Dim devID As String = mDevList(NetworkNoCombo.SelectedIndex)(DeviceIDCombo.SelectedIndex)
                Select Case devID
                    Case CStr(Def.BROADCAST_DEVICEID)
                        DeviceIDCombo.Focus()
                        ' Only the message text depends on the IP version; both branches reject
                        ' the broadcast device ID.
                        If MainForm.isIPVer = 4 Then
                            MessageBox.Show(Def.AddMsgID("MSG36100005", 1), My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Else
                            MessageBox.Show(Def.AddMsgID("MSG36101005", 1), My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                        Return False
                    Case CStr(Def.BBMD_DEVICEID)
                        DeviceIDCombo.Focus()
                        MessageBox.Show(Def.AddMsgID("MSG36100006", 1), My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                End Select

        End Select

        Return True
    End Function
    Private Sub Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        ' The picker returns raw values, which are matched against mNwList and mDevList; if no
        ' match is found, both combos keep their current selection.
        Dim dispform As DeviceAddressForm = New DeviceAddressForm(True, mIFDatAcc, False)
        dispform.ShowDialog()
        If dispform.DialogResult = DialogResult.OK Then
            For pCount As Integer = 0 To mNwList.Length - 1
                If mNwList(pCount) = dispform.SelectedNetworkNo Then
                    NetworkNoCombo.SelectedIndex = pCount
                    SetComboView()
                    For pCount2 As Integer = 0 To mDevList(pCount).Count - 1
                        If mDevList(pCount)(pCount2) = dispform.SelectDeviceID Then
                            DeviceIDCombo.SelectedIndex = pCount2
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        dispform.Dispose()
    End Sub
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click

        ' On failed validation the dialog stays open and NetworkNo and DeviceID keep their
        ' previous values.
        If Not IsRightInputValues() Then
            Exit Sub
        End If
        SaveData()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
    End Sub
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Keeps the device combo in step with the chosen network, which resets the device selection to
    ''' the first item of that network.
    ''' </summary>
    Private Sub NetworkNoCombo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NetworkNoCombo.SelectedIndexChanged
        SetComboView()
    End Sub
End Class

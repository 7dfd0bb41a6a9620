''' <summary>
''' Shows a modal dialog that edits one notification recipient for either COV subscriptions or event
''' notification. A recipient is a network number and device ID pair, plus a process identifier and
''' a confirmed or unconfirmed type. The caller fills the properties, including SelectedList with
''' the keys already in use, before showing the dialog. On load, the combos are built from the data
''' access object into two parallel structures whose positions match the combo indices, and in edit
''' mode the existing values are preselected. OK validates the input and then copies the controls
''' back into the same fields, so the caller should read the properties only after DialogResult.OK.
''' </summary>
Public Class NotificationAddressForm

#Region "Enum"
    ''' <summary>
    ''' The chosen value sets the heading text in the constructor and decides which CheckValue rule
    ''' validates the process identifier.
    ''' </summary>
    Public Enum EnumSelectedForm
        SelectCOV
        SelectEvent
    End Enum
#End Region

#Region "Private Member"
    ''' <summary>選択フォーム</summary>
    Private mSelectedForm As NotificationAddressForm.EnumSelectedForm

    ''' <summary>データアクセス</summary>
    Private mIFDatAcc As IFDataAccess

    ''' <summary>新規追加か設定内容変更か</summary>
    Private mUseAdd As Boolean

    ''' <summary>登録されているネットワーク・デバイスリスト</summary>
    Private mNwList() As String
    ''' <summary>
    ''' Holds one list of device IDs per network, at the same index as that network in mNwList and
    ''' in NetworkNoCombo, so a pair of combo indices maps straight to raw values.
    ''' </summary>
    Private mDevList() As List(Of String)

    ''' <summary>プロセスID</summary>
    Private mProcessID As String
    ''' <summary>登録タイプ</summary>
    Private mNType As String
    ''' <summary>ネットワーク番号</summary>
    Private mNetworkNo As String
    ''' <summary>デバイスID</summary>
    Private mDeviceID As String
    ''' <summary>登録済みリスト</summary>
    Private mSelectedList() As String

#End Region

#Region "Public Member"
    ''' <summary>ネットワーク番号設定及び取得プロパティー</summary>
    Public Property NetworkNo() As String
        Get
            ' In edit mode this pair with DeviceID is what LoadData preselects and what
            ' IsRightInputValues treats as the entry's own key; after OK both hold the chosen raw
            ' values, not the display names.
            Return mNetworkNo
        End Get
        Set(ByVal Value As String)
            mNetworkNo = Value
        End Set
    End Property

    ''' <summary>デバイスID設定及び取得プロパティー</summary>
    Public Property DeviceID() As String
        Get
            Return mDeviceID
        End Get
        Set(ByVal Value As String)
            mDeviceID = Value
        End Set
    End Property

    ''' <summary>プロセスID１設定及び取得プロパティー</summary>
    Public Property ProcessID() As String
        Get
            Return mProcessID
        End Get
        Set(ByVal Value As String)
            mProcessID = Value
        End Set
    End Property

    ''' <summary>通知タイプ設定及び取得プロパティー</summary>
    Public Property NType() As String
        Get
            Return mNType
        End Get
        Set(ByVal Value As String)
            mNType = Value
        End Set
    End Property

    ''' <summary>登録済みリストプロパティー</summary>
    Public Property SelectedList() As String()
        Get
            ' Holds keys in "network_device" form; its Length is read in the duplicate check, so
            ' it must be set before OK whenever that check runs.
            Return mSelectedList
        End Get
        Set(ByVal Value As String())
            mSelectedList = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    ''' <summary>デフォルトコンストラクタ</summary>
    '''<param name="selectNo">選択番号</param>
    '''<param name="useAdd">新規追加か設定内容変更かを示す値</param>
    '''<param name="ifDatAcc">データアクセスインスタンス</param>
    Public Sub New(ByVal selectedForm As NotificationAddressForm.EnumSelectedForm, _
    ByVal selectNo As String, ByVal useAdd As Boolean, ByVal ifDatAcc As IFDataAccess)

        InitializeComponent()

        TopLevel = True
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        BackColor = FormColors.FormBack

        FormSettings.SetFormClientSize(NGButton)

        mSelectedForm = selectedForm
        Select Case mSelectedForm
            Case EnumSelectedForm.SelectCOV
                NotifyLabel.Text = My.Resources.MSG92000011
            Case EnumSelectedForm.SelectEvent
                NotifyLabel.Text = My.Resources.MSG92000012
        End Select
        ' The selection number is appended after a space, so with selectNo "3" the heading reads
        ' the resource text followed by " 3".
        NotifyLabel.Text &= " " & selectNo
        mIFDatAcc = ifDatAcc
        mUseAdd = useAdd
    End Sub

#End Region

#Region "Private Method"
    ''' <summary>コンボデータを設定する</summary>
    Private Sub SetCombo()

        Dim ndCounter As Integer
        Dim devCounter As Integer

        '----- ネットワーク番号・デバイスIDコンボの設定 -----

        Dim listCount As Integer = mIFDatAcc.GetDeviceAddressLists().Length - 1
        ' With no registered networks, listCount is -1 and ReDim yields empty arrays, so the later
        ' loops and Length checks still work.
        ReDim mNwList(listCount)
        ReDim mDevList(listCount)

        ndCounter = 0

        ' Each network's device records are fetched by its Index value and appended in the same
        ' order the network combo is filled below, which keeps the parallel indices aligned.
        For Each na As DeviceAddressListElement In mIFDatAcc.GetDeviceAddressLists()

            mNwList(ndCounter) = na.NetworkNo.Value
            devCounter = 0

            mDevList(ndCounter) = New List(Of String)

            Dim devRecords() As DeviceAddressRecordElement = _
            mIFDatAcc.GetDeviceAddressRecords(CInt(na.Index.Value))

            For Each da As DeviceAddressRecordElement In devRecords
                mDevList(ndCounter).Add(da.DeviceIdentifier.Value)
            Next

            ndCounter += 1

        Next

        With NetworkNoCombo

            .Items.Clear()
            For i As Integer = 0 To mNwList.Length - 1
                ' Only converted names are displayed; the raw values stay in mNwList and are
                ' looked up by index.
                .Items.Add(Def.ConvertNetworkNoToName(mNwList(i)))
            Next
            If .Items.Count > 0 Then
                ' Setting the index also raises SelectedIndexChanged, which refills the device
                ' combo; the explicit SetComboView call below then rebuilds it from the same
                ' selection.
                .SelectedIndex = 0
            End If
        End With

        SetComboView()


    End Sub

    ''' <summary>コンボデータを設定する</summary>
    Private Sub SetComboView()
        ' The combo is cleared first so it never keeps IDs from a previously selected network;
        ' with no networks it stays empty, which IsRightInputValues reports.
        DeviceIDCombo.Items.Clear()
        If NetworkNoCombo.Items.Count > 0 Then

            ' The selected network index addresses mDevList directly, relying on the combo and the
            ' list having been filled in the same order.
            For Each dev As String In mDevList(NetworkNoCombo.SelectedIndex)
                DeviceIDCombo.Items.Add(Def.ConvertDeviceIdToName(dev))
            Next

            If DeviceIDCombo.Items.Count > 0 Then
                DeviceIDCombo.SelectedIndex = 0
            End If
        End If
    End Sub

    ''' <summary>表示設定する</summary>
    Private Sub SetDisp()
        ' Layout is suspended while the button, panel and label styles are applied, and it is
        ' resumed without forcing an immediate layout pass.
        Me.SuspendLayout()

        ' 登録ボタン
        FormSettings.SetButtonDisp(SelectButton)

        ' OK'キャンセルボタン
        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)

        FormSettings.SetRectBase(NotificationPanel)
        FormSettings.SetRectBase(NotificationTypePanel)

        FormSettings.SetRectTitle(NotificationAddressLabel)
        FormSettings.SetRectTitle(NotificationTypeLabel)

        FormSettings.SetSubTitle(NotifyLabel, 0)

        Me.ResumeLayout(False)
    End Sub
#End Region

#Region " EVENTS "
    '----------------------------------------------------------------------------
    '   イベントプロシージャ
    '----------------------------------------------------------------------------
    Private Sub NotificationAddressForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
        LoadData()
    End Sub
#End Region

#Region "データのロード・セーブ・チェックルーチン"

    ''' <summary>データをロードする</summary>
    Private Sub LoadData()

        ' SetCombo always runs, so a new entry starts with the first network and its first device
        ' selected.
        SetCombo()

        If mUseAdd = False Then

            Dim ndWk As Integer = 0
            ' If mNetworkNo is not found, ndWk stays 0, which matches the first network that
            ' SetCombo already selected.
            For nd As Integer = 0 To mNwList.Length - 1
                If mNwList(nd) = mNetworkNo Then
                    NetworkNoCombo.SelectedIndex = nd
                    ndWk = nd
                    Exit For
                End If
            Next
            SetComboView()

            If mDevList.Length > 0 Then
                ' The loop does not stop at a match, so with duplicate IDs the last one is
                ' selected; if none matches, the first device from SetComboView stays selected.
                For id As Integer = 0 To mDevList(ndWk).Count - 1
                    If mDevList(ndWk)(id) = mDeviceID Then
                        DeviceIDCombo.SelectedIndex = id
                    End If
                Next
            End If

            ProcessIdentifierText.Text = mProcessID

            Select Case mSelectedForm
                Case EnumSelectedForm.SelectCOV
                    ' Only the exact string "UNCONFIRMED" checks the unconfirmed button; any other
                    ' value, including Nothing, selects confirmed, and both form types use the
                    ' same rule.
                    If mNType = "UNCONFIRMED" Then
                        UnconfirmedRadio.Checked = True
                    Else
                        ConfirmedRadio.Checked = True
                    End If
                Case EnumSelectedForm.SelectEvent
                    If mNType = "UNCONFIRMED" Then
                        UnconfirmedRadio.Checked = True
                    Else
                        ConfirmedRadio.Checked = True
                    End If
            End Select

        End If

    End Sub

    ''' <summary>データをセットする</summary>
    Private Sub SaveData()

        ' Raw values are read back through the combo indices; validation has already ensured that
        ' both combos have items.
        mNetworkNo = mNwList(NetworkNoCombo.SelectedIndex)
        mDeviceID = mDevList(NetworkNoCombo.SelectedIndex)(DeviceIDCombo.SelectedIndex)

        mProcessID = ProcessIdentifierText.Text

        Select Case mSelectedForm
            Case EnumSelectedForm.SelectCOV
                If UnconfirmedRadio.Checked Then
                    mNType = "UNCONFIRMED"
                Else
                    mNType = "CONFIRMED"
                End If
            Case EnumSelectedForm.SelectEvent
                If UnconfirmedRadio.Checked Then
                    mNType = "UNCONFIRMED"
                Else
                    mNType = "CONFIRMED"
                End If
        End Select

    End Sub

    ''' <summary>入力内容の検証を行う</summary>
    Private Function IsRightInputValues() As Boolean

        Dim cdi_w As String
        Dim cdi_m As String
        Dim errMsg As String = String.Empty

        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        '　未選択チェック
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
        If NetworkNoCombo.Items.Count < 1 Then
            NetworkNoCombo.Focus()
            MessageBox.Show(Def.AddMsgID("MSG33200001", 1), _
                            My.Resources.MSG90000028, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If

        If DeviceIDCombo.Items.Count < 1 Then
            DeviceIDCombo.Focus()
            MessageBox.Show(Def.AddMsgID("MSG33200002", 1), _
                            My.Resources.MSG90000007, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If

        Dim chk As Boolean = False
        Select Case mSelectedForm
            Case EnumSelectedForm.SelectCOV
                chk = CheckValue.SubscribeCOVRecord.TryParseProcessIdentifier( _
                    ProcessIdentifierText.Text, errMsg)
            Case EnumSelectedForm.SelectEvent
                chk = CheckValue.NotificationClassRecord.TryParseProcessIdentifier( _
                    ProcessIdentifierText.Text, errMsg)
        End Select
        If chk = False Then

            ProcessIdentifierText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), _
                            My.Resources.MSG90000053, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Return False
        End If
        ' Whatever errMsg holds after a successful parse is written back to the text box, so
        ' SaveData stores that value rather than the raw input.
        ProcessIdentifierText.Text = errMsg
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        '　重複チェック
        '>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>

        cdi_w = mNwList(NetworkNoCombo.SelectedIndex) & "_" & mDevList(NetworkNoCombo.SelectedIndex)(DeviceIDCombo.SelectedIndex)

        ' This is the key of the entry as loaded; for example, network "1" and device "100" give
        ' "1_100", the form compared against SelectedList entries.
        cdi_m = mNetworkNo & "_" & mDeviceID


        ' When editing with an unchanged pair, the entry is not compared with the existing keys,
        ' which may include its own; a new entry or a changed pair is always searched.
        If mUseAdd = False AndAlso (cdi_m = cdi_w) Then
            '　変更の場合同じデータなら比較しない
        Else

            For i As Integer = 0 To mSelectedList.Length - 1
                If mSelectedList(i) = cdi_w Then
                    'デバイス
                    NetworkNoCombo.Focus()
                    MessageBox.Show(Def.AddMsgID("MSG33200003", 1), _
                                    My.Resources.MSG90000033, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

        End If

        Return True
    End Function
#End Region

#Region " ボタン "

    Private Sub SelectButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButton.Click

        '-------------------------------------------
        ' デバイスアドレス選択ダイアログ表示
        '-------------------------------------------
        Dim f As New DeviceAddressForm(True, mIFDatAcc, False)

        f.ShowDialog()
        If f.DialogResult = Windows.Forms.DialogResult.OK Then

            ' The picked network is located by raw value; if it is not in mNwList, the current
            ' selection is left unchanged.
            For i As Integer = 0 To mNwList.Length - 1
                If mNwList(i) = f.SelectedNetworkNo Then
                    NetworkNoCombo.SelectedIndex = i
                    SetComboView()

                    ' The device is searched in mDevList(i) after SetComboView has refilled the
                    ' device combo for network i, so j is a valid combo index.
                    For j As Integer = 0 To mDevList(i).Count - 1
                        If mDevList(i)(j) = f.SelectDeviceID Then
                            DeviceIDCombo.SelectedIndex = j
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next

        End If
        ' The dialog is disposed explicitly because ShowDialog does not dispose the form when it
        ' closes.
        f.Dispose()

    End Sub

    ''' <summary>OKボタンイベントハンドラ</summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click


        ' On failed validation the dialog stays open and the properties keep their previous
        ' values, since SaveData only runs after a pass.
        If IsRightInputValues() = False Then
            Exit Sub
        End If

        SaveData()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    '<summary> NGボタンイベントハンドラ</summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles NGButton.Click

        ' SaveData is not called here, so the properties still hold what the caller set and the
        ' caller sees Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " コンボ "

    Private Sub NetworkNoCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NetworkNoCombo.SelectedIndexChanged
        ' This event also fires when code sets NetworkNoCombo.SelectedIndex in SetCombo, LoadData
        ' and SelectButton_Click, not only on user changes.
        SetComboView()
    End Sub

#End Region

End Class

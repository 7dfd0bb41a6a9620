' Edits a two-level table of BACnet networks and the device addresses under each, working on an
' in-memory copy of what the data-access object holds. LoadData copies the data-access lists and
' records into DevList and DevRec objects kept in mDevList. The add, modify and delete handlers
' change those objects through the NetworkNoForm and DeviceIDForm dialogs, then UpdateNetworkView
' and UpdateDeviceView rebuild both grids from mDevList in numeric order. Hidden column 3 of each
' grid holds the raw network number or device ID, and the handlers read it back to find the
' matching object. SaveData clears the stored data and rewrites it. In selecting mode the editing
' panels are hidden, and OK returns the chosen network and device through properties instead of
' saving.
Imports System.Net

Public Class DeviceAddressForm
    Implements Def.IFormAccess

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="selectingDialog">選択のためのダイアログかそうでないか</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal selectingDialog As Boolean, ByVal ifDatAcc As IFDataAccess, Optional ByVal fromLinkageSrc As Boolean = False)
        InitializeComponent()

        ' This flag also decides how double-click, OK and Cancel behave. In selecting mode
        ' double-click editing is off, and OK and Cancel close the dialog instead of saving or
        ' reloading.
        mSelectingFlg = selectingDialog

        ' In selecting mode the form is a top-level fixed dialog with the list, record and help
        ' controls hidden. Otherwise it is a borderless child that fills its container.
        If selectingDialog Then
            Me.TitleLabel.Text += My.Resources.MSG92000010
            Me.OKButton.Text = My.Resources.MSG92000009
            Me.TopLevel = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            FormSettings.SetFormClientSize(NGButton)
            Me.ListPanel.Visible = False
            Me.RecordPanel.Visible = False
            Me.HlpButton.Visible = False
        Else
            Me.TopLevel = False
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Dock = DockStyle.Fill
        End If
        Me.BackColor = FormColors.FormBack

        mIFDatAcc = ifDatAcc

        '---- ローカルルータアドレス取得
        Dim vTmpIPAddress As IPAddress = New IPAddress(0)
        Dim vTmpSubnetMask As IPAddress = New IPAddress(0)
        ' The local default address is built only when both the LAN2 address and its subnet mask
        ' parse. Otherwise mLocalDefaultIP keeps its empty initial array.
        If IPAddress.TryParse(mIFDatAcc.SystemData.IPAdrsLan2.Value, vTmpIPAddress) AndAlso IPAddress.TryParse(mIFDatAcc.SystemData.SubnetMaskLan2.Value, vTmpSubnetMask) Then
            vTmpIPAddress = IPAddress.Parse(mIFDatAcc.SystemData.IPAdrsLan2.Value)
            vTmpSubnetMask = IPAddress.Parse(mIFDatAcc.SystemData.SubnetMaskLan2.Value)
            ' vMax is 3 for an IPv4 address and 15 for an IPv6 address, so the array gets one
            ' string per address byte.
            Dim vMax As Integer = vTmpIPAddress.GetAddressBytes.Length - 1
            ReDim Me.mLocalDefaultIP(vMax)
            For li As Integer = 0 To vMax
                Dim ipnum As Byte = CByte(vTmpIPAddress.GetAddressBytes(li) And vTmpSubnetMask.GetAddressBytes(li))
                If ipnum <> 0 Then
                    mLocalDefaultIP(li) = ipnum.ToString
                Else
                    mLocalDefaultIP(li) = String.Empty
                End If
            Next
        End If
        ' The BACnet port number is kept as text and passed as the default port to every
        ' DeviceIDForm opened here.
        mDefaultPortNo = mIFDatAcc.BACnet.BACnetPortNo.Value

        ' Read only by BtnOK_Click in selecting mode, where it blocks choosing the broadcast
        ' device.
        mfromLinkageSrc = fromLinkageSrc
    End Sub

    ''' <summary>フォームロード時処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BACnetForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'フォーム表示サイズ・名称・項目位置などの設定
        SetDisp()
        'データをロード
        LoadData()

    End Sub

    ' ----- Network DataGridView用作業クラス
    Private Class DevList
        ''' <summary>
        ''' The network number is held as text. It is compared as a string everywhere, but
        ''' UpdateNetworkView converts it with CInt for sorting, so it must be numeric.
        ''' </summary>
        Public NetworkNo As String          ' ----- NetworkNo.
        Public NetworkType As String        ' ----- ネットワーク種別
        Public RouterAdrs As String         ' ----- BACnetルータアドレス
        Public RouterPort As String         ' ----- BACnetルータポートナンバー
        ''' <summary>
        ''' These are the device records of this network. UpdateDeviceView sorts them by numeric
        ''' DeviceID and shows them when this network's row is selected.
        ''' </summary>
        Public Recs As List(Of DevRec)      ' ----- Device DataGridView用作業クラス配列

        Public Sub New()
            Recs = New List(Of DevRec)
        End Sub
    End Class

    ' ----- Device DataGridView用作業クラス
    Private Class DevRec
        Public DeviceID As String           ' ----- DeviceID
        ''' <summary>
        ''' LoadData sets this to True when the stored address is non-empty. It is shown in the
        ''' hidden grid column 1 as one of two resource texts.
        ''' </summary>
        Public Manu As Boolean              ' ----- 手動設定
        Public DevAdrs As String            ' ----- デバイスアドレス
        Public Port As String               ' ----- ポートナンバー
    End Class

#Region " 画面初期設定関連 "

    ''' <summary>画面サイズ・名称・項目位置などの設定</summary>
    ''' <remarks>全体サイズ；739x417、右寄せ；716</remarks>
    Private Sub SetDisp()
        ' Paired with ResumeLayout(False) at the end, so the many size and position changes below
        ' are applied as one batch.
        Me.SuspendLayout()

        FormSettings.SetTitle(Me.TitleLabel, 0)

        '----ボタンの設定
        ' -----------------------------------------------------------
        ' ボタンの設定
        ' -----------------------------------------------------------
        For Each wkcont As Control In Me.Controls
            If TypeOf wkcont Is Button Then
                FormSettings.SetButtonDisp(DirectCast(wkcont, Button))
            End If
        Next wkcont
        For Each wkcont As Control In Me.ListPanel.Controls
            If TypeOf wkcont Is Button Then
                FormSettings.SetButtonDisp(DirectCast(wkcont, Button))
            End If
        Next wkcont
        For Each wkcont As Control In Me.RecordPanel.Controls
            If TypeOf wkcont Is Button Then
                FormSettings.SetButtonDisp(DirectCast(wkcont, Button))
            End If
        Next wkcont
        FormSettings.SetButtonDisp(Me.HlpButton)

        FormSettings.SetRectBase(Me.NetworkNoPanel)
        FormSettings.SetRectTitle(Me.NetworkNoLabel)
        FormSettings.SetRectBase(Me.DeviceAddressPanel)
        FormSettings.SetRectTitle(Me.DeviceAddressLabel)

        '---- NetworkDataGridView；（15位置,162　536x100，大きさ５行）
        With Me.NetworkDataGridView

            .MultiSelect = False                                    ' ----- マルチ選択不可

            .DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)


            .ReadOnly = True                                        ' ----- ReadOnly(unlimited)
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            ' When Load calls SetDisp, LoadData has not yet filled the grid, so this loop touches
            ' only rows already present. AllowUserToResizeRows covers rows added later.
            For i As Integer = 0 To .Rows.Count - 1 Step 1
                .Rows(i).Resizable = DataGridViewTriState.False
            Next
            For Each wkColumn As DataGridViewColumn In .Columns
                wkColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                wkColumn.Resizable = DataGridViewTriState.False
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Column 3 holds the raw network number that the handlers use as the key into
            ' mDevList. Column 0 shows the converted name.
            .Columns(3).Visible = False

        End With
        '---- DeviceDataGridView
        With Me.DeviceDataGridView

            .MultiSelect = False                                    ' ----- マルチ選択不可

            .DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)


            .ReadOnly = True                                        ' ----- ReadOnly
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            For i As Integer = 0 To .Rows.Count - 1 Step 1
                .Rows(i).Resizable = DataGridViewTriState.False
            Next
            For Each wkColumn As DataGridViewColumn In .Columns
                wkColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                wkColumn.Resizable = DataGridViewTriState.False
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Column 1 holds the manual or automatic text and column 3 the raw device ID used as
            ' the lookup key. Both are hidden.
            .Columns(1).Visible = False
            .Columns(3).Visible = False
            ' The address column is wider for IPv6 because UpdateDeviceView pads addresses to 41
            ' characters there, against 16 for IPv4.
            If MainForm.isIPVer = 4 Then
                .Columns(2).Width = 260
            Else
                .Columns(2).Width = 340
            End If
        End With

        Dim vsize As Size = New Size
        ' The device grid is 375 wide for IPv4 and 535 for IPv6. RecordPanel is placed just right
        ' of it, at X 396 or 555.
        If MainForm.isIPVer = 4 Then
            vsize.Width = 375
            vsize.Height = 257
        Else
            vsize.Width = 535
            vsize.Height = 257
        End If
        Me.DeviceDataGridView.Size = vsize

        Dim vpoint As Point
        If MainForm.isIPVer = 4 Then
            vpoint.X = 396
            vpoint.Y = 210
        Else
            vpoint.X = 555
            vpoint.Y = 210
        End If
        Me.RecordPanel.Location = vpoint

        ' The device panel is stretched to grid width plus record panel width plus 17. The two
        ' title labels are then widened to match their panels.
        vsize.Width = Me.DeviceDataGridView.Width + Me.RecordPanel.Width + 17
        vsize.Height = Me.DeviceAddressPanel.Height
        Me.DeviceAddressPanel.Size = vsize
        vsize.Width = Me.NetworkNoPanel.Width
        vsize.Height = Me.NetworkNoLabel.Height
        Me.NetworkNoLabel.Size = vsize
        vsize.Width = Me.DeviceAddressPanel.Width
        vsize.Height = Me.DeviceAddressLabel.Height
        Me.DeviceAddressLabel.Size = vsize

        'DataGridViewセルのツールチップ表示を禁止する
        Me.NetworkDataGridView.ShowCellToolTips = False
        Me.DeviceDataGridView.ShowCellToolTips = False

        Me.ResumeLayout(False)

    End Sub


#End Region


#Region " Network用イベントハンドラ "

    ''' <summary>Network追加ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnNetAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetworkAddButton.Click

        ' At most five networks can be registered. Checking the grid row count works because the
        ' grid has exactly one row per mDevList entry.
        If Me.NetworkDataGridView.Rows.Count >= 5 Then
            MessageBox.Show(Def.AddMsgID("MSG32000001", InputValue.MsgType.Err), My.Resources.MSG90000028, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim Form As New NetworkNoForm(True)
        ' The dialog receives every network number already in mDevList.
        Form.NetworkNoList = Me.GetNetworkNoList()
        Form.ShowDialog()
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then  'OK
            Dim vDevList As New DevList
            vDevList.NetworkNo = Form.NetworkNo
            vDevList.NetworkType = Form.NetworkType
            vDevList.RouterAdrs = Form.BACnetRouterAddress
            vDevList.RouterPort = Form.BACnetRouterPort
            mDevList.Add(vDevList)
            ' A newly added global network gets a copy of network 0's broadcast device record
            ' through AddGlobalDevice.
            If vDevList.NetworkNo = Def.GLOBAL_NETWORKNO.ToString Then
                AddGlobalDevice(vDevList)
            End If
            '' ----- 表示更新
            Me.UpdateNetworkView()
            Me.SelectedView(vDevList.NetworkNo)
            Me.mModified = True
        End If
        Form.Dispose()
    End Sub


    ''' <summary>
    ''' Looks for the broadcast device record in network "0" and adds a new DevRec with the same
    ''' address, ID and port to the given network. Manu is left False. Nothing is added when network
    ''' 0 is absent or has no broadcast record. A copy is used so later edits to one network's
    ''' record leave the other unchanged.
    ''' </summary>
    Private Sub AddGlobalDevice(ByVal globalDevList As DevList)

        Dim findDev As Boolean = False
        Dim vDevRec As New DevRec

        For Each dl As DevList In mDevList
            If dl.NetworkNo = 0.ToString Then

                For Each dr As DevRec In dl.Recs
                    If dr.DeviceID = Def.BROADCAST_DEVICEID.ToString Then
                        vDevRec = dr
                        findDev = True
                        Exit For
                    End If
                Next

                ' The search stops after the first network numbered "0", whether or not the
                ' broadcast record was found in it.
                Exit For

            End If
        Next

        If (findDev) Then
            Dim newdevRec As New DevRec
            newdevRec.DevAdrs = vDevRec.DevAdrs
            newdevRec.DeviceID = vDevRec.DeviceID
            newdevRec.Port = vDevRec.Port
            globalDevList.Recs.Add(newdevRec)
        End If
    End Sub

    ''' <summary>Networkグリッドダブルクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NetworkDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NetworkDataGridView.CellDoubleClick

        ' Double-click editing is off in selecting mode. A header double-click reports RowIndex -1
        ' and is ignored.
        If mSelectingFlg Then Exit Sub

        If (e.RowIndex < 0) Then
            Exit Sub
        End If


        ModifyNetwork()
    End Sub

    ''' <summary>Network変更ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NetworkModButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetworkModButton.Click

        ModifyNetwork()
    End Sub

    ''' <summary>Networkを変更する</summary>
    ''' <remarks></remarks>
    Private Sub ModifyNetwork()

        If Me.NetworkDataGridView.Rows.Count < 1 Then Exit Sub
        ' When no row is selected, the current row is selected first so that SelectedRows(0) below
        ' has a row to read.
        If (NetworkDataGridView.SelectedRows.Count < 1) Then
            Dim row As Integer = NetworkDataGridView.CurrentRow.Index
            If row = -1 Then
                Exit Sub
            End If
            NetworkDataGridView.Rows(row).Selected = True
        End If

        ' ----- 使用中の"NetworkNo."を確認
        Dim networkNo As String = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)

        ' Network 0 is fixed: it cannot be modified here or deleted in NetworkDelButton_Click.
        Select Case networkNo
            Case 0.ToString
                Exit Sub
        End Select

        Dim Form As New NetworkNoForm(False)
        Dim vDevList As New DevList
        Dim dl As DevList
        For Each dl In mDevList
            If dl.NetworkNo = networkNo Then
                ' vDevList is a reference to the entry inside mDevList, so the assignments after
                ' OK change the stored network directly.
                vDevList = dl
                With Form
                    .NetworkNo = dl.NetworkNo
                    .NetworkType = dl.NetworkType
                    .BACnetRouterAddress = dl.RouterAdrs
                    .BACnetRouterPort = dl.RouterPort
                End With
                Exit For
            End If
        Next
        ' The list still contains this network's own current number.
        Form.NetworkNoList = Me.GetNetworkNoList()
        Form.ShowDialog()
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then  'OK
            vDevList.NetworkNo = Form.NetworkNo
            vDevList.NetworkType = Form.NetworkType
            vDevList.RouterAdrs = Form.BACnetRouterAddress
            vDevList.RouterPort = Form.BACnetRouterPort
            ' The number may have changed, so the grid is re-sorted and the row is reselected by
            ' the new number.
            UpdateNetworkView()
            Me.SelectedView(vDevList.NetworkNo)
            Me.mModified = True
        End If
        Form.Dispose()
    End Sub

    ''' <summary>Network削除ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NetworkDelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetworkDelButton.Click
        If Me.NetworkDataGridView.Rows.Count < 1 Then Exit Sub

        ' ----- 使用中の"NetworkNo."を確認
        Dim networkNo As String = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)

        Select Case networkNo
            Case 0.ToString
                Exit Sub
        End Select
        If System.Windows.Forms.DialogResult.No = MessageBox.Show( _
            Def.AddMsgID("MSG32000002", InputValue.MsgType.Err), _
            "", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then Exit Sub

        ' Removing inside For Each is followed at once by Exit For, so the enumeration never
        ' continues over the changed list.
        For Each dl As DevList In mDevList
            If dl.NetworkNo = networkNo Then
                mDevList.Remove(dl)
                Exit For
            End If
        Next
        ' ----- 表示更新
        Me.UpdateNetworkView()
        ' With no argument, SelectedView selects the first remaining network and shows its
        ' devices.
        Me.SelectedView()
        Me.mModified = True

    End Sub

    ''' <summary>設定済みのNetworkNo.一覧を取得</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNetworkNoList() As String()

        ' The numbers come back in mDevList order, which is ascending after any UpdateNetworkView
        ' call.
        Dim vList As New List(Of String)
        For Each dl As DevList In mDevList
            vList.Add(dl.NetworkNo)
        Next
        Return vList.ToArray
    End Function

    ''' <summary>
    ''' Returns the device IDs of the first network whose number matches, or an empty array when
    ''' none matches.
    ''' </summary>
    Private Function GetDeviceNoList(ByVal networkNo As String) As String()

        Dim vList As New List(Of String)
        For Each dl As DevList In mDevList
            If dl.NetworkNo = networkNo Then
                For Each tmp As DevRec In dl.Recs
                    vList.Add(tmp.DeviceID)
                Next
                Exit For
            End If
        Next
        Return vList.ToArray
    End Function

    ''' <summary>
    ''' Returns the device addresses of the first network whose number matches, in the same order as
    ''' GetDeviceNoList.
    ''' </summary>
    Private Function GetAddressList(ByVal networkNo As String) As String()

        Dim vList As New List(Of String)
        For Each dl As DevList In mDevList
            If dl.NetworkNo = networkNo Then
                For Each tmp As DevRec In dl.Recs
                    vList.Add(tmp.DevAdrs)
                Next
                Exit For
            End If
        Next
        Return vList.ToArray
    End Function
#End Region

#Region " Device用イベントハンドラ "

    ''' <summary>Deviceの追加ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceAddButton.Click

        If Me.NetworkDataGridView.Rows.Count < 1 Then Exit Sub

        ' ----- BACnendデバイス使用時にリモートBBMD追加を行うと、Devices Addressのデータグリッドにリモートデバイス行と
        '       リモートBBMD行がある為、BACnendデバイスが１０個登録済みの状態では新規追加出来なくなるので、
        '       リモートBBMD行を除外したデバイス数を使用してチェックを行う
        Dim vDeviceCount As Integer = 0
        ' A remote BBMD row does not count toward the device limit. Without that row, adding is
        ' refused once the grid has 11 rows. With it, adding is refused at 12 rows, because 12 - 1
        ' = 11.
        If Me.IsUseRemoteBBMD Then
            vDeviceCount = 1    ' -----　リモートBBMD行分を減らす
        End If

        If Me.DeviceDataGridView.Rows.Count - vDeviceCount >= 11 Then
            MessageBox.Show(Def.AddMsgID("MSG32000001", InputValue.MsgType.Err), My.Resources.MSG90000007, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        ' ----- 選択中のネットワークNoを確認し、対象部をソックリinstance
        Dim networkNo As String = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)

        ' ----- 該当のDevice管理部を確認
        Dim vDevList As New DevList
        For Each dl As DevList In mDevList
            If dl.NetworkNo = networkNo Then
                vDevList = dl
                Exit For
            End If
        Next

        ' The dialog receives the network number as an integer, the network type, the local
        ' network octets built in the constructor and the default port.
        Dim Form As New DeviceIDForm(True, CInt(vDevList.NetworkNo), vDevList.NetworkType, mLocalDefaultIP, mDefaultPortNo)
        Form.DeviceIDList = Me.GetDeviceNoList(networkNo)
        Form.AddressList = Me.GetAddressList(networkNo)
        ' New devices start as automatic. The dialog can return ManualSetting True.
        Form.ManualSetting = False

        Form.ShowDialog()
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then  'OK
            Dim vDevRec As New DevRec
            vDevRec.DeviceID = Form.DeviceID
            vDevRec.DevAdrs = Form.Address
            vDevRec.Port = Form.Port
            vDevRec.Manu = Form.ManualSetting
            ' The record is added to the object inside mDevList, so UpdateDeviceView re-sorts it
            ' and shows it in place.
            vDevList.Recs.Add(vDevRec)
            UpdateDeviceView(vDevList.NetworkNo)
            Me.SelectDeviceView(vDevRec.DeviceID)
            Me.mModified = True
        End If
        Form.Dispose()

    End Sub

    ''' <summary>リモートBBMD使用されているかを調べる</summary>
    ''' <returns>True：使用されている、False：使用されていない</returns>
    Private Function IsUseRemoteBBMD() As Boolean

        ' Scans the hidden ID column of the device grid, so the answer reflects only the network
        ' currently shown.
        If Me.DeviceDataGridView.Rows.Count < 1 Then Return False

        Dim vDataGridViewRow As DataGridViewRow
        ' ----- リモートBBMDの存在検索
        For Each vDataGridViewRow In Me.DeviceDataGridView.Rows
            If vDataGridViewRow.Cells(3).Value.ToString = Def.BBMD_DEVICEID.ToString Then   ' リモートBBMD
                Return True
            End If
        Next vDataGridViewRow

        Return False
    End Function
    ''' <summary>Deviceグリッドをクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DeviceDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DeviceDataGridView.CellClick

    End Sub

    ''' <summary>Deviceグリッドダブルクリック時</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DeviceDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DeviceDataGridView.CellDoubleClick

        ' Same guards as the network grid: no editing in selecting mode and no action on a header
        ' double-click.
        If mSelectingFlg Then Exit Sub

        If (e.RowIndex < 0) Then
            Exit Sub
        End If


        ' ----- 該当のDeviceを変更取得
        ModifyDevice()

    End Sub

    Private Sub ChangeColor()

    End Sub
    ''' <summary>Device変更ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DeviceModButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceModButton.Click

        ' ----- 該当のDeviceを変更取得
        ModifyDevice()
    End Sub

    ''' <summary>Deviceを変更する</summary>
    ''' <remarks></remarks>
    Private Sub ModifyDevice()

        If Me.NetworkDataGridView.Rows.Count < 1 Then Exit Sub
        If Me.DeviceDataGridView.Rows.Count < 1 Then Exit Sub

        Dim deviceID As String
        Dim networkNo As String

        ' When no device row is selected, the current row is selected so that the network and
        ' device keys can be read.
        If (DeviceDataGridView.SelectedRows.Count < 1) Then
            Dim row As Integer = DeviceDataGridView.CurrentRow.Index
            If row = -1 Then
                Exit Sub
            End If
            DeviceDataGridView.Rows(row).Selected = True
        End If

        networkNo = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)

        ' ----- 使用中の"DeviceID"を確認
        If DeviceDataGridView.SelectedRows.Count = 0 Then Exit Sub
        deviceID = CStr(DeviceDataGridView.SelectedRows(0).Cells(3).Value)

        ' The broadcast device is locked only in network 0. In any other network it can be edited
        ' like an ordinary device.
        Select Case deviceID
            Case Def.BROADCAST_DEVICEID.ToString
                If networkNo.Equals(0.ToString) Then
                    Exit Sub
                End If
        End Select

        ' ----- 選択中のネットワークNoを確認し、対象部をコピーしてi/Fに渡す
        '       変更後のデータを戻し、再表示
        Dim vDevList As New DevList
        Dim vDevRec As New DevRec
        For Each dl As DevList In mDevList
            If dl.NetworkNo = networkNo Then
                vDevList = dl
                ' vDevRec ends up as a reference to the stored record, so the assignments after OK
                ' update mDevList directly.
                For Each dr As DevRec In dl.Recs
                    If dr.DeviceID = deviceID Then
                        vDevRec = dr
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next


        Dim Form As New DeviceIDForm(False, CInt(vDevList.NetworkNo), vDevList.NetworkType, mLocalDefaultIP, mDefaultPortNo)
        ' The lists passed to the dialog still include the record being edited, with its own ID
        ' and address.
        Form.DeviceIDList = Me.GetDeviceNoList(networkNo)
        Form.AddressList = Me.GetAddressList(networkNo)
        Form.DeviceID = vDevRec.DeviceID
        Form.Address = vDevRec.DevAdrs
        Form.Port = vDevRec.Port
        Form.ManualSetting = vDevRec.Manu
        Form.ShowDialog()
        If Form.DialogResult = Windows.Forms.DialogResult.OK Then  'OK
            vDevRec.DeviceID = Form.DeviceID
            vDevRec.DevAdrs = Form.Address
            vDevRec.Port = Form.Port
            vDevRec.Manu = Form.ManualSetting
            ' The device ID may have changed, so the records are re-sorted and the row is
            ' reselected by the new ID.
            UpdateDeviceView(vDevList.NetworkNo)
            Me.SelectDeviceView(vDevRec.DeviceID)
            Me.mModified = True
        End If
        Form.Dispose()
    End Sub

    ''' <summary>Device削除ボタンクリック</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DeviceDelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeviceDelButton.Click
        If Me.NetworkDataGridView.Rows.Count < 1 Then Exit Sub
        If Me.DeviceDataGridView.Rows.Count < 1 Then Exit Sub

        Dim networkNo As String
        Dim deviceID As String

        networkNo = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)
        deviceID = CStr(DeviceDataGridView.SelectedRows(0).Cells(3).Value)

        ' The BBMD device cannot be deleted in any network. The broadcast device is protected only
        ' in network 0.
        Select Case deviceID
            Case Def.BBMD_DEVICEID.ToString
                Exit Sub
        End Select
        Select Case deviceID
            Case Def.BROADCAST_DEVICEID.ToString
                If networkNo.Equals(0.ToString) Then
                    Exit Sub
                End If
        End Select
        If System.Windows.Forms.DialogResult.No = MessageBox.Show( _
            Def.AddMsgID("MSG32000002", InputValue.MsgType.Err), _
            "", System.Windows.Forms.MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then Exit Sub

        Dim vDevList As DevList
        Dim vDevRec As DevRec
        For Each vDevList In mDevList
            If vDevList.NetworkNo = networkNo Then
                For Each vDevRec In vDevList.Recs
                    If vDevRec.DeviceID = deviceID Then
                        ' The record is removed inside For Each, and both loops exit immediately,
                        ' so the enumeration never continues over the changed collection.
                        vDevList.Recs.Remove(vDevRec)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        '  ----- 表示更新
        UpdateDeviceView(networkNo)
        ' After deletion the first remaining device row is selected, if there is one.
        Me.SelectDeviceView()
        Me.mModified = True

    End Sub
#End Region

#Region "データ処理"

    ''' <summary>
    ''' mFormModified becomes True only after a successful SaveData and is cleared by
    ''' ResetModifiedFlg. mModified marks edits made since the last load or save.
    ''' </summary>
    Private mFormModified As Boolean = False
    Private mModified As Boolean
    Private mIFDatAcc As IFDataAccess

    Private mSelectingFlg As Boolean
    Private mDevList As New List(Of DevList)
    ''' <summary>
    ''' Stays an empty array unless the LAN2 address and mask parsed in the constructor.
    ''' </summary>
    Private mLocalDefaultIP() As String = {}
    Private mDefaultPortNo As String
    ''' <summary>
    ''' Together with mSelectDeviceNo, this holds the selecting-mode result. OK sets both and Cancel
    ''' clears both.
    ''' </summary>
    Private mSelectNetworkNo As String
    Private mSelectDeviceNo As String
    Private mfromLinkageSrc As Boolean


    ''' <summary>
    ''' Rebuilds mDevList completely from the data-access object, so calling it also discards
    ''' unsaved edits, as NGButton_Click does. Records of "IP" networks take the IPv4 or IPv6
    ''' address field according to MainForm.isIPVer. Records of any other network type keep only
    ''' their DeviceID.
    ''' </summary>
    Public Sub LoadData() Implements Def.IFormAccess.LoadData

        Dim DeviceCount As Integer = 0


        ' ----- 全データを消去
        mDevList.Clear()

        ' ----- i/Fから渡されたデータをいったん全て移す
        For Each devaddlist As DeviceAddressListElement In mIFDatAcc.GetDeviceAddressLists
            Dim vDevList As New DevList
            vDevList.NetworkNo = devaddlist.NetworkNo.Value
            vDevList.NetworkType = devaddlist.NetworkType.Value
            vDevList.RouterAdrs = devaddlist.BACnetRouterAddress.Value
            vDevList.RouterPort = devaddlist.BACnetRouterPortNo.Value
            mDevList.Add(vDevList)
            ' Records are fetched by the list element's stored Index value, not by the loop
            ' position.
            For Each devaddrec As DeviceAddressRecordElement In mIFDatAcc.GetDeviceAddressRecords(CInt(devaddlist.Index.Value))
                Dim vDevRec As New DevRec
                vDevRec.DeviceID = devaddrec.DeviceIdentifier.Value
                Select Case devaddlist.NetworkType.Value
                    Case "IP"
                        If MainForm.isIPVer = 4 Then
                            vDevRec.DevAdrs = devaddrec.DeviceAddress.Value
                        Else
                            vDevRec.DevAdrs = devaddrec.DeviceAddress_V6.Value
                        End If
                        vDevRec.Port = devaddrec.PortNo.Value
                        ' A record with an empty address is treated as automatic, and one with any
                        ' address as manual.
                        vDevRec.Manu = CBool(IIf(String.IsNullOrEmpty(vDevRec.DevAdrs) = True, False, True))
                    Case Else
                        ' ----- その他はないものと判断
                End Select
                vDevList.Recs.Add(vDevRec)

            Next
        Next


        ' ----- 表示更新
        Me.UpdateNetworkView()
        ' Selects the first network, which also fills the device grid. mModified is then cleared,
        ' because loading is not an edit.
        Me.SelectedView()

        Me.mModified = False
    End Sub

    ''' <summary>
    ''' Selects the network row whose hidden number matches, or the first row when no number is
    ''' given. If no row matches, select_Network stays empty and the device grid is left empty.
    ''' </summary>
    Private Sub SelectedView(Optional ByVal selectNetworkNo As String = "")

        Dim select_Network As String = String.Empty

        If 0 < Me.NetworkDataGridView.Rows.Count Then

            If selectNetworkNo <> "" Then
                For vCount As Integer = 0 To Me.NetworkDataGridView.Rows.Count - 1 Step 1
                    If CStr(Me.NetworkDataGridView.Rows(vCount).Cells(3).Value) = selectNetworkNo Then
                        Me.NetworkDataGridView.Rows.Item(vCount).Selected = True
                        select_Network = selectNetworkNo
                        Exit For
                    End If
                Next
            Else
                Me.NetworkDataGridView.Rows(0).Selected = True
                select_Network = CStr(Me.NetworkDataGridView.Rows(0).Cells(3).Value)
            End If

            ' The device grid is refreshed directly rather than through SelectionChanged, which is
            ' not raised when the chosen row was already selected.
            Me.UpdateDeviceView(select_Network)
        Else
            Me.UpdateDeviceView()
        End If

    End Sub

    ''' <summary>NetworkGridView表示更新</summary>
    ''' <remarks></remarks>
    Private Sub UpdateNetworkView()

        ' ----- NetworkNoでソート
        If mDevList.Count > 1 Then
            ' Networks are sorted by CInt of their number, so "2", "10" and "9" come out as 2, 9,
            ' 10 rather than in string order. The sorted objects are written back into the same
            ' mDevList by index.
            Dim sobj As New MultiSort(1)
            For Each dl As DevList In mDevList
                sobj.Add(dl, New Integer() {CInt(dl.NetworkNo)})
            Next
            Dim sortobj() As Object = sobj.GetSortedList(New MultiSort.SortType() {MultiSort.SortType.asc})
            For i As Integer = 0 To sortobj.Length - 1 Step 1
                mDevList(i) = DirectCast(sortobj(i), DevList)
            Next
            sobj.Clear()
        End If

        Dim wkStrs() As String = {"", "", "", ""}
        Me.NetworkDataGridView.Rows.Clear()
        For Each dl As DevList In mDevList
            wkStrs(0) = Def.ConvertNetworkNoToName(dl.NetworkNo)
            wkStrs(1) = dl.NetworkType
            wkStrs(2) = dl.RouterAdrs
            If dl.RouterAdrs <> String.Empty AndAlso _
                dl.RouterPort <> String.Empty Then
                wkStrs(2) = wkStrs(2).PadRight(16)
                wkStrs(2) += ":" + dl.RouterPort
            End If
            ' The raw number goes into hidden column 3. This is the value SelectedView, the
            ' handlers and BtnOK_Click compare against.
            wkStrs(3) = dl.NetworkNo
            Me.NetworkDataGridView.Rows.Add(CType(wkStrs, Object()))
        Next

    End Sub

    ''' <summary>DeviceGridView表示更新</summary>
    ''' <remarks></remarks>
    Private Sub UpdateDeviceView(Optional ByVal networkNo As String = "")

        ' ----- Device ID No.でソート
        If 1 <= mDevList.Count Then
            ' Every network's records are sorted, not only the shown network's, each by CInt of
            ' its DeviceID in ascending order. sobj is cleared before each network so keys from
            ' the previous network do not mix in.
            Dim sobj As New MultiSort(1)
            For Each dl As DevList In mDevList
                If 1 < dl.Recs.Count Then
                    sobj.Clear()
                    For Each record As DevRec In dl.Recs
                        sobj.Add(record, New Integer() {CInt(record.DeviceID)})
                    Next
                    Dim sortobj() As Object = sobj.GetSortedList(New MultiSort.SortType() {MultiSort.SortType.asc})
                    For i As Integer = 0 To sortobj.Length - 1 Step 1
                        dl.Recs(i) = DirectCast(sortobj(i), DevRec)
                    Next
                End If
            Next
            sobj.Clear()
        End If


        ' ----- 該当 NetworkNo.に対応するDeviceGridViewへ表示
        Dim wkStrs() As String = {"", "", "", ""}
        Me.DeviceDataGridView.Rows.Clear()
        Dim lcount As Integer = 0
        For Each dl As DevList In mDevList
            ' Only the first network with a matching number is shown. The default empty number
            ' matches no network and leaves the grid empty.
            If dl.NetworkNo = networkNo Then
                For Each dr As DevRec In dl.Recs
                    wkStrs(0) = Def.ConvertDeviceIdToName(dr.DeviceID)
                    wkStrs(1) = CStr(IIf(dr.Manu, My.Resources.MSG92000033, My.Resources.MSG92000034))
                    Select Case dl.NetworkType
                        Case "IP"
                            wkStrs(2) = dr.DevAdrs
                            ' Addresses are padded to 16 characters for IPv4 or 41 for IPv6 before
                            ' ":" and the port, so the ports line up in the fixed-width font.
                            If MainForm.isIPVer = 4 Then
                                wkStrs(2) = wkStrs(2).PadRight(16)
                            Else
                                wkStrs(2) = wkStrs(2).PadRight(41)
                            End If
                            wkStrs(2) += ":" + dr.Port
                        Case Else
                            ' はないものと判断
                    End Select
                    wkStrs(3) = dr.DeviceID
                    Me.DeviceDataGridView.Rows.Add(CType(wkStrs, Object()))
                    lcount += 1
                Next
                Exit For
            End If
        Next


    End Sub

    ''' <summary>DeviceGridView選択</summary>
    ''' <remarks></remarks>
    Private Sub SelectDeviceView(Optional ByVal selectDeviceID As String = "")

        ' Selects the row whose hidden device ID matches, or the first row when no ID is given.
        ' When nothing matches, the selection is left as it was.
        If 0 < Me.DeviceDataGridView.Rows.Count Then
            If selectDeviceID <> "" Then
                For vCount As Integer = 0 To Me.DeviceDataGridView.Rows.Count - 1 Step 1
                    If CStr(Me.DeviceDataGridView.Rows(vCount).Cells(3).Value) = selectDeviceID Then
                        Me.DeviceDataGridView.Rows.Item(vCount).Selected = True
                        Exit For
                    End If
                Next
            Else
                Me.DeviceDataGridView.Rows(0).Selected = True
            End If
        End If

    End Sub

    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property

    ''' <summary>
    ''' Clears all stored records and lists, then rewrites mDevList in its current order with new
    ''' list indexes 1, 2, 3 and so on. On the first failed add, a message is shown and False is
    ''' returned. Networks written before that point remain stored, and mModified stays True.
    ''' </summary>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData

        ' ----- 全データを消去
        Dim index As Integer = 1
        ' Records are cleared before the lists because each record set is reached through its
        ' list's Index, which is gone once the lists are cleared.
        For Each devaddlist As DeviceAddressListElement In mIFDatAcc.GetDeviceAddressLists
            mIFDatAcc.ClearDeviceAddressRecords(CInt(devaddlist.Index.Value))
        Next
        mIFDatAcc.ClearDeviceAddressLists()

        ' ----- p/Lへ書き込む
        For Each dl As DevList In mDevList
            Dim devaddlist As New DeviceAddressListElement
            devaddlist.Index.Value = index.ToString
            devaddlist.NetworkNo.Value = dl.NetworkNo
            devaddlist.NetworkType.Value = dl.NetworkType
            devaddlist.BACnetRouterAddress.Value = dl.RouterAdrs
            devaddlist.BACnetRouterPortNo.Value = dl.RouterPort
            If mIFDatAcc.AddDeviceAddressList(devaddlist) = False Then
                MessageBox.Show(String.Format("AddDeviceAddressList Operation Failed. Index={0}", index.ToString()), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            For Each dr As DevRec In dl.Recs
                Dim devaddrec As New DeviceAddressRecordElement
                devaddrec.DeviceIdentifier.Value = dr.DeviceID
                Dim vIpAddress As New IPAddress(0)
                Select Case dl.NetworkType
                    Case "IP"
                        ' Whether or not the address parses, it is stored unchanged in the IPv4 or
                        ' IPv6 field chosen by MainForm.isIPVer.
                        If Not IPAddress.TryParse(dr.DevAdrs, vIpAddress) Then
                            If MainForm.isIPVer = 4 Then
                                devaddrec.DeviceAddress.Value = dr.DevAdrs
                            Else
                                devaddrec.DeviceAddress_V6.Value = dr.DevAdrs
                            End If
                        Else
                            If MainForm.isIPVer = 4 Then
                                devaddrec.DeviceAddress.Value = dr.DevAdrs
                            Else
                                devaddrec.DeviceAddress_V6.Value = dr.DevAdrs
                            End If
                        End If

                        devaddrec.PortNo.Value = dr.Port
                    Case Else
                        ' ----- その他はないものと判断
                End Select

                ' Every record of this network is added under the same index as its list element.
                If mIFDatAcc.AddDeviceAddressRecord(index, devaddrec, -1) = False Then
                    MessageBox.Show(String.Format("AddDeviceAddressRecord Operation Failed. Index={0}", index.ToString()), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next
            index = index + 1
        Next

        ' On success, edits are marked as saved and FormModified reports True until
        ' ResetModifiedFlg.
        Me.mModified = False
        Me.mFormModified = True
        Return True
    End Function

    ''' <summary>
    ''' Always True, so BtnOK_Click in editing mode always goes on to SaveData.
    ''' </summary>
    Function IsRightInputValues() As Boolean _
            Implements Def.IFormAccess.IsRightInputValues

        Return True
    End Function
#End Region

    Private Sub NetworkDataGridView_SelectionChanged(sender As Object, e As EventArgs) Handles NetworkDataGridView.SelectionChanged

        ' SelectedRows can be empty, for example while Rows.Clear runs in UpdateNetworkView, so
        ' such calls are ignored.
        If DirectCast(sender, DataGridView).SelectedRows.Count < 1 Then
            Exit Sub
        End If
        Dim networkindex As Integer = DirectCast(sender, DataGridView).SelectedRows(0).Index
        If networkindex < 0 Then
            Exit Sub
        End If

        Dim networkNo As String = CStr(DirectCast(sender, DataGridView).Rows(networkindex).Cells(3).Value)

        ' Keeps the device grid showing the devices of whichever network row is now selected.
        Me.UpdateDeviceView(networkNo)

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles OKButton.Click

        ' In selecting mode, OK returns the selected network and device keys from the hidden
        ' columns, or empty strings when a grid has no rows.
        If mSelectingFlg Then
            If 0 < NetworkDataGridView.Rows.Count Then
                mSelectNetworkNo = CStr(NetworkDataGridView.SelectedRows(0).Cells(3).Value)
            Else
                mSelectNetworkNo = String.Empty
            End If

            If 0 < DeviceDataGridView.Rows.Count Then
                mSelectDeviceNo = CStr(DeviceDataGridView.SelectedRows(0).Cells(3).Value)
            Else
                mSelectDeviceNo = String.Empty
            End If

            ' When the dialog was opened with fromLinkageSrc, the broadcast device cannot be
            ' chosen. A warning for IPv4 or IPv6 is shown and the dialog stays open.
            If mfromLinkageSrc _
                AndAlso mSelectDeviceNo = Def.BROADCAST_DEVICEID.ToString Then
                If MainForm.isIPVer = 4 Then
                    MessageBox.Show(Def.AddMsgID("MSG32000006", InputValue.MsgType.Err), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show(Def.AddMsgID("MSG32001006", InputValue.MsgType.Err), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

                Exit Sub
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Exit Sub
        End If

        If Me.IsRightInputValues() = False Then
            Exit Sub
        End If

        ' In editing mode OK saves directly. A False result from SaveData has already been
        ' reported by its own message box.
        Me.SaveData()
    End Sub

    Private Sub NGButton_Click(sender As Object, e As EventArgs) Handles NGButton.Click
        ' Cancel in selecting mode clears both selection keys before closing, so a caller reading
        ' SelectedNetworkNo or SelectDeviceID gets empty strings.
        If mSelectingFlg Then
            mSelectNetworkNo = String.Empty
            mSelectDeviceNo = String.Empty
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' In editing mode Cancel reloads from the data-access object, discarding every unsaved
        ' edit.
        Me.LoadData()
    End Sub

    ''' <summary>
    ''' Holds the network number chosen in selecting mode. Any value set before the dialog is shown
    ''' is overwritten by OK or Cancel.
    ''' </summary>
    Public Property SelectedNetworkNo As String
        Get
            Return mSelectNetworkNo
        End Get
        Set(value As String)
            mSelectNetworkNo = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the device ID chosen in selecting mode. Like SelectedNetworkNo, it is overwritten by
    ''' OK or Cancel.
    ''' </summary>
    Public Property SelectDeviceID As String
        Set(value As String)
            mSelectDeviceNo = value
        End Set
        Get
            Return mSelectDeviceNo
        End Get
    End Property

    Public ReadOnly Property FormModified _
        As Boolean _
        Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Clears both the saved-since-reset flag and the unsaved-edit flag.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub

End Class

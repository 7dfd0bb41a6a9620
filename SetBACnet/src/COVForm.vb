''' <summary>
''' Edits a list of COV groups, each holding a COV number and notification records made of network
''' number, device ID, process identifier and a type string. The same form can also run as a modal
''' picker that returns one chosen COV number. LoadData copies groups and records from IFDataAccess
''' into mCOVList, a list of nested COVList/COVRec objects. The add, modify and delete handlers
''' change only that in-memory list, then call UpdateCOVView or UpdateView to re-sort it and rebuild
''' the two grids; SaveData rewrites the whole store from it. The row selected in the COV grid
''' decides which group's records the notification grid shows, and mModified and mFormModified
''' report unsaved edits and completed saves through IFormAccess.
''' </summary>
Public Class COVForm
    Implements IFormAccess

    ''' <summary>
    ''' selectingDialog fixes the mode for the form's lifetime: True makes a modal picker, False
    ''' makes a borderless page to embed in a host container. ifDatAcc must be usable before the
    ''' form is shown, because the Load event calls LoadData on it.
    ''' </summary>
    Public Sub New(ByVal selectingDialog As Boolean, ByVal ifDatAcc As IFDataAccess)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mSelectingFlg = selectingDialog

        ' In picker mode the form becomes a top-level fixed dialog, the title gets a suffix, the
        ' OK button is relabelled, and the record/list panels and help button are hidden, so only
        ' choosing a group remains.
        If selectingDialog Then
            With Me
                TitleLabel.Text = TitleLabel.Text + My.Resources.MSG92000013
                OKButton.Text = My.Resources.MSG92000009
                .TopLevel = True
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog

                FormSettings.SetFormClientSize(NGButton)

                RecordPanel.Visible = False
                ListPanel.Visible = False
                .HlpButton.Visible = False
            End With

            ' Selection colours are set equal to the normal colours so rows in the notification
            ' grid never look highlighted in picker mode, where only the COV grid's choice is
            ' returned.
            With NotifyDataGridView
                .DefaultCellStyle.SelectionBackColor = .DefaultCellStyle.BackColor
                .DefaultCellStyle.SelectionForeColor = .DefaultCellStyle.ForeColor
            End With

        Else
            ' In embedded mode the form is a child control filling its host, so it must not be a
            ' top-level window.
            With Me
                .TopLevel = False
                .FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
                .Dock = System.Windows.Forms.DockStyle.Fill
            End With
        End If

        With Me
            .BackColor = FormColors.FormBack
        End With

        ' All loading and saving go through this interface.
        mIFDatAcc = ifDatAcc
    End Sub

    ''' <summary>
    ''' Applies fonts, button and panel styling and grid behaviour; the Load handler runs it before
    ''' LoadData fills the grids.
    ''' </summary>
    Private Sub SetDisp()
        Me.SuspendLayout()

        FormSettings.SetTitle(Me.TitleLabel, 0)

        FormSettings.SetButtonDisp(NotifyAddButton)
        FormSettings.SetButtonDisp(NotifyModButton)
        FormSettings.SetButtonDisp(NotifyDelButton)
        FormSettings.SetButtonDisp(COVAddButton)
        FormSettings.SetButtonDisp(COVModButton)
        FormSettings.SetButtonDisp(COVDelButton)
        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)
        FormSettings.SetButtonDisp(HlpButton)

        FormSettings.SetRectBase(COVClassPanel)
        FormSettings.SetRectTitle(COVLabel)
        FormSettings.SetRectBase(NotificationAddressPanel)
        FormSettings.SetRectTitle(NotificationAddressLabel)

        '全てのデータグリッドビューの設定を行う
        With COVDataGridView
            ' The grid is read-only because edits happen only through the dialogs opened by the
            ' Add/Modify buttons.
            .ReadOnly = True
            .MultiSelect = False
            .DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)
            .AllowUserToResizeColumns = False   'ユーザーはデータグリッドビューのカラムのサイズを変えれなくする
            .AllowUserToResizeRows = False      'ユーザーはデータグリッドビューのローのサイズを変えれなくする
            .AllowUserToOrderColumns = False    'ユーザーはデータグリッドビューのカラムを移動できなくする
            For i = 0 To .Rows.Count - 1
                .Rows(i).Resizable = DataGridViewTriState.False
            Next
            For Each col As DataGridViewColumn In .Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable   'データグリッドビューの全てのソート機能を使用不可にする
                col.Resizable = DataGridViewTriState.False      'データグリッドビューのカラムサイズを変えれなくする
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'ヘッダーテキストをセンタリング（中央寄せ）する
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'データグリッドビュー内全てのテキストをセンタリング（中央寄せ）する
        End With

        With NotifyDataGridView
            .ReadOnly = True
            .MultiSelect = False
            .DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)
            .AllowUserToResizeColumns = False   'ユーザーはデータグリッドビューのカラムのサイズを変えれなくする
            .AllowUserToResizeRows = False      'ユーザーはデータグリッドビューのローのサイズを変えれなくする
            .AllowUserToOrderColumns = False    'ユーザーはデータグリッドビューのカラムを移動できなくする
            ' Columns 4 and 5 hold the raw NetworkNo and DeviceID behind the display text in
            ' columns 0 and 1. SelectNotifyView, ModifyNotify and NotifyDelButton_Click read them
            ' to find the matching COVRec.
            .Columns(4).Visible = False
            .Columns(5).Visible = False
            For i = 0 To .Rows.Count - 1
                .Rows(i).Resizable = DataGridViewTriState.False
            Next
            For Each col As DataGridViewColumn In .Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable   'データグリッドビュー内の全てのソート機能を使用不可にする
                col.Resizable = DataGridViewTriState.False      'データグリッドビューのカラムサイズを変えれなくする
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'ヘッダーテキストをセンタリング（中央寄せ）する
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter 'データグリッドビュー内全てのテキストをセンタリング（中央寄せ）する

        End With

        ' Each title label keeps its own height but is stretched to its panel's width.
        Dim rectCOVSize As New Size
        rectCOVSize.Height = COVLabel.Size.Height
        rectCOVSize.Width = COVClassPanel.Size.Width
        COVLabel.Size = rectCOVSize

        Dim rectNoticeSize As New Size
        rectNoticeSize.Height = NotificationAddressLabel.Size.Height
        rectNoticeSize.Width = NotificationAddressPanel.Size.Width
        NotificationAddressLabel.Size = rectNoticeSize

        COVDataGridView.ShowCellToolTips = False
        NotifyDataGridView.ShowCellToolTips = False

        ' False skips an immediate layout pass when layout resumes.
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Styling must come before loading, so the grids are already configured when rows are added.
    ''' </summary>
    Private Sub COVForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
        LoadData()
    End Sub


    ''' <summary>データベースファイルからデータを読み込みます</summary>
    ''' <remarks></remarks>
    Public Sub LoadData() Implements IFormAccess.LoadData

        ' Clearing first makes a reload, such as the one from NGButton_Click, replace the
        ' in-memory data instead of appending duplicates.
        mCOVList.Clear()

        ' Each stored list element becomes one COVList, and its records are fetched by the
        ' element's Index value. The Index itself is not kept, because SaveData renumbers the
        ' groups from 1.
        For Each cov As SubscribeCOVListElement In mIFDatAcc.GetSubscribeCOVLists()

            Dim covEntry As New COVList
            covEntry.COVNo = cov.COVNo.Value
            mCOVList.Add(covEntry)

            For Each rec As SubscribeCOVRecordElement In mIFDatAcc.GetSubscribeCOVRecords(cov.Index.Value)

                Dim recEntry As New COVRec
                recEntry.NetworkNo = rec.NetworkNo.Value
                recEntry.DeviceID = rec.DeviceIdentifier.Value
                recEntry.ProcessID = rec.ProcessIdentifier.Value
                recEntry.NType = rec.Type.Value
                covEntry.Recs.Add(recEntry)

            Next

        Next

        ' Sorts and redraws the COV grid, then selects its first row, which also fills the
        ' notification grid for that group.
        UpdateCOVView()

        SelectedCOVView()

        ' Loading is not a user edit, so the unsaved-changes flag is cleared last.
        mModified = False
    End Sub

    ''' <summary>
    ''' Sorts mCOVList in place by COVNo ascending through MultiSort when it has two or more
    ''' entries, then rebuilds the COV grid with one row per group in that order. For example,
    ''' groups added as "3" then "1" end up listed as "1", "3".
    ''' </summary>
    Private Sub UpdateCOVView()

        'COV一覧表示
        If 1 < mCOVList.Count Then
            Dim multiSort As New MultiSort(1)
            For Each COVEntry As COVList In mCOVList
                multiSort.Add(COVEntry, COVEntry.COVNo)
            Next
            Dim sortedList() = multiSort.GetSortedList(MultiSort.SortType.asc)
            For i = 0 To sortedList.Length - 1
                ' Writing back into the same positions keeps mCOVList in the same order as the
                ' grid rows.
                mCOVList(i) = sortedList(i)
            Next
            multiSort.Clear()
        End If

        ' One array is reused for every row; Rows.Add copies its values into the new row's cells.
        Dim arrCOV() As String = {""}
        COVDataGridView.Rows.Clear()
        For Each COVEntry As COVList In mCOVList
            arrCOV(0) = COVEntry.COVNo
            COVDataGridView.Rows.Add(arrCOV)
        Next
    End Sub

    ''' <summary>
    ''' Sorts the records of every group, not just the displayed one, by NetworkNo and then
    ''' DeviceID. It then fills the notification grid with the records of the group whose COVNo
    ''' equals covNo. With the default empty covNo, no group normally matches and the grid is left
    ''' empty.
    ''' </summary>
    Private Sub UpdateView(Optional ByVal covNo As String = "")

        'name,device id,type
        If 1 <= mCOVList.Count Then

            Dim multiSort As New MultiSort(2)

            For Each COVEntry As COVList In mCOVList
                ' Groups with zero or one record need no sort. Clear runs before each group so
                ' keys added for an earlier group are not mixed into this one.
                If 1 < COVEntry.Recs.Count Then
                    multiSort.Clear()

                    For Each RecEntry As COVRec In COVEntry.Recs
                        multiSort.Add(RecEntry, RecEntry.NetworkNo, RecEntry.DeviceID)
                    Next

                    Dim sortedList() = multiSort.GetSortedList(MultiSort.SortType.asc, MultiSort.SortType.asc)
                    For i = 0 To sortedList.Length - 1
                        COVEntry.Recs(i) = sortedList(i)
                    Next
                End If
            Next
            multiSort.Clear()
        End If

        '入っているのは、選択されたCOV-NO内のネットワークNO/DEVICE-ID／プロセス識別子／タイプ
        Dim array() As String = {"", "", "", "", "", ""}
        NotifyDataGridView.Rows.Clear()

        For Each COVEntry As COVList In mCOVList
            If COVEntry.COVNo = covNo Then
                For Each RecEntry As COVRec In COVEntry.Recs
                    ' Columns 0 to 3 hold display text, and columns 4 and 5 repeat the raw keys
                    ' for later lookups.
                    array(0) = Def.ConvertNetworkNoToName(RecEntry.NetworkNo)
                    array(1) = Def.ConvertDeviceIdToName(RecEntry.DeviceID)
                    array(2) = RecEntry.ProcessID
                    array(3) = ConvertNotifyTypeText(RecEntry.NType)
                    array(4) = RecEntry.NetworkNo
                    array(5) = RecEntry.DeviceID
                    NotifyDataGridView.Rows.Add(array)
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the stored type to resource text. Any value other than the two known strings is shown
    ''' unchanged; for example, "CONFIRMED" becomes the text of MSG92000017.
    ''' </summary>
    Private Function ConvertNotifyTypeText(ByVal ntype As String) As String
        Select Case ntype
            Case "UNCONFIRMED"
                Return My.Resources.MSG92000018

            Case "CONFIRMED"
                Return My.Resources.MSG92000017

            Case Else
                Return ntype
        End Select
    End Function

    ''' <summary>
    ''' Selects the row whose COVNo equals selectCOVNo, or the first row when no number is given,
    ''' then shows that group's records. If no row matches, covNo stays empty and the notification
    ''' grid is emptied.
    ''' </summary>
    Private Sub SelectedCOVView(Optional ByVal selectCOVNo As String = "")
        Dim covNo As String = String.Empty

        If 0 < COVDataGridView.Rows.Count Then

            If selectCOVNo <> "" Then

                For i = 0 To COVDataGridView.Rows.Count - 1
                    If CStr(COVDataGridView.Rows(i).Cells(0).Value) = selectCOVNo Then
                        COVDataGridView.Rows(i).Selected = True
                        covNo = selectCOVNo
                        Exit For
                    End If
                Next
            Else
                COVDataGridView.Rows(0).Selected = True
                covNo = CStr(COVDataGridView.Rows(0).Cells(0).Value)
            End If

            UpdateView(covNo)

        Else
            ' With no COV rows, calling without a number clears the notification grid.
            UpdateView()

        End If
    End Sub

    ''' <summary>
    ''' A row is found only when both raw keys are given and match hidden columns 4 and 5. If either
    ''' key is empty, the first row is selected instead.
    ''' </summary>
    Private Sub SelectNotifyView(Optional ByVal selectNetworkNo As String = "", Optional ByVal selectDeviceID As String = "")
        If 0 < NotifyDataGridView.Rows.Count Then

            If selectNetworkNo <> "" AndAlso selectDeviceID <> "" Then

                For i = 0 To NotifyDataGridView.Rows.Count - 1
                    If CStr(NotifyDataGridView.Rows(i).Cells(4).Value) = selectNetworkNo AndAlso CStr(NotifyDataGridView.Rows(i).Cells(5).Value) = selectDeviceID Then
                        NotifyDataGridView.Rows(i).Selected = True
                        Exit For
                    End If
                Next
            Else
                NotifyDataGridView.Rows(0).Selected = True
            End If

        End If
    End Sub

    Public ReadOnly Property Modified() As Boolean Implements IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property

    ''' <summary>データベースへデータを保存します</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveData() As Boolean Implements IFormAccess.SaveData
        ' Groups are stored with Index 1, 2, 3 and so on in mCOVList order, which is sorted by
        ' COVNo. For example, groups "2" and "7" are written as Index 1 and 2.
        Dim index As Integer = 1

        '一旦全て削除(Indexの重複がおきるので)
        For Each cov As SubscribeCOVListElement In mIFDatAcc.GetSubscribeCOVLists()
            mIFDatAcc.ClearSubscribeCOVRecords(cov.Index.Value)
        Next
        mIFDatAcc.ClearSubscribeCOVLists()

        For Each covEnt In mCOVList
            Dim cov As New SubscribeCOVListElement
            cov.Index.Value = index.ToString
            cov.COVNo.Value = covEnt.COVNo

            ' On a failed add, a warning is shown and False is returned at once. The store is then
            ' left cleared and partly rewritten, and mModified keeps its value.
            If Not mIFDatAcc.AddSubscribeCOVList(cov) Then
                MessageBox.Show(String.Format("AddSubscribeCOVList Operation Failed. Index={0}", index.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            For Each rec In covEnt.Recs
                Dim cov_rec As New SubscribeCOVRecordElement
                cov_rec.NetworkNo.Value = rec.NetworkNo
                cov_rec.DeviceIdentifier.Value = rec.DeviceID
                cov_rec.ProcessIdentifier.Value = rec.ProcessID
                cov_rec.Type.Value = rec.NType

                ' Each record is attached to its group through the same index just given to the
                ' list element.
                If Not mIFDatAcc.AddSubscribeCOVRecord(index, cov_rec) Then
                    MessageBox.Show(String.Format("AddSubscribeCOVRecord Operation Failed. Index={0}", index.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Next

            index += 1

        Next

        ' A completed save clears the unsaved-edit flag and sets mFormModified, which stays True
        ' until ResetModifiedFlg.
        mModified = False
        mFormModified = True

        Return True
    End Function

    ''' <summary>入力値の正当性をチェックします</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsRightInputValues() As Boolean Implements IFormAccess.IsRightInputValues

        ' Always True, so OK in embedded mode always goes on to SaveData.
        Return True
    End Function

    ''' <summary>
    ''' Keeps the notification grid in step with the COV selection. Events with no selected row,
    ''' such as while rows are being cleared, are ignored.
    ''' </summary>
    Private Sub COVDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles COVDataGridView.SelectionChanged
        If CType(sender, DataGridView).SelectedRows.Count < 1 Then Exit Sub
        Dim i As Integer = CType(sender, DataGridView).SelectedRows(0).Index
        If i < 0 Then Exit Sub
        Dim covNo As String = CStr(CType(sender, DataGridView).Rows(i).Cells(0).Value)
        UpdateView(covNo)
    End Sub

    ' COVリストから、COV-NOのみの配列を返します。
    Private Function GetCOVList() As String()
        Dim covNoList As New List(Of String)

        For Each covEntry As COVList In mCOVList
            covNoList.Add(covEntry.COVNo)
        Next

        Return covNoList.ToArray()
    End Function

    Private Sub COVAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COVAddButton.Click

        ' CovGroupの設定数が現状最大数の場合、メッセージを表示する
        If 5 <= COVDataGridView.Rows.Count Then
            MessageBox.Show(AddMsgID("MSG32000001", 1), My.Resources.MSG90000017, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim dlg As New COVNoForm(True)
        dlg.SelectedCOVNoList = GetCOVList()
        dlg.ShowDialog()
        ' On OK, a new group with no records is appended, the list is re-sorted, and the new group
        ' is selected, leaving its empty notification grid on screen.
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then

            Dim covEntry As New COVList
            covEntry.COVNo = dlg.COVNo
            mCOVList.Add(covEntry)

            UpdateCOVView()
            SelectedCOVView(covEntry.COVNo)
            mModified = True
        End If
        dlg.Dispose()
    End Sub

    Private Sub COVDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles COVDataGridView.CellDoubleClick
        ' Double-click editing works only in embedded mode; in picker mode it does nothing.
        If mSelectingFlg Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ModifyCOV()
    End Sub

    Private Sub COVModButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COVModButton.Click
        ModifyCOV()
    End Sub

    ''' <summary>
    ''' When no row is selected, the current row is selected first. The group is found by its COVNo
    ''' and renamed in place, so its records stay attached under the new number.
    ''' </summary>
    Private Sub ModifyCOV()
        If COVDataGridView.Rows.Count < 1 Then Exit Sub
        If COVDataGridView.SelectedRows.Count < 1 Then
            Dim index As Integer = COVDataGridView.CurrentRow.Index
            If index = -1 Then Exit Sub
            COVDataGridView.Rows(index).Selected = True
        End If

        Dim covNo As String = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)

        Dim dlg As New COVNoForm(False)

        Dim covEntry As New COVList
        For Each value As COVList In mCOVList
            If value.COVNo = covNo Then
                covEntry = value
                dlg.COVNo = covEntry.COVNo
                Exit For
            End If
        Next

        dlg.SelectedCOVNoList = GetCOVList()
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            ' covEntry refers to the object inside mCOVList, so this assignment renames the stored
            ' group; UpdateCOVView then moves it to its sorted position.
            covEntry.COVNo = dlg.COVNo

            UpdateCOVView()
            SelectedCOVView(covEntry.COVNo)
            mModified = True
        End If
        dlg.Dispose()
    End Sub

    Private Sub COVDelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COVDelButton.Click
        If COVDataGridView.Rows.Count < 1 Then Exit Sub
        ' Answering No leaves everything unchanged.
        If DialogResult.No = MessageBox.Show(AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then Exit Sub

        Dim covNo As String = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)

        For Each covEntry As COVList In mCOVList
            If covEntry.COVNo = covNo Then
                ' Exit For follows Remove at once, so the loop does not continue over the changed
                ' list. The group's records are discarded with it.
                mCOVList.Remove(covEntry)
                Exit For
            End If
        Next

        UpdateCOVView()
        ' After a delete, the first remaining group is selected.
        SelectedCOVView()
        mModified = True
    End Sub

    ''' <summary>
    ''' Builds "NetworkNo_DeviceID" keys for every record of the given group, for example "1_100"
    ''' for network "1" and device "100". It returns an empty array when no group matches.
    ''' </summary>
    Private Function GetSelectedList(ByVal covNo As String) As String()
        Dim selectedList As New List(Of String)

        For Each covEntry As COVList In mCOVList
            If covEntry.COVNo = covNo Then

                For Each recEntry As COVRec In covEntry.Recs
                    selectedList.Add(recEntry.NetworkNo & "_" & recEntry.DeviceID)
                Next

                Exit For
            End If
        Next

        Return selectedList.ToArray()
    End Function

    ''' <summary>
    ''' recList is the matching group's own Recs list, so adding to it changes mCOVList directly.
    ''' </summary>
    Private Sub NotifyAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyAddButton.Click
        If COVDataGridView.Rows.Count < 1 Then Exit Sub

        Dim covNo As String = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)

        Dim selectDialog As NotificationAddressForm
        Dim recList As New List(Of COVRec)

        For Each covEntry As COVList In mCOVList
            If covEntry.COVNo = covNo Then
                recList = covEntry.Recs

                '登録最大時はメッセージを表示する
                If 5 <= covEntry.Recs.Count Then
                    MessageBox.Show(AddMsgID("MSG32000001", 1), My.Resources.MSG90000017, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                Exit For
            End If
        Next
        ' The dialog is built for this COV number, with True for adding, and shares the same data
        ' access object.
        selectDialog = New NotificationAddressForm(NotificationAddressForm.EnumSelectedForm.SelectCOV, covNo, True, mIFDatAcc)
        selectDialog.SelectedList = GetSelectedList(covNo)
        selectDialog.ShowDialog()

        If selectDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim notifyEntry As New COVRec
            notifyEntry.DeviceID = selectDialog.DeviceID
            notifyEntry.NetworkNo = selectDialog.NetworkNo
            notifyEntry.ProcessID = selectDialog.ProcessID
            notifyEntry.NType = selectDialog.NType
            ' After the record is appended, UpdateView re-sorts the group, and the new record is
            ' found again by its raw keys to select it.
            recList.Add(notifyEntry)
            UpdateView(covNo)
            SelectNotifyView(notifyEntry.NetworkNo, notifyEntry.DeviceID)
            mModified = True
        End If

        selectDialog.Dispose()
    End Sub

    Private Sub NotifyDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NotifyDataGridView.CellDoubleClick
        If mSelectingFlg Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        ModifyNotify()
    End Sub

    Private Sub NotifyModButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyModButton.Click
        ModifyNotify()
    End Sub

    ''' <summary>
    ''' Finds the selected record by the raw keys in the hidden columns, fills the dialog with its
    ''' values, and writes the results back into that same object on OK.
    ''' </summary>
    Private Sub ModifyNotify()
        If COVDataGridView.Rows.Count < 1 _
            OrElse NotifyDataGridView.Rows.Count < 1 Then Exit Sub
        If NotifyDataGridView.SelectedRows.Count < 1 Then
            Dim index As Integer = NotifyDataGridView.CurrentRow.Index
            If index = -1 Then Exit Sub
            NotifyDataGridView.Rows(index).Selected = True
        End If

        Dim covNo As String = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)

        Dim selectDialog As New NotificationAddressForm(NotificationAddressForm.EnumSelectedForm.SelectCOV, covNo, False, mIFDatAcc)

        Dim selectedNetworkNo As String = CStr(NotifyDataGridView.SelectedRows(0).Cells(4).Value)
        Dim selectedDeviceID As String = CStr(NotifyDataGridView.SelectedRows(0).Cells(5).Value)
        Dim notifyEntry As New COVRec
        For Each covEntry As COVList In mCOVList
            If covEntry.COVNo = covNo Then
                For Each recEntry As COVRec In covEntry.Recs
                    If recEntry.NetworkNo = selectedNetworkNo AndAlso recEntry.DeviceID = selectedDeviceID Then
                        notifyEntry = recEntry
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next

        selectDialog.NetworkNo = notifyEntry.NetworkNo
        selectDialog.DeviceID = notifyEntry.DeviceID
        selectDialog.ProcessID = notifyEntry.ProcessID
        selectDialog.NType = notifyEntry.NType
        ' The key list includes the record being edited.
        selectDialog.SelectedList = GetSelectedList(covNo)
        selectDialog.ShowDialog()

        If selectDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            notifyEntry.NetworkNo = selectDialog.NetworkNo
            notifyEntry.DeviceID = selectDialog.DeviceID
            notifyEntry.ProcessID = selectDialog.ProcessID
            notifyEntry.NType = selectDialog.NType

            ' The record may have new keys, so the re-sorted grid is searched with the updated
            ' values to reselect it.
            UpdateView(covNo)
            SelectNotifyView(notifyEntry.NetworkNo, notifyEntry.DeviceID)
            mModified = True
        End If
        selectDialog.Dispose()
    End Sub

    ''' <summary>
    ''' Deletes the selected record of the selected group after confirmation. Afterwards the grid is
    ''' rebuilt and no row is selected explicitly.
    ''' </summary>
    Private Sub NotifyDelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyDelButton.Click
        If COVDataGridView.Rows.Count < 1 _
            OrElse NotifyDataGridView.Rows.Count < 1 Then Exit Sub
        If DialogResult.No = MessageBox.Show(AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then Exit Sub

        Dim covNo As String = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)
        Dim selectedNetworkNo As String = CStr(NotifyDataGridView.SelectedRows(0).Cells(4).Value)
        Dim selectedDeviceID As String = CStr(NotifyDataGridView.SelectedRows(0).Cells(5).Value)
        For Each covEntry As COVList In mCOVList
            If covEntry.COVNo = covNo Then
                For Each recEntry As COVRec In covEntry.Recs
                    If recEntry.NetworkNo = selectedNetworkNo AndAlso recEntry.DeviceID = selectedDeviceID Then
                        ' Exit For right after Remove stops the loop before it continues over the
                        ' changed list.
                        covEntry.Recs.Remove(recEntry)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next

        UpdateView(covNo)
        mModified = True
    End Sub

    ''' <summary>
    ''' In picker mode NG closes the dialog with Cancel. In embedded mode it discards unsaved edits
    ''' by reloading from the store.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        If mSelectingFlg Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        LoadData()
    End Sub

    ''' <summary>
    ''' In picker mode OK stores the selected COVNo, or an empty string if no groups exist, for
    ''' SelectedCOVNo, then closes the dialog with OK. In embedded mode it validates and saves, and
    ''' SaveData reports any failure through its own message boxes.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If mSelectingFlg Then
            If COVDataGridView.Rows.Count < 1 Then
                mSelectCOVNo = String.Empty
            Else
                mSelectCOVNo = CStr(COVDataGridView.SelectedRows(0).Cells(0).Value)
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            If IsRightInputValues() = False Then Exit Sub
            SaveData()
        End If
    End Sub

    ''' <summary>選択中COVグループ番号</summary>
    Public Property SelectedCOVNo() As String
        Get
            Return mSelectCOVNo
        End Get
        Set(ByVal value As String)
            mSelectCOVNo = value
        End Set
    End Property

    Public ReadOnly Property FormModified() As Boolean Implements IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Clears both flags, typically after the host has handled a save.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub

    ''' <summary>
    ''' True after a successful SaveData until ResetModifiedFlg; mModified, declared below, is True
    ''' after any in-memory edit and cleared by LoadData, a successful SaveData and
    ''' ResetModifiedFlg.
    ''' </summary>
    Private mFormModified As Boolean = False
    ''' <summary>
    ''' Set by OKButton_Click in picker mode, or from outside through SelectedCOVNo.
    ''' </summary>
    Private mSelectCOVNo As String
    Private mSelectingFlg As Boolean

    ' データベースの読込／保存
    '   参照）FormAccessインタフェース
    Private mModified As Boolean
    Private mIFDatAcc As IFDataAccess

    ''' <summary>
    ''' One COV group. Recs belongs to this group, so moving or removing the group takes its records
    ''' along.
    ''' </summary>
    Private Class COVList
        ''' <summary>
        ''' COVレコードへの参照で、下位のリストを取得します。
        ''' </summary>
        Public Recs As New List(Of COVRec)
        ''' <summary>COV-NO</summary>
        Public COVNo As String
    End Class

    ''' <summary>
    ''' Within a group, NetworkNo and DeviceID together identify a record for selection, editing and
    ''' deletion.
    ''' </summary>
    Private Class COVRec
        ''' <summary>ネットワーク-NO</summary>
        Public NetworkNo As String
        ''' <summary>デバイスID</summary>
        Public DeviceID As String
        ''' <summary>プロセス識別子</summary>
        Public ProcessID As String
        ''' <summary>タイプ　CONFIRMED/UNCONFIRMED</summary>
        Public NType As String
    End Class

    ' COV一覧
    Private mCOVList As New List(Of COVList)


End Class

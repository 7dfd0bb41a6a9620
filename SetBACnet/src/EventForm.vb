''' <summary>
''' Edits the notification classes and, for each class, its list of notification recipients. The
''' data is kept in memory and written back through an IFDataAccess. LoadData copies every class and
''' its records into mNotifyList. The add, modify and delete handlers change only that list, then
''' redraw the two grids through UpdateClassView, UpdateView and the selection helpers. SaveData
''' clears the stored classes and records and rewrites them from mNotifyList. The form either sits
''' embedded in a host for editing, or runs as a fixed dialog that only lets the user pick a class
''' and hands back its ID through SelectClassID.
''' </summary>
Public Class EventForm
    Implements Def.IFormAccess

#Region "MyInnerDataStruct"

    ''' <summary>
    ''' In-memory copy of one notification class: its object ID, three priorities, three
    ''' acknowledge-required flags and its recipients. All values are kept as the strings read from
    ''' or written to the data access object.
    ''' </summary>
    Private Class NotifyList
        Public ObjectID As String
        Public POffNormal As String
        Public PNormal As String
        Public PFault As String
        Public AROffNormal As String
        Public ARNormal As String
        Public ARFault As String
        Public Recs As List(Of NotifyRec)

        Public Sub New()
            Me.Recs = New List(Of NotifyRec)

            ' The acknowledge-required flags start as "0" because the add dialog never sets them,
            ' so a class created in this form saves with all three flags at "0".
            Me.AROffNormal = CStr(0)
            Me.ARNormal = CStr(0)
            Me.ARFault = CStr(0)
        End Sub
    End Class

    ''' <summary>
    ''' One notification recipient of a class; NetworkNo and DeviceID together identify it in the
    ''' grid's hidden columns and in GetSelectedList.
    ''' </summary>
    Private Class NotifyRec
        Public NetworkNo As String
        Public DeviceID As String
        Public ProcessID As String
        Public NType As String
    End Class

#End Region

    ''' <summary>
    ''' Set True only by SaveData and cleared only by ResetModifiedFlg, so it reports that a save
    ''' happened, unlike mModified, which reports unsaved edits.
    ''' </summary>
    Private mFormModified As Boolean = False      '変更されたかのフラグ
    Private mSelectClassID As String
    ''' <summary>
    ''' True when the form runs as a selection dialog; it changes the layout in New, blocks
    ''' double-click editing, and makes OK/NG close the dialog instead of saving or reloading.
    ''' </summary>
    Private mSelectingFlg As Boolean
    ''' <summary>
    ''' Raised by every add, modify or delete handler and lowered by LoadData and SaveData; exposed
    ''' through the Modified property.
    ''' </summary>
    Private mModified As Boolean
    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Working copy that all edits change; nothing reaches the data access object until SaveData
    ''' runs.
    ''' </summary>
    Private mNotifyList As List(Of NotifyList) = New List(Of NotifyList)

#Region "Form Initialize"

    ''' <summary>
    ''' selectingDialog picks between a standalone fixed dialog and a borderless child form filling
    ''' its host; ifDatAcc is kept for every later load and save.
    ''' </summary>
    Public Sub New(ByVal selectingDialog As Boolean, ByVal ifDatAcc As IFDataAccess)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.mSelectingFlg = selectingDialog
        If selectingDialog Then
            Me.TitleLabel.Text = Me.TitleLabel.Text & My.Resources.MSG92000014
            Me.OKButton.Text = My.Resources.MSG92000009
            With Me
                .TopLevel = True
                .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
                FormSettings.SetFormClientSize(Me.NGButton)
            End With
            ' In selection mode only the class grid and OK/NG stay usable, so the editing panels
            ' and help are hidden.
            Me.ListPanel.Visible = False
            Me.RecordPanel.Visible = False
            Me.HlpButton.Visible = False
            With Me.NotifyDataGridView
                ' Making the selection colors equal the normal colors hides the highlight in the
                ' recipient grid, which is display-only in this mode.
                .DefaultCellStyle.SelectionBackColor = .DefaultCellStyle.BackColor
                .DefaultCellStyle.SelectionForeColor = .DefaultCellStyle.ForeColor
            End With
        Else
            With Me
                .TopLevel = False
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .Dock = DockStyle.Fill
            End With
        End If

        With Me
            .BackColor = FormColors.FormBack
        End With
        mIFDatAcc = ifDatAcc
    End Sub

    Private Sub SetDisp()
        Me.SuspendLayout()

        ' Styles the title, buttons and panels through FormSettings; called once from the Load
        ' handler before LoadData fills the grids.
        FormSettings.SetTitle(Me.TitleLabel, 0)
        FormSettings.SetButtonDisp(Me.NotifyAddButton)
        FormSettings.SetButtonDisp(Me.NotifyModButton)
        FormSettings.SetButtonDisp(Me.NotifyDelButton)
        FormSettings.SetButtonDisp(Me.ClassAddButton)
        FormSettings.SetButtonDisp(Me.ClassModButton)
        FormSettings.SetButtonDisp(Me.ClassDelButton)
        FormSettings.SetButtonDisp(Me.OKButton)
        FormSettings.SetButtonDisp(Me.NGButton)
        FormSettings.SetButtonDisp(Me.HlpButton)

        '通知class
        FormSettings.SetRectBase(Me.NotificationClassPanel)
        FormSettings.SetRectTitle(Me.NoticicationLabel)
        '通知アドレス
        FormSettings.SetRectBase(Me.NotificationAddressPanel)
        FormSettings.SetRectTitle(Me.NotificationAddressLabel)

        With Me.EventDataGridView
            .ReadOnly = True
            .MultiSelect = False
            ' Both grids are read-only, single-select and unsortable, so row order always matches
            ' the order set by the sort steps in UpdateClassView and UpdateView.
            .DefaultCellStyle.Font = New Font("MS Gothic", 9)     'メイリオだと見にくいので
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            Dim iRow As Integer
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Resizable = DataGridViewTriState.False
            Next
            Dim column As DataGridViewColumn
            For Each column In .Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                column.Resizable = DataGridViewTriState.False
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With Me.NotifyDataGridView
            .ReadOnly = True
            .MultiSelect = False
            .DefaultCellStyle.Font = New Font("MS Gothic", 9)     'メイリオだと見にくいので
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            Dim iRow As Integer
            For iRow = 0 To .Rows.Count - 1
                .Rows(iRow).Resizable = DataGridViewTriState.False
            Next
            Dim column As DataGridViewColumn
            For Each column In .Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
                column.Resizable = DataGridViewTriState.False
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Columns 4 and 5 hold the raw NetworkNo and DeviceID behind the display names in
            ' columns 0 and 1; SelectNotifyView, ModifyNotify and NotifyDelButton_Click read these
            ' hidden values to find the matching NotifyRec.
            .Columns(4).Visible = False
            .Columns(5).Visible = False
        End With

        'ツールチップス
        Me.EventDataGridView.ShowCellToolTips = False
        Me.NotifyDataGridView.ShowCellToolTips = False
        Me.ResumeLayout(False)
    End Sub

#End Region

    'フォームロード
    Private Sub EventForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        '画面項目の設定
        Me.SetDisp()

        'データの読み込み
        Me.LoadData()
    End Sub

    'データの読み込み
    Public Sub LoadData() Implements Def.IFormAccess.LoadData
        Dim iOut As Integer = 0
        Dim iRecord As Integer = 0

        '保持データのクリア
        Me.mNotifyList.Clear()
        '全ての通知クラスの取得
        Dim NotificationClasses() As NotificationClassListElement
        ' The working list is cleared first so that repeated calls (from Load and from NGButton)
        ' do not duplicate classes.
        NotificationClasses = Me.mIFDatAcc.GetNotificationClassLists

        For Each NotificationClass As NotificationClassListElement In NotificationClasses
            Dim NotifyCls As New NotifyList
            '値の設定
            NotifyCls.ObjectID = NotificationClass.ObjectIdentifier.Value
            NotifyCls.POffNormal = NotificationClass.PriorityOffNormal.Value
            NotifyCls.PNormal = NotificationClass.PriorityNormal.Value
            NotifyCls.PFault = NotificationClass.PriorityFault.Value
            NotifyCls.AROffNormal = NotificationClass.AckRequiredOffNormal.Value
            NotifyCls.ARNormal = NotificationClass.AckRequiredNormal.Value
            NotifyCls.ARFault = NotificationClass.AckRequiredFault.Value
            '配列へ追加
            Me.mNotifyList.Add(NotifyCls)

            '接続通知の取得
            Dim Records As NotificationClassRecordElement()
            ' Each class's recipients are fetched by that class's stored Index, which SaveData
            ' numbers from 1 in list order.
            Records = Me.mIFDatAcc.GetNotificationClassRecords(CInt(NotificationClass.Index.Value))

            For Each record As NotificationClassRecordElement In Records
                Dim newNotifyRec As New NotifyRec
                '設定値の読み込み
                newNotifyRec.NetworkNo = record.NetworkNo.Value
                newNotifyRec.DeviceID = record.DeviceIdentifier.Value
                newNotifyRec.ProcessID = record.ProcessIdentifier.Value
                newNotifyRec.NType = record.Type.Value

                NotifyCls.Recs.Add(newNotifyRec)
            Next 'record
        Next

        '見栄えのために・・・
        Call Me.UpdateClassView()

        '最初のを選択
        Call Me.SelectedClassView()

        '最後にmodifiedフラグを降ろす
        Me.mModified = False
    End Sub

    ''' <summary>
    ''' Reorders mNotifyList by ObjectID converted with CInt, so every ObjectID must be numeric;
    ''' then it rebuilds the class grid with one row per class.
    ''' </summary>
    Private Sub UpdateClassView() '内部変数のデータをFormArrayへ更新する
        '並び替え
        If 1 < Me.mNotifyList.Count Then
            ' MultiSort is built for one key; each class is added with its numeric ID, and the
            ' returned array is written back into mNotifyList slot by slot, so the list itself
            ' ends up in the new order.
            Dim clsSort As New MultiSort(1)
            For Each notifyList As NotifyList In Me.mNotifyList
                clsSort.Add(notifyList, CInt(notifyList.ObjectID))
            Next
            Dim objsSort As Object() = clsSort.GetSortedList(MultiSort.SortType.asc) : Dim i As Integer
            For i = 0 To objsSort.Length - 1
                Me.mNotifyList(i) = CType(objsSort(i), NotifyList)
            Next
            clsSort.Clear()
        End If

        Dim sLine(1) As String
        sLine(0) = "" : sLine(1) = ""
        Me.EventDataGridView.Rows.Clear()
        Dim notifyCLs As NotifyList
        For Each notifyCLs In Me.mNotifyList
            sLine(0) = notifyCLs.ObjectID
            ' The second column shows the priorities in the order OffNormal, Fault, Normal, not in
            ' field order; for example POffNormal "3", PFault "5" and PNormal "7" display as
            ' "3,5,7".
            sLine(1) = notifyCLs.POffNormal & "," & notifyCLs.PFault & "," & notifyCLs.PNormal
            Me.EventDataGridView.Rows.Add(sLine)
        Next
    End Sub

    ''' <summary>
    ''' Sorts the recipients of every class, not only the selected one, then fills the recipient
    ''' grid with the records of the class whose ObjectID equals classID; called with no argument,
    ''' it passes an empty ID.
    ''' </summary>
    Private Sub UpdateView(Optional ByVal classID As String = "") '内部変数のデータをFormArrayへ更新する
        '並び替え
        If 1 <= Me.mNotifyList.Count Then
            Dim clsSort As New MultiSort(2)
            For Each notifyList As NotifyList In Me.mNotifyList
                If 1 < notifyList.Recs.Count Then
                    ' The two-key sorter is reused for each class, so it is cleared before that
                    ' class's records are added.
                    clsSort.Clear()
                    For Each recList As NotifyRec In notifyList.Recs
                        ' Records are keyed by NetworkNo and then DeviceID, both converted with
                        ' CInt; for example (2,10), (1,50), (1,20) become (1,20), (1,50), (2,10).
                        clsSort.Add(recList, CInt(recList.NetworkNo), CInt(recList.DeviceID))
                    Next
                    Dim objsSort As Object() = clsSort.GetSortedList(MultiSort.SortType.asc, MultiSort.SortType.asc) : Dim i As Integer
                    For i = 0 To objsSort.Length - 1
                        notifyList.Recs(i) = CType(objsSort(i), NotifyRec)
                    Next
                End If
            Next
            clsSort.Clear()
        End If

        '選択されているクラスの通知先を表示
        Dim sLine(5) As String
        sLine(0) = "" : sLine(1) = "" : sLine(2) = "" : sLine(3) = "" : sLine(4) = "" : sLine(5) = ""
        Me.NotifyDataGridView.Rows.Clear()
        Dim notifyCls As NotifyList
        For Each notifyCls In Me.mNotifyList
            If notifyCls.ObjectID = classID Then
                Dim notifyRec As NotifyRec
                For Each notifyRec In notifyCls.Recs
                    ' Columns 0 and 1 show names converted by Def, while columns 4 and 5 keep the
                    ' raw values that the hidden columns need for lookups.
                    sLine(0) = Def.ConvertNetworkNoToName(notifyRec.NetworkNo)
                    sLine(1) = Def.ConvertDeviceIdToName(notifyRec.DeviceID)
                    sLine(2) = notifyRec.ProcessID
                    sLine(3) = Me.ConvertNotifyTypeText(notifyRec.NType)
                    sLine(4) = notifyRec.NetworkNo
                    sLine(5) = notifyRec.DeviceID
                    Me.NotifyDataGridView.Rows.Add(sLine)
                Next
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps the stored type strings "UNCONFIRMED" and "CONFIRMED" to resource text; any other value
    ''' is shown unchanged.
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
    ''' Selects the class row matching selectClassID, or the first row when none is given, then
    ''' shows that class's recipients. If an ID is given but no row matches, selectNotifyID stays
    ''' empty and UpdateView receives an empty ID.
    ''' </summary>
    Private Sub SelectedClassView(Optional ByVal selectClassID As String = "")
        Dim selectNotifyID As String = String.Empty
        If 0 < Me.EventDataGridView.Rows.Count Then
            If "" <> selectClassID Then
                For i As Integer = 0 To Me.EventDataGridView.Rows.Count - 1
                    If CStr(Me.EventDataGridView.Rows(i).Cells(0).Value) = selectClassID Then
                        Me.EventDataGridView.Rows(i).Selected = True
                        selectNotifyID = selectClassID
                        Exit For
                    End If
                Next
            Else
                Me.EventDataGridView.Rows(0).Selected = True
                selectNotifyID = CStr(Me.EventDataGridView.Rows(0).Cells(0).Value)
            End If
            Me.UpdateView(selectNotifyID)
        Else
            ' With no classes the recipient grid is still cleared by UpdateView, so records of a
            ' deleted class do not linger.
            Me.UpdateView()
        End If
    End Sub

    ''' <summary>
    ''' Selects the recipient row whose hidden columns match both values, or row 0 when either value
    ''' is empty. Used after add and modify so the edited record stays selected after the re-sort.
    ''' </summary>
    Private Sub SelectNotifyView(Optional ByVal selectNetworkNo As String = "", Optional ByVal selectDeviceID As String = "")
        If 0 < Me.NotifyDataGridView.Rows.Count Then
            If "" <> selectNetworkNo AndAlso "" <> selectDeviceID Then
                For i As Integer = 0 To Me.NotifyDataGridView.Rows.Count - 1
                    If CStr(Me.NotifyDataGridView.Rows(i).Cells(4).Value) = selectNetworkNo AndAlso CStr(Me.NotifyDataGridView.Rows(i).Cells(5).Value) = selectDeviceID Then
                        Me.NotifyDataGridView.Rows(i).Selected = True
                        Exit For
                    End If
                Next
            Else
                Me.NotifyDataGridView.Rows(0).Selected = True
            End If
        End If
    End Sub


#Region " interface実装 "
    'データが更新されたか
    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return Me.mModified
        End Get
    End Property

    'データの保存
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData
        '保留データの削除
        Dim iNo As Integer = 1
        ' Saving replaces everything: the records of every stored class are cleared by their old
        ' Index first, then the class list itself. The order matters because the old indexes are
        ' read from the list that ClearNotificationClassLists removes.
        Dim NotificationClasses() As NotificationClassListElement

        NotificationClasses = Me.mIFDatAcc.GetNotificationClassLists()
        For Each NotificationClass As NotificationClassListElement In NotificationClasses
            Me.mIFDatAcc.ClearNotificationClassRecords(CInt(NotificationClass.Index.Value))
        Next
        Me.mIFDatAcc.ClearNotificationClassLists()

        For Each notifyCls As NotifyList In Me.mNotifyList

            '通知クラスの追加
            Dim nClass As New NotificationClassListElement()
            ' Indexes are renumbered from 1 in the current order of mNotifyList; for example three
            ' classes get "1", "2" and "3", and each class's records are added under that same
            ' number.
            nClass.Index.Value = iNo.ToString
            nClass.ObjectIdentifier.Value = notifyCls.ObjectID
            nClass.PriorityOffNormal.Value = notifyCls.POffNormal
            nClass.PriorityNormal.Value = notifyCls.PNormal
            nClass.PriorityFault.Value = notifyCls.PFault
            nClass.AckRequiredOffNormal.Value = notifyCls.AROffNormal
            nClass.AckRequiredNormal.Value = notifyCls.ARNormal
            nClass.AckRequiredFault.Value = notifyCls.ARFault
            '通知クラスの追加
            If Not Me.mIFDatAcc.AddNotificationClassList(nClass) Then
                MessageBox.Show(String.Format("AddNotificationClassList Operation Failed. Index={0}", iNo.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' A failure stops the save at that class, and the method returns False with
                ' mModified still True. Classes already written stay written, while the rest of
                ' the list is not saved.
                Return False
            End If

            For Each notifyRec As NotifyRec In notifyCls.Recs
                '通知アドレスの追加
                Dim nRec As New NotificationClassRecordElement
                nRec.NetworkNo.Value = notifyRec.NetworkNo
                nRec.DeviceIdentifier.Value = notifyRec.DeviceID
                nRec.ProcessIdentifier.Value = notifyRec.ProcessID
                nRec.Type.Value = notifyRec.NType
                '通知アドレスの追加
                If Not Me.mIFDatAcc.AddNotificationClassRecord(iNo, nRec) Then
                    MessageBox.Show(String.Format("AddNotificationClassRecord Operation Failed. Index={0}", iNo.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next


            iNo += 1
        Next

        '保存したからmodifiedフラグを降ろす
        mModified = False
        ' Marks that data was written so the host can see it through FormModified until
        ' ResetModifiedFlg.
        mFormModified = True
        Return True
    End Function

    '入力値のチェック
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        ' Always accepts, so OKButton_Click in editing mode always goes on to SaveData.
        Return True
    End Function

#End Region

    Private Sub EventDataGridView_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EventDataGridView.SelectionChanged
        ' Keeps the recipient grid in step with whichever class row the user selects; it only
        ' looks at the first selected row, since the grid is single-select.
        Dim grid As DataGridView = CType(sender, DataGridView)

        '複数行選択には対応しない
        If grid.SelectedRows.Count < 1 Then
            Exit Sub
        End If
        Dim selectedIndex As Integer = grid.SelectedRows.Item(0).Index
        If selectedIndex < 0 Then
            Exit Sub
        End If

        Dim notifyClassID As String = CStr(grid.Rows(selectedIndex).Cells(0).Value)

        Me.UpdateView(notifyClassID)
    End Sub

    ''' <summary>
    ''' Collects the ObjectID of every class; it is given to the class dialog as SelectedClassIDList
    ''' for both add and modify.
    ''' </summary>
    Private Function GetClassIDList() As String()
        Dim objectIDList As List(Of String) = New List(Of String)
        For Each notifyCls As NotifyList In Me.mNotifyList
            objectIDList.Add(notifyCls.ObjectID)
        Next
        Return objectIDList.ToArray
    End Function

    Private Sub ClassAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassAddButton.Click
        ' No more than five classes are allowed: with 5 rows already in the grid, the add is
        ' refused with a message.
        If 5 <= Me.EventDataGridView.Rows.Count Then
            MessageBox.Show(Def.AddMsgID("MSG32000001", 1), My.Resources.MSG90000034, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim notClasDlg As New NotificationClassForm(True)
        ' In ModifyClass the list includes the edited class's own ID, while here it holds only the
        ' existing classes.
        notClasDlg.SelectedClassIDList = Me.GetClassIDList

        notClasDlg.ShowDialog()
        If notClasDlg.DialogResult = DialogResult.OK Then
            ' Only the ID and three priorities come from the dialog; the acknowledge-required
            ' flags keep the "0" defaults set in NotifyList.New.
            Dim newClass As New NotifyList
            newClass.ObjectID = notClasDlg.ClassID
            newClass.POffNormal = notClasDlg.POffNormal
            newClass.PNormal = notClasDlg.PNormal
            newClass.PFault = notClasDlg.PFault
            '配列へ追加
            Me.mNotifyList.Add(newClass)
            '通知クラスは追加しても通知アドレスがないと保存されない。　ので、すぐにviewを更新して通知アドレスの登録を可能にする
            Me.UpdateClassView()
            ' The class grid is re-sorted first, so the new class is then found by its ID rather
            ' than by a row position.
            Me.SelectedClassView(newClass.ObjectID)
            mModified = True
        End If
        notClasDlg.Dispose()
    End Sub

    Private Sub EventDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles EventDataGridView.CellDoubleClick
        ' In selection mode a double-click does not open the editor; RowIndex below 0 means the
        ' header was clicked.
        If Me.mSelectingFlg Then
            Exit Sub
        End If
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Me.ModifyClass()
    End Sub

    Private Sub ClassModButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassModButton.Click
        Me.ModifyClass()
    End Sub

    ''' <summary>
    ''' Edits the selected class in place through NotificationClassForm. When no row is selected it
    ''' falls back to the current row, so a class is still found after focus moves without a row
    ''' being selected.
    ''' </summary>
    Private Sub ModifyClass()
        If 1 > Me.EventDataGridView.Rows.Count Then
            Exit Sub
        End If

        If Me.EventDataGridView.SelectedRows.Count < 1 Then
            Dim selectedIndex As Integer = Me.EventDataGridView.CurrentRow.Index
            If selectedIndex = -1 Then
                Exit Sub
            End If
            Me.EventDataGridView.Rows(selectedIndex).Selected = True
        End If

        Dim selectNotifyClassID As String = CStr(Me.EventDataGridView.SelectedRows(0).Cells(0).Value)

        Dim notClasDlg As New NotificationClassForm(False)
        Dim selectNotifyClass As New NotifyList
        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = selectNotifyClassID Then
                ' selectNotifyClass now refers to the object inside mNotifyList, so the
                ' assignments after OK change the stored class directly.
                selectNotifyClass = notifyClass
                notClasDlg.ClassID = selectNotifyClass.ObjectID
                notClasDlg.POffNormal = selectNotifyClass.POffNormal
                notClasDlg.PNormal = selectNotifyClass.PNormal
                notClasDlg.PFault = selectNotifyClass.PFault
                Exit For
            End If
        Next
        notClasDlg.SelectedClassIDList = Me.GetClassIDList

        notClasDlg.ShowDialog()
        If notClasDlg.DialogResult = DialogResult.OK Then
            selectNotifyClass.ObjectID = notClasDlg.ClassID
            selectNotifyClass.POffNormal = notClasDlg.POffNormal
            selectNotifyClass.PNormal = notClasDlg.PNormal
            selectNotifyClass.PFault = notClasDlg.PFault
            ' The ObjectID may have changed, so the list is re-sorted and the class is selected
            ' again by its new ID.
            Me.UpdateClassView()
            Me.SelectedClassView(selectNotifyClass.ObjectID)
            Me.mModified = True
        End If
        notClasDlg.Dispose()
    End Sub

    Private Sub ClassDelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassDelButton.Click
        If 1 > Me.EventDataGridView.Rows.Count Then
            Exit Sub
        End If

        If DialogResult.No = MessageBox.Show(Def.AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            Exit Sub
        End If

        ' The first class with the matching ID is removed; Exit For right after Remove stops the
        ' loop before it enumerates the changed list again.
        Dim selectNotifyClass As String = CStr(Me.EventDataGridView.SelectedRows(0).Cells(0).Value)
        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = selectNotifyClass Then
                Me.mNotifyList.Remove(notifyClass)
                Exit For
            End If
        Next
        Me.UpdateClassView()
        ' With no argument, selection falls back to the first remaining class, or the recipient
        ' grid is cleared if none remain.
        Me.SelectedClassView()
        mModified = True
    End Sub

    ''' <summary>
    ''' Returns one "NetworkNo_DeviceID" key per recipient of class clsid, for example "1_100" for
    ''' NetworkNo 1 and DeviceID 100; an unknown clsid gives an empty array.
    ''' </summary>
    Private Function GetSelectedList(ByVal clsid As String) As String()
        Dim selectedNotifyList As List(Of String) = New List(Of String)
        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = clsid Then
                For Each notifyRec As NotifyRec In notifyClass.Recs
                    selectedNotifyList.Add(notifyRec.NetworkNo & "_" & notifyRec.DeviceID)
                Next
                Exit For
            End If
        Next
        Return selectedNotifyList.ToArray
    End Function

    Private Sub NotifyAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyAddButton.Click
        If 1 > Me.EventDataGridView.Rows.Count Then
            Exit Sub
        End If

        Dim selectNotifyID As String = CStr(Me.EventDataGridView.SelectedRows(0).Cells(0).Value)

        Dim notAddrDlg As NotificationAddressForm
        Dim notClasRecs As New List(Of NotifyRec)
        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = selectNotifyID Then
                ' notClasRecs refers to the class's own Recs list, so adding to it after the
                ' dialog updates mNotifyList directly.
                notClasRecs = notifyClass.Recs
                ' At most five recipients per class: with 4 existing the add goes ahead and makes
                ' 5, and with 5 it is refused.
                If 5 > notifyClass.Recs.Count Then
                    Exit For
                Else
                    MessageBox.Show(Def.AddMsgID("MSG32000001", 1), My.Resources.MSG90000035, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
        Next

        ' The dialog receives the class ID, add mode (True) and the shared data access object;
        ' SelectedList holds the recipients the class already has.
        notAddrDlg = New NotificationAddressForm(NotificationAddressForm.EnumSelectedForm.SelectEvent, selectNotifyID.ToString, True, mIFDatAcc)
        notAddrDlg.SelectedList = Me.GetSelectedList(selectNotifyID)

        notAddrDlg.ShowDialog()
        If notAddrDlg.DialogResult = DialogResult.OK Then
            Dim newRec As New NotifyRec
            newRec.DeviceID = notAddrDlg.DeviceID
            newRec.NetworkNo = notAddrDlg.NetworkNo
            newRec.ProcessID = notAddrDlg.ProcessID
            newRec.NType = notAddrDlg.NType
            notClasRecs.Add(newRec)
            ' The re-sort in UpdateView can move the new record, so it is selected again by its
            ' NetworkNo and DeviceID, not by row.
            Me.UpdateView(selectNotifyID)
            Me.SelectNotifyView(newRec.NetworkNo, newRec.DeviceID)
            mModified = True
        End If
        notAddrDlg.Dispose()
    End Sub

    Private Sub NotifyDataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles NotifyDataGridView.CellDoubleClick
        If Me.mSelectingFlg Then
            Exit Sub
        End If
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Me.ModifyNotify()
    End Sub

    Private Sub NotifyModButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyModButton.Click
        Me.ModifyNotify()
    End Sub

    ''' <summary>
    ''' Finds the NotifyRec behind the selected recipient row through its hidden NetworkNo/DeviceID
    ''' columns, passes its values to NotificationAddressForm in edit mode (False), and writes any
    ''' accepted changes back into that same object.
    ''' </summary>
    Private Sub ModifyNotify()
        If 1 > Me.EventDataGridView.Rows.Count Then
            Exit Sub
        End If

        If 1 > Me.NotifyDataGridView.Rows.Count Then
            Exit Sub
        End If

        ' When no recipient row is selected the current row is used instead, the same as in
        ' ModifyClass.
        If Me.NotifyDataGridView.SelectedRows.Count < 1 Then
            Dim selectedIndex As Integer = Me.NotifyDataGridView.CurrentRow.Index
            If selectedIndex = -1 Then
                Exit Sub
            End If
            Me.NotifyDataGridView.Rows(selectedIndex).Selected = True
        End If

        Dim selectNotifyID As String = CStr(Me.EventDataGridView.SelectedRows(0).Cells(0).Value)

        Dim notAddrDlg As New NotificationAddressForm(NotificationAddressForm.EnumSelectedForm.SelectEvent, selectNotifyID, False, mIFDatAcc)
        Dim nNetwork As String
        Dim nDeviceID As String
        nNetwork = CStr(Me.NotifyDataGridView.SelectedRows(0).Cells(4).Value)
        nDeviceID = CStr(Me.NotifyDataGridView.SelectedRows(0).Cells(5).Value)
        Dim selectNotifyRec As New NotifyRec
        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = selectNotifyID Then
                For Each notifyAddr As NotifyRec In notifyClass.Recs
                    If notifyAddr.NetworkNo = nNetwork AndAlso notifyAddr.DeviceID = nDeviceID Then
                        selectNotifyRec = notifyAddr
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        notAddrDlg.NetworkNo = selectNotifyRec.NetworkNo
        notAddrDlg.DeviceID = selectNotifyRec.DeviceID
        notAddrDlg.ProcessID = selectNotifyRec.ProcessID
        notAddrDlg.NType = selectNotifyRec.NType
        notAddrDlg.SelectedList = Me.GetSelectedList(selectNotifyID)

        notAddrDlg.ShowDialog()
        If notAddrDlg.DialogResult = DialogResult.OK Then
            selectNotifyRec.NetworkNo = notAddrDlg.NetworkNo
            selectNotifyRec.DeviceID = notAddrDlg.DeviceID
            selectNotifyRec.ProcessID = notAddrDlg.ProcessID
            selectNotifyRec.NType = notAddrDlg.NType
            ' NetworkNo or DeviceID may have changed, so after redrawing, the row is found again
            ' by the new values.
            Me.UpdateView(selectNotifyID)
            Me.SelectNotifyView(selectNotifyRec.NetworkNo, selectNotifyRec.DeviceID)
            mModified = True
        End If
        notAddrDlg.Dispose()
    End Sub

    Private Sub NotifyDelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyDelButton.Click
        If 1 > Me.EventDataGridView.Rows.Count Then
            Exit Sub
        End If

        If 1 > Me.NotifyDataGridView.Rows.Count Then
            Exit Sub
        End If

        If DialogResult.No = MessageBox.Show(Def.AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            Exit Sub
        End If

        Dim selectNotifyID As String = CStr(Me.EventDataGridView.SelectedRows(0).Cells(0).Value)
        Dim nNetwork As String
        Dim nDeviceID As String
        ' The record to delete is identified by the hidden raw columns rather than the displayed
        ' names, because the names are converted for display by Def.
        nNetwork = CStr(Me.NotifyDataGridView.SelectedRows(0).Cells(4).Value)
        nDeviceID = CStr(Me.NotifyDataGridView.SelectedRows(0).Cells(5).Value)

        For Each notifyClass As NotifyList In Me.mNotifyList
            If notifyClass.ObjectID = selectNotifyID Then
                For Each notifyAddr As NotifyRec In notifyClass.Recs
                    If notifyAddr.NetworkNo = nNetwork AndAlso notifyAddr.DeviceID = nDeviceID Then
                        ' Only the first matching record is removed, and Exit For leaves the loop
                        ' at once so the changed list is not enumerated further.
                        notifyClass.Recs.Remove(notifyAddr)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        Me.UpdateView(selectNotifyID)
        mModified = True
    End Sub

    ''' <summary>
    ''' In editing mode NG throws away unsaved edits by reloading everything from the data access
    ''' object, which also clears mModified.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        If Me.mSelectingFlg Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            'データの読み込み
            Me.LoadData()
        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If Me.mSelectingFlg Then
            '選択したクラスIDを保持
            If Me.EventDataGridView.Rows.Count < 1 Then
                Me.mSelectClassID = String.Empty
            Else
                ' The ID comes from the first selected class row and is later read back through
                ' SelectClassID; with an empty grid an empty ID is stored.
                Me.mSelectClassID = CStr(Me.EventDataGridView.SelectedRows.Item(0).Cells(0).Value)
            End If

            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            '入力チェック
            If Not Me.IsRightInputValues() Then
                Exit Sub
            End If

            'データの保存
            Me.SaveData()
        End If
    End Sub

#Region "Public Property"
    ''' <summary>
    ''' The value is filled by OKButton_Click in selection mode; it is not used to preselect a row.
    ''' </summary>
    Public Property SelectClassID() As String
        Get
            Return mSelectClassID
        End Get
        Set(ByVal value As String)
            mSelectClassID = value
        End Set
    End Property

    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Clears both flags, so the host treats the current data as neither edited nor newly saved.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub
#End Region

End Class

''' <summary>
''' Embeds as a child panel in a host container and edits two small lists of device records:
''' restart-notification recipients and time servers, each entry a network number and device
''' identifier pair. LoadData copies the records from the IFDataAccess object into mRList and
''' mTList, and UpdateRView and UpdateTView sort each list in place and rebuild its grid. The add,
''' modify and delete handlers change the lists through a DeviceSelectForm dialog and then redraw.
''' SaveData clears the stored records and writes both lists back. The lists, not the grids, hold
''' the working data; each grid row carries the raw pair in hidden columns 2 and 3 so a row can be
''' matched back to its list entry, while mModified and mFormModified track edits and saves for the
''' host through IFormAccess.
''' </summary>
Public Class OtherForm
    Implements Def.IFormAccess

    '=========================================================================
    ' クラス変数宣言
    '=========================================================================
    Private mFormModified As Boolean = False
    ''' <summary>
    ''' Set by every add, modify and delete handler and cleared by LoadData, a successful SaveData
    ''' and ResetModifiedFlg; the host reads it through Modified.
    ''' </summary>
    Private mModified As Boolean = False
    '=========================================================================
    ' 定数宣言
    '=========================================================================
    Private Const RLIST_MAXREC As Integer = 2
    ''' <summary>
    ''' Time server row limit checked by TimeServerAddButton_Click against the grid's row count;
    ''' RLIST_MAXREC above is the recipient limit and is also passed to the MultiSort in
    ''' UpdateRView.
    ''' </summary>
    Private Const LLIST_MAXREC As Integer = 1
    '=========================================================================
    ' 変数宣言
    '=========================================================================
    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Working copy of the restart-notification recipients; edits change this list first, the grid
    ''' is rebuilt from it, and SaveData writes it back to the data access object.
    ''' </summary>
    Private mRList As New List(Of DevRec)
    ''' <summary>
    ''' Working copy of the time server records, handled the same way as mRList.
    ''' </summary>
    Private mTList As New List(Of DevRec)

    '=========================================================================
    ' ユーザー定義型の定義
    '=========================================================================
    Private Class DevRec
        ''' <summary>
        ''' Both fields keep the raw values as read from the data access object; handlers compare
        ''' them as strings to find a grid row's entry, and GetSelectedList joins them into keys for
        ''' the dialog.
        ''' </summary>
        Public NwNo As String
        Public DevID As String
    End Class

    '=========================================================================
    ' メソッド名    : New
    ' 処理概要      : フォームのコンストラクタ
    ' 返り値        : なし
    ' 機能説明      : フォームのコンストラクタ
    '=========================================================================
    Public Sub New(ByVal ifdatAcc As IFDataAccess)
        InitializeComponent()
        '-------------------------------------------------------
        ' フォームの初期化
        '-------------------------------------------------------
        With Me
            ' Child-form styling is applied here and the data access object is stored, but nothing
            ' is read yet; data is first loaded in the Load handler.
            .BackColor = FormColors.FormBack
            ' 子フォーム設定
            .TopLevel = False                             ' 最上位レベルでは無いことを設定する
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None                   ' ボーダースタイルはNoneを設定する
            .Dock = DockStyle.Fill                        ' ドッキング設定
        End With
        '-------------------------------------------------------
        ' 引数からの設定
        '-------------------------------------------------------
        mIFDatAcc = ifdatAcc
    End Sub

    '=========================================================================
    ' メソッド名    : SetDisp
    ' 処理概要      : 画面の初期表示設定
    ' 返り値        : なし
    ' 機能説明      : フォームの初期表示設定を行う
    '=========================================================================
    Private Sub SetDisp()
        ' Layout is suspended while many controls are restyled and resumed at the end of the
        ' method.
        Me.SuspendLayout()

        '-------------------------------------------------------
        ' ボタン、項目名表示設定
        '-------------------------------------------------------
        FormSettings.SetButtonDisp(RestartNotifyAddButton)
        FormSettings.SetButtonDisp(RestartNotifyModButton)
        FormSettings.SetButtonDisp(RestartNotifyDelButton)
        FormSettings.SetButtonDisp(TimeServerAddButton)
        FormSettings.SetButtonDisp(TimeServerModButton)
        FormSettings.SetButtonDisp(TimeServerDelButton)
        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)
        FormSettings.SetButtonDisp(HlpButton)
        '-------------------------------------------------------
        ' 枠、ボーダーの表示設定
        '-------------------------------------------------------
        FormSettings.SetRectBase(RestartNotificationRecipientsPanel)
        FormSettings.SetRectBase(TimeServerPanel)
        FormSettings.SetRectTitle(RestartNotificationRecipientsLabel)
        FormSettings.SetRectTitle(TimeServerLabel)

        '-------------------------------------------------------
        ' タイトルの表示設定
        '-------------------------------------------------------
        FormSettings.SetTitle(TitleLabel, 0)

        '-------------------------------------------------------
        ' データグリッドビュー初期表示設定
        '-------------------------------------------------------
        Dim defRowSize As Size
        Dim defHdrSize As Size
        '-------------------------------------------------------
        ' リストビューの詳細設定
        '　→選択行別の文字色・文字背景色の設定
        '　→選択行のバックカラーの設定
        '　→選択行の文字色の設定
        '　　（文字色・背景色を設定しても、文字が見えない色になっている）
        '　　(ﾃﾞﾌｫﾙﾄ値表示)
        '-------------------------------------------------------
        With RestartNotifyExDataGridView
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect '行選択の設定
            .ReadOnly = True                                'Readonlyに設定
            .MultiSelect = False                            '複数選択不可設定
            .AllowUserToAddRows = False                     'ユーザからの行追加禁止設定
            .AllowUserToDeleteRows = False                  'ユーザからの行削除禁止設定
            .AllowUserToOrderColumns = False                'ユーザからの列順序変更禁止設定
            .AllowUserToResizeColumns = False               'ユーザからの列サイズ変更禁止設定
            .AllowUserToResizeRows = False                  'ユーザからの行サイズ変更禁止設定
            '行単位のサイズ変更禁止設定
            For i As Integer = 0 To .Rows.Count - 1 Step 1
                ' SetDisp runs before LoadData in the Load handler, so this loop sees only rows
                ' present at that moment; rows added later rely on AllowUserToResizeRows set
                ' above.
                .Rows(i).Resizable = DataGridViewTriState.False
            Next i
            'カラム単位のソート禁止 および　サイズ変更禁止設定
            For Each clm As DataGridViewColumn In .Columns
                With clm
                    .SortMode = DataGridViewColumnSortMode.NotSortable '　ソート禁止設定
                    .Resizable = DataGridViewTriState.False          '   カラム単位のサイズ変更禁止設定
                End With
            Next

            'ヘッダー文字の中央表示
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '項目表示文字の中央表示指定
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '非表示項目は表示しない
            .Columns(2).Visible = False
            ' Columns 2 and 3 receive the raw network number and device identifier in UpdateRView;
            ' they stay hidden, but SelectRView, ModifyRestartNotify and the delete handler read
            ' them, so their positions must match the rec array built there.
            .Columns(3).Visible = False
            '----- ﾃﾞーﾀｸﾞﾘｯﾄﾞﾋﾞｭｰﾃﾞｰﾀ表示ここまで   -----
        End With

        ' Same settings as the recipient grid; the two blocks must stay in step because
        ' UpdateTView and the time server handlers use the same hidden columns 2 and 3.
        With TimeServerDataGridView
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect '行選択の設定
            .ReadOnly = True                                'Readonlyに設定
            .MultiSelect = False                            '複数選択不可設定
            .AllowUserToAddRows = False                     'ユーザからの行追加禁止設定
            .AllowUserToDeleteRows = False                  'ユーザからの行削除禁止設定
            .AllowUserToOrderColumns = False                'ユーザからの列順序変更禁止設定
            .AllowUserToResizeColumns = False               'ユーザからの列サイズ変更禁止設定
            .AllowUserToResizeRows = False                  'ユーザからの行サイズ変更禁止設定
            '行単位のサイズ変更禁止設定
            For i As Integer = 0 To .Rows.Count - 1 Step 1
                .Rows(i).Resizable = DataGridViewTriState.False
            Next i
            'カラム単位のソート禁止 および　サイズ変更禁止設定
            For Each clm As DataGridViewColumn In .Columns
                With clm
                    .SortMode = DataGridViewColumnSortMode.NotSortable '　ソート禁止設定
                    .Resizable = DataGridViewTriState.False          '  カラム単位のサイズ変更禁止設定
                End With
            Next

            'ヘッダー文字の中央表示
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '項目表示文字の中央表示指定
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '非表示項目は表示しない
            .Columns(2).Visible = False
            .Columns(3).Visible = False
        End With

        '----- ﾃﾞーﾀｸﾞﾘｯﾄﾞﾋﾞｭｰのﾍｯﾀﾞｰ設定 ----
        '----- RestartNotificationRecipientsLabelの高さを揃える ----
        defHdrSize = New Size
        ' Width is taken from the panel while the label keeps its own height, so the title strip
        ' spans the panel.
        defHdrSize.Height = RestartNotificationRecipientsLabel.Size.Height
        defHdrSize.Width = RestartNotificationRecipientsPanel.Size.Width
        RestartNotificationRecipientsLabel.Size = defHdrSize
        '----- ﾃﾞーﾀｸﾞﾘｯﾄﾞﾋﾞｭｰﾋﾞｭｰの枠の高さを合わせる ----
        defRowSize = New Size
        defRowSize.Height = TimeServerLabel.Size.Height
        defRowSize.Width = TimeServerPanel.Size.Width
        TimeServerLabel.Size = defRowSize
        ' The time server panel is hidden after its title is sized; LoadData still fills mTList,
        ' and SaveData still writes it back.
        TimeServerPanel.Visible = False

        '----- ﾃﾞーﾀｸﾞﾘｯﾄﾞﾋﾞｭｰ表示ここまで   -----
        '----- ツールチップのタイミング設定 -----

        RestartNotifyExDataGridView.ShowCellToolTips = False
        TimeServerDataGridView.ShowCellToolTips = False

        ' False resumes layout without forcing an immediate layout pass for the pending changes.
        Me.ResumeLayout(False)
    End Sub
    '=========================================================================
    ' メソッド名    : BACnetForm_Load
    ' 処理概要      : フォームロード時の処理
    ' 返り値        : なし
    ' 機能説明      : すべてのコンポーネントの初期設定＆データ読み込み
    '=========================================================================
    Private Sub BACnetForm_Load(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles MyBase.Load
        ' SetDisp must run first because it configures the grids and hides columns 2 and 3 before
        ' LoadData adds rows to them.
        SetDisp()               ' 画面の初期表示設定
        LoadData()              ' データ読み込み
    End Sub
    '=========================================================================
    ' メソッド名    : LoadData
    ' 処理概要      : データの読み込み処理
    ' 返り値        : なし
    ' 機能説明      : データの読み込み処理
    '=========================================================================
    Public Sub LoadData() Implements Def.IFormAccess.LoadData
        ' Both lists are cleared and refilled from the data access object, discarding any unsaved
        ' edits; NGButton relies on this to revert.
        Dim rec As RestartNotificationRecipientRecordElement
        mRList.Clear()
        For Each rec In mIFDatAcc.GetRestartNotificationRecipientRecords
            Dim data As New DevRec
            data.NwNo = rec.NetworkNo.Value
            data.DevID = rec.DeviceIdentifier.Value
            mRList.Add(data)
        Next

        Dim rec2 As TimeServerRecordElement
        mTList.Clear()
        For Each rec2 In mIFDatAcc.GetTimeServerRecords
            Dim data2 As New DevRec
            data2.NwNo = rec2.TimeServerNetworkNo.Value
            data2.DevID = rec2.TimeServerDeviceID.Value
            mTList.Add(data2)
        Next

        ' The views are rebuilt only after both lists are filled; each one sorts its list in
        ' place, so list order matches grid row order afterwards.
        UpdateRView()
        UpdateTView()

        ' Cleared last, so a freshly loaded or reverted form reports no pending edits;
        ' mFormModified is left as it was.
        mModified = False
    End Sub

    ''' <summary>
    ''' Sorts mRList by the NwNo key and then the DevID key, both with SortType.asc, and rebuilds
    ''' the grid from it. A list of zero or one entry skips the sort. The sorted objects are written
    ''' back by index, so the list keeps the same entries and count, only reordered. For example,
    ''' entries (2,5) and (1,9) become rows (1,9) then (2,5), because NwNo decides before DevID.
    ''' </summary>
    Private Sub UpdateRView()
        If 1 < mRList.Count Then
            Dim ms As New MultiSort(RLIST_MAXREC)
            For Each item In mRList
                ms.Add(item, item.NwNo, item.DevID)
            Next
            Dim sortList() As Object
            sortList = ms.GetSortedList({MultiSort.SortType.asc, MultiSort.SortType.asc})
            For ix As Integer = 0 To sortList.Length - 1
                mRList.Item(ix) = sortList(ix)
            Next
            ms.Clear()
        End If
        Dim prec As DevRec
        Dim rec() As String
        ' One array is reused for every row; Rows.Add copies its values into the new row's cells,
        ' so overwriting the array on the next pass leaves earlier rows unchanged.
        rec = {"", "", "", ""}
        ' Clearing first makes the grid mirror the list exactly, but the selection is lost;
        ' callers that need a selection reselect it with SelectRView afterwards.
        RestartNotifyExDataGridView.Rows.Clear()
        For Each prec In mRList
            rec(0) = Def.ConvertNetworkNoToName(prec.NwNo)
            rec(1) = Def.ConvertDeviceIdToName(prec.DevID)
            rec(2) = prec.NwNo
            rec(3) = prec.DevID
            RestartNotifyExDataGridView.Rows.Add(rec)
        Next

    End Sub
    ''' <summary>
    ''' Same steps as UpdateRView, applied to mTList and TimeServerDataGridView.
    ''' </summary>
    Private Sub UpdateTView()
        If 1 < mTList.Count Then
            Dim ms As New MultiSort(2)
            For Each item In mTList
                ms.Add(item, item.NwNo, item.DevID)
            Next
            Dim sortList() As Object
            sortList = ms.GetSortedList({MultiSort.SortType.asc, MultiSort.SortType.asc})
            For ix As Integer = 0 To sortList.Length - 1
                mTList.Item(ix) = sortList(ix)
            Next
            ms.Clear()
        End If

        Dim prec As DevRec
        Dim rec() As String
        rec = {"", "", "", ""}
        TimeServerDataGridView.Rows.Clear()
        For Each prec In mTList
            rec(0) = Def.ConvertNetworkNoToName(prec.NwNo)
            rec(1) = Def.ConvertDeviceIdToName(prec.DevID)
            rec(2) = prec.NwNo
            rec(3) = prec.DevID
            TimeServerDataGridView.Rows.Add(rec)
        Next

    End Sub

    ''' <summary>
    ''' Selects the first row whose hidden columns equal the given pair and stops there. If either
    ''' argument is empty, row 0 is selected instead, and an empty grid is left alone. If no row
    ''' matches, this call selects nothing. Callers pass the values of the entry they just added or
    ''' edited, because UpdateRView has cleared the selection and the sort may have moved the row.
    ''' </summary>
    Private Sub SelectRView(Optional ByVal selectNetworkNo As String = "", Optional ByVal selectDeviceID As String = "")
        If 0 < RestartNotifyExDataGridView.Rows.Count Then
            If Not selectNetworkNo = "" AndAlso Not selectDeviceID = "" Then
                For ix As Integer = 0 To RestartNotifyExDataGridView.Rows.Count - 1
                    If CType(RestartNotifyExDataGridView.Rows(ix).Cells(2).Value, String) = selectNetworkNo _
                       AndAlso CType(RestartNotifyExDataGridView.Rows(ix).Cells(3).Value, String) = selectDeviceID _
                    Then
                        RestartNotifyExDataGridView.Rows(ix).Selected = True
                        Exit For
                    End If
                Next
            Else
                RestartNotifyExDataGridView.Rows(0).Selected = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same lookup as SelectRView on the time server grid.
    ''' </summary>
    Private Sub SelectTView(Optional ByVal selectNetworkNo As String = "", Optional ByVal selectDeviceID As String = "")
        If 0 < TimeServerDataGridView.Rows.Count Then
            If Not selectNetworkNo = "" AndAlso Not selectDeviceID = "" Then
                For ix As Integer = 0 To TimeServerDataGridView.Rows.Count - 1
                    If CType(TimeServerDataGridView.Rows(ix).Cells(2).Value, String) = selectNetworkNo _
                       AndAlso CType(TimeServerDataGridView.Rows(ix).Cells(3).Value, String) = selectDeviceID _
                    Then
                        TimeServerDataGridView.Rows(ix).Selected = True
                        Exit For
                    End If
                Next
            Else
                TimeServerDataGridView.Rows(0).Selected = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Lets the host ask, through IFormAccess, whether the lists hold edits not yet saved or
    ''' reverted.
    ''' </summary>
    Public ReadOnly Property Modified As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property
    ''' <summary>
    ''' Clears the stored recipient records and then adds one record per mRList entry, in list
    ''' order, so the store ends up matching the list; time servers follow the same way. On the
    ''' first failed add, a message shows the values and False is returned at once. The records
    ''' written up to that point stay in the store, the remaining steps are skipped, and both flags
    ''' keep their values.
    ''' </summary>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData
        mIFDatAcc.ClearRestartNotificationRecipientRecords()
        For Each item In mRList
            Dim rec As New RestartNotificationRecipientRecordElement
            rec.NetworkNo.Value = item.NwNo
            rec.DeviceIdentifier.Value = item.DevID
            If Not mIFDatAcc.AddRestartNotificationRecipientRecord(rec) Then
                ' The message formats the element objects themselves, so the text shown is
                ' whatever their ToString yields.
                MessageBox.Show(String.Format("AddRestartNotificationRecipientRecord Operation Failed. Networkno={0} DeviceNo={1}", rec.NetworkNo, rec.DeviceIdentifier), _
                                "SaveData", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation _
                         )
                Return False
            End If
        Next

        mIFDatAcc.ClearTimeServerRecords()
        For Each item In mTList
            Dim rec As New TimeServerRecordElement
            rec.TimeServerNetworkNo.Value = item.NwNo
            rec.TimeServerDeviceID.Value = item.DevID
            If Not mIFDatAcc.AddTimeServerRecord(rec) Then
                MessageBox.Show(String.Format("AddTimeServerRecord Operation Failed. Networkno={0} DeviceNo={1}", rec.TimeServerNetworkNo, rec.TimeServerDeviceID), _
                                "SaveData", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation _
                         )
                Return False
            End If
        Next

        ' On success, pending edits are cleared and mFormModified is set; it stays True until
        ' ResetModifiedFlg, so the host can see that this form saved data.
        mModified = False
        mFormModified = True

        Return True
    End Function

    ''' <summary>
    ''' Returns True on every call with no checks, so OKButton_Click always goes on to SaveData; the
    ''' row limits are enforced when entries are added.
    ''' </summary>
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Dim result As Boolean = True
        Return result
    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If Not IsRightInputValues() Then Exit Sub

        ' The Boolean result is not used here; on failure, SaveData has already shown its own
        ' message.
        SaveData()
    End Sub

    Private Sub NGButton_Click(sender As Object, e As EventArgs) Handles NGButton.Click
        ' Cancel reverts by reloading from the data access object, which drops list edits and
        ' clears mModified.
        LoadData()
    End Sub

    ''' <summary>
    ''' Builds one key per entry as network number, underscore, device ID; for example, NwNo "1" and
    ''' DevID "9" give "1_9". An empty list gives an empty array. The dialog receives these keys as
    ''' the entries already in the list.
    ''' </summary>
    Private Function GetSelectedList(sourceList As List(Of DevRec)) As String()
        Dim result As New List(Of String)
        For Each item As DevRec In sourceList
            result.Add(item.NwNo + "_" + item.DevID)
        Next
        Return result.ToArray
    End Function

    Private Sub RestartNotifyAddButton_Click(sender As Object, e As EventArgs) Handles RestartNotifyAddButton.Click
        ' The grid always has as many rows as mRList after UpdateRView. With RLIST_MAXREC at 2, a
        ' third add is refused with a message before any dialog opens.
        If RLIST_MAXREC <= RestartNotifyExDataGridView.Rows.Count Then
            MessageBox.Show(Def.AddMsgID("MSG32000001", 1), _
                            My.Resources.MSG90000061, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation _
                           )
            Exit Sub
        End If

        ' Recipients use the dialog in Send mode, while time servers use Receive. The chosen pair
        ' becomes a new entry only when the dialog closes with OK.
        Dim dlg As New DeviceSelectForm(DeviceSelectForm.ENUMSendOrReceive.Send, mIFDatAcc)
        dlg.SelectedList = GetSelectedList(mRList)
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim sel As New DevRec
            sel.NwNo = dlg.NetworkNo
            sel.DevID = dlg.DeviceID
            ' After the entry is added, the list is re-sorted and redrawn, and the new entry is
            ' then reselected by its values, since the sort may have moved it away from the end.
            mRList.Add(sel)
            UpdateRView()
            SelectRView(sel.NwNo, sel.DevID)
            mModified = True
        End If
        ' The dialog is disposed whether or not OK was chosen, because a form shown with
        ' ShowDialog is not disposed when it closes.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' A double-click on a recipient row does nothing; changes go through the modify button, which
    ''' calls ModifyRestartNotify.
    ''' </summary>
    Private Sub RestartNotifyExDataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles RestartNotifyExDataGridView.CellDoubleClick
        ' User can't change the transfer cell.
        Return
    End Sub

    Private Sub RestartNotifyModButton_Click(sender As Object, e As EventArgs) Handles RestartNotifyModButton.Click
        ModifyRestartNotify()
    End Sub
    ''' <summary>
    ''' Finds the list entry behind the selected row and lets the dialog replace its values.
    ''' </summary>
    Private Sub ModifyRestartNotify()
        Dim currentRowIndex As Integer

        If RestartNotifyExDataGridView.Rows.Count < 1 Then Exit Sub

        ' With no row selected, the current row is selected first so SelectedRows(0) below has a
        ' row to read.
        If RestartNotifyExDataGridView.SelectedRows.Count < 1 Then
            currentRowIndex = RestartNotifyExDataGridView.CurrentRow.Index
            If -1 = currentRowIndex Then Exit Sub
            RestartNotifyExDataGridView.Rows(currentRowIndex).Selected = True
        End If

        Dim dlg As New DeviceSelectForm(DeviceSelectForm.ENUMSendOrReceive.Send, mIFDatAcc)

        ' The raw values from the hidden columns locate the entry in mRList by value; SelectItem
        ' then refers to that same DevRec object, so the field assignments after OK edit the list
        ' entry in place.
        Dim selnwno As String = CType(RestartNotifyExDataGridView.SelectedRows(0).Cells(2).Value, String)
        Dim seldevice As String = CType(RestartNotifyExDataGridView.SelectedRows(0).Cells(3).Value, String)
        Dim SelectItem As New DevRec
        For Each item In mRList
            If selnwno = item.NwNo AndAlso seldevice = item.DevID Then
                SelectItem = item
                Exit For
            End If
        Next

        ' The dialog opens preloaded with the current pair, and the key list it receives still
        ' includes this entry's own key.
        dlg.NetworkNo = selnwno
        dlg.DeviceID = seldevice
        dlg.SelectedList = GetSelectedList(mRList)
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            SelectItem.NwNo = dlg.NetworkNo
            SelectItem.DevID = dlg.DeviceID
            ' Changed values can move the entry in sort order, so the view is rebuilt and the
            ' entry reselected by its new values.
            UpdateRView()
            SelectRView(SelectItem.NwNo, SelectItem.DevID)
            mModified = True
        End If
        dlg.Dispose()
    End Sub


    Private Sub RestartNotifyDelButton_Click(sender As Object, e As EventArgs) Handles RestartNotifyDelButton.Click
        If RestartNotifyExDataGridView.Rows.Count < 1 Then Exit Sub

        ' Only a No answer stops the deletion; Yes goes on.
        If DialogResult.No = MessageBox.Show(Def.AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            Exit Sub
        End If

        ' MultiSelect is False, so SelectedRows(0) is the only selected row; with none selected the
        ' current row is taken, as the modify path does.
        Dim delrow As DataGridViewRow = If(RestartNotifyExDataGridView.SelectedRows.Count < 1, RestartNotifyExDataGridView.CurrentRow, RestartNotifyExDataGridView.SelectedRows(0))
        If delrow Is Nothing Then Exit Sub
        Dim nwno = CType(delrow.Cells(2).Value, String)
        Dim devid = CType(delrow.Cells(3).Value, String)

        ' Only the first matching entry is removed, and Exit For follows the removal at once, so
        ' the enumeration does not continue over the changed list.
        For Each item In mRList
            If nwno = item.NwNo AndAlso devid = item.DevID Then
                mRList.Remove(item)
                UpdateRView()
                Exit For
            End If
        Next

        ' Set after the search, whether or not an entry was removed.
        mModified = True
    End Sub

    Private Sub TimeServerAddButton_Click(sender As Object, e As EventArgs) Handles TimeServerAddButton.Click
        ' LLIST_MAXREC is 1, so once the time server grid has one row, further adds are refused
        ' with a message.
        If LLIST_MAXREC <= TimeServerDataGridView.Rows.Count Then
            MessageBox.Show(Def.AddMsgID("MSG32000001", 1), _
                            My.Resources.MSG90000062, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation _
                           )
            Exit Sub
        End If

        ' Receive mode is used here, unlike the Send mode used for recipients; otherwise the steps
        ' match RestartNotifyAddButton_Click.
        Dim dlg As New DeviceSelectForm(DeviceSelectForm.ENUMSendOrReceive.Receive, mIFDatAcc)
        dlg.SelectedList = GetSelectedList(mTList)
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim sel As New DevRec
            sel.NwNo = dlg.NetworkNo
            sel.DevID = dlg.DeviceID
            mTList.Add(sel)
            UpdateTView()
            SelectTView(sel.NwNo, sel.DevID)
            mModified = True
        End If
        dlg.Dispose()
    End Sub
    ''' <summary>
    ''' RowIndex is -1 when the header is double-clicked, so that case is ignored; a data row opens
    ''' the same edit path as the modify button.
    ''' </summary>
    Private Sub TimeServerDataGridView_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles TimeServerDataGridView.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        ModifyTimeServer()
    End Sub

    Private Sub TimeServerModButton_Click(sender As Object, e As EventArgs) Handles TimeServerModButton.Click
        ModifyTimeServer()
    End Sub
    ''' <summary>
    ''' Same steps as ModifyRestartNotify, applied to mTList and the time server grid, with the
    ''' dialog in Receive mode.
    ''' </summary>
    Private Sub ModifyTimeServer()
        Dim currentRowIndex As Integer

        If TimeServerDataGridView.Rows.Count < 1 Then Exit Sub

        If TimeServerDataGridView.SelectedRows.Count < 1 Then
            currentRowIndex = TimeServerDataGridView.CurrentRow.Index
            If -1 = currentRowIndex Then Exit Sub
            TimeServerDataGridView.Rows(currentRowIndex).Selected = True
        End If

        Dim dlg As New DeviceSelectForm(DeviceSelectForm.ENUMSendOrReceive.Receive, mIFDatAcc)
        Dim selnwno As String = CType(TimeServerDataGridView.SelectedRows(0).Cells(2).Value, String)
        Dim seldevice As String = CType(TimeServerDataGridView.SelectedRows(0).Cells(3).Value, String)
        Dim SelectItem As New DevRec
        For Each item In mTList
            If selnwno = item.NwNo AndAlso seldevice = item.DevID Then
                SelectItem = item
                Exit For
            End If
        Next
        dlg.NetworkNo = selnwno
        dlg.DeviceID = seldevice
        dlg.SelectedList = GetSelectedList(mTList)
        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            SelectItem.NwNo = dlg.NetworkNo
            SelectItem.DevID = dlg.DeviceID
            UpdateTView()
            SelectTView(SelectItem.NwNo, SelectItem.DevID)
            mModified = True
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Same steps as RestartNotifyDelButton_Click, applied to mTList and the time server grid.
    ''' </summary>
    Private Sub TimeServerDelButton_Click(sender As Object, e As EventArgs) Handles TimeServerDelButton.Click
        If TimeServerDataGridView.Rows.Count < 1 Then Exit Sub

        If DialogResult.No = MessageBox.Show(Def.AddMsgID("MSG32000002", 1), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            Exit Sub
        End If
        ' MultiSelect is False, so SelectedRows(0) is the only selected row; with none selected the
        ' current row is taken, as the modify path does.
        Dim delrow As DataGridViewRow = If(TimeServerDataGridView.SelectedRows.Count < 1, TimeServerDataGridView.CurrentRow, TimeServerDataGridView.SelectedRows(0))
        If delrow Is Nothing Then Exit Sub
        Dim nwno = CType(delrow.Cells(2).Value, String)
        Dim devid = CType(delrow.Cells(3).Value, String)

        ' As in the recipient deletion, Exit For follows the removal at once, so only the first
        ' matching entry is removed.
        For Each item In mTList
            If nwno = item.NwNo AndAlso devid = item.DevID Then
                mTList.Remove(item)
                UpdateTView()
                Exit For
            End If
        Next

        mModified = True
    End Sub

    ''' <summary>
    ''' True once SaveData has succeeded, until ResetModifiedFlg; unlike Modified, LoadData does not
    ''' clear it.
    ''' </summary>
    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Clears both flags at once, and is the only member that sets mFormModified back to False.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub
End Class

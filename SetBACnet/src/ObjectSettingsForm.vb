''' <summary>
''' Lists the program's object records in a grid and lets the user edit them: ticking column 0 sets
''' a record's use flag, and double-clicking a ticked row opens NotifySettingsForm to edit its COV
''' and event-notification settings. The records live in mObjList. Hidden columns 9, 11 and 12 hold
''' each row's member number, class and type, and these three values form the key that
''' ChangeUseObject and the double-click handler use to find the matching list entry and change it
''' in place. The click handler keeps certain pairs of rows consistent, either by silently unticking
''' rows or by asking the user before changing a partner row. LoadData rebuilds the list and grid
''' from the data-access object and discards unsaved edits, while SaveData replaces the stored
''' records with the list. Modified reports unsaved edits to the host, and FormModified reports that
''' a save has happened.
''' </summary>
Public Class ObjectSettingsForm
    Implements Def.IFormAccess

    ''' <summary>
    ''' Set to True only after SaveData succeeds, and cleared only by ResetModifiedFlg, so it tells
    ''' the host that data was written. mModified, by contrast, tracks edits that have not yet been
    ''' saved.
    ''' </summary>
    Private mFormModified As Boolean = False
    ''' <summary>
    ''' Set by every use-flag change and every dialog edit. Cleared by LoadData, by a successful
    ''' SaveData and by ResetModifiedFlg.
    ''' </summary>
    Private mModified As Boolean = False

    Private mIFDatAcc As IFDataAccess

    ''' <summary>
    ''' Working copy of the records. UpdateView adds grid rows in list order, but edits locate their
    ''' entry by the member/class/type key rather than by row index. The two fixed rows at the
    ''' bottom of the grid have no entry here and are never saved.
    ''' </summary>
    Private mObjList As New List(Of ObjRec)

    ''' <summary>
    ''' True from construction until the Load handler has styled and filled the grid.
    ''' </summary>
    Private mInit As Boolean

    ''' <summary>
    ''' Only stores the data-access object and sets up the form as an embedded child. The grid is
    ''' not filled until the Load event fires.
    ''' </summary>
    Public Sub New(ByVal ifdatAcc As IFDataAccess)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        With Me
            .BackColor = FormColors.FormBack
            ' TopLevel must be False before the form can be placed inside another control.
            ' Together with a missing border and Dock Fill, the form fills the host container it
            ' is added to.
            .TopLevel = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .Dock = System.Windows.Forms.DockStyle.Fill
        End With

        mIFDatAcc = ifdatAcc
        mInit = True
    End Sub

    ''' <summary>
    ''' Styles the title, the buttons and the grid. Load calls this before LoadData, so the row loop
    ''' here only reaches rows that are already in the grid at that moment. Rows added later get
    ''' their height from the grid defaults and their colours from UpdateViewLine.
    ''' </summary>
    Private Sub SetDisp()

        ' Paired with ResumeLayout(False) at the end, so the many property changes do not each
        ' trigger a layout pass. False skips an immediate layout pass on resume.
        Me.SuspendLayout()

        FormSettings.SetTitle(TitleLabel, 0)

        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)
        FormSettings.SetButtonDisp(HlpButton)

        Dim col As Integer
        Dim row As Integer

        With ObjectExDataGridView
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            '中央詰め
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            'ソート禁止
            For col = 0 To .Columns.Count - 1
                .Columns(col).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            ' The object-name column is left-aligned and uses a fixed-pitch font. Every other
            ' column stays centred.
            With .Columns("ObjectNameColumn")
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .DefaultCellStyle.Font = New Font("MS Gothic", 9)
                'ヘッダ以外すべてフォントサイズ②
            End With

            'データ行
            For row = 0 To .Rows.Count - 1
                .Rows(row).Height = 22
                ChangeBackColor(.Rows(row))
            Next

            ' Columns 9 to 12 hold the member number, the resolved object name, the class and the
            ' type. They are hidden, but GetRowObj09_80, ChangeUseObject and both click handlers
            ' read them as the row's identity.
            .Columns(9).Visible = False
            .Columns(10).Visible = False
            .Columns(11).Visible = False
            .Columns(12).Visible = False

            .HeaderFull = New String() {"", "", My.Resources.MSG92000015, "", My.Resources.MSG92000016}

        End With
        ObjectExDataGridView.ShowCellToolTips = False
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' The order matters: SetDisp styles the grid before LoadData adds rows, and mInit is cleared
    ''' only after both have run.
    ''' </summary>
    Private Sub ObjectSettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '' 表示データ設定
        SetDisp()
        LoadData()
        mInit = False

    End Sub

    ''' <summary>
    ''' Greys out cells that do not apply to a row. Column 1 goes grey when the use flag is off.
    ''' Columns 2 and 3 go grey when the flag is off or column 2 is empty. Columns 4 to 8 go grey
    ''' when the flag is off or column 8 is empty. Example: a ticked row with COV off and event
    ''' notification on shows column 1 and columns 4 to 8 white, and columns 2 and 3 grey. Column 0
    ''' is never recoloured.
    ''' </summary>
    Private Sub ChangeBackColor(ByVal row As DataGridViewRow)

        Dim color0 As Color = Color.Gainsboro

        Dim color1 As Color = Color.White
        Dim color2 As Color = Color.White
        Dim color3 As Color = Color.White

        With row
            ' Cell 0 must hold a value convertible to Boolean. UpdateViewLine always writes a
            ' Boolean there.
            Dim bUse As Boolean = CType(row.Cells(0).Value, Boolean)

            If Not bUse Then
                color1 = color0
            End If

            If Not bUse OrElse CStr(row.Cells(2).Value) = String.Empty Then
                color2 = color0
            End If

            If Not bUse OrElse CStr(row.Cells(8).Value) = String.Empty Then
                color3 = color0
            End If

            .Cells(1).Style.BackColor = color1
            For colix As Integer = 2 To 3
                .Cells(colix).Style.BackColor = color2
            Next

            For colix As Integer = 4 To 8
                .Cells(colix).Style.BackColor = color3
            Next
        End With

    End Sub

    ''' <summary>
    ''' Acts only on data-row clicks in the checkbox column and reads that row's already-toggled
    ''' flag. A series of independent blocks is keyed on the row's column 9 and column 11 values.
    ''' The first four blocks enforce exclusivity and return early when the row is ticked. The later
    ''' blocks ask the user before changing a partner row, and on Cancel they restore the clicked
    ''' row's flag. The final ChangeUseObject stores whatever value the clicked row ends with.
    ''' </summary>
    Private Sub ObjectExDataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ObjectExDataGridView.CellClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' The checkbox is in column 0, so clicks anywhere else are ignored. This is why the check
        ' at the end of the method always passes.
        If e.ColumnIndex <> 0 Then
            Exit Sub
        End If

        '09-??xxx0
        '0 change off to on

        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("39") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then

            ' Stores the new flag before checking it. If the row was unticked, execution falls
            ' through to the later blocks, and the final ChangeUseObject rewrites the same flag.
            ChangeUseObject(ObjectExDataGridView.Rows(e.RowIndex))

            ' Ticking 39/0 unticks 44/0 and 88/0, but only if they are currently ticked. Exit Sub
            ' skips the rest of the method, including the 39/0 pair prompt further down, which
            ' therefore only ever runs for an untick.
            If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) Then
                'fault失効 02-863 09-882
                ForcedChangeState("44", "0", False)
                ForcedChangeState("88", "0", False)
                Exit Sub
            End If
        End If

        '44-880
        '0 change off to on

        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("44") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then

            ' Mirror of the 39/0 block: ticking 44/0 unticks 39/0 and 83/0, then returns.
            ChangeUseObject(ObjectExDataGridView.Rows(e.RowIndex))

            If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) Then
                'NORMAL失効 02-868 09-888
                ForcedChangeState("39", "0", False)
                ForcedChangeState("83", "0", False)
                Exit Sub
            End If

        End If

        '09-??xxx6
        '6 change off to on
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("39") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then

            ' The same exclusivity rule for class 6: ticking 39/6 unticks 44/6 and 88/6.
            ChangeUseObject(ObjectExDataGridView.Rows(e.RowIndex))

            If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) Then
                'MIX fault 02-864 09-882
                'MIX NORMAL 02-868 09-888
                ForcedChangeState("44", "6", False)
                ForcedChangeState("88", "6", False)
                Exit Sub
            End If
        End If

        'MIX NORMAL 02-868 09-888
        '6 change off to on 
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("44") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then

            ' Ticking 44/6 unticks 39/6 and 83/6.
            ChangeUseObject(ObjectExDataGridView.Rows(e.RowIndex))

            If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) Then
                'MIX fault 02-864 09-882
                'MIX NORMAL 02-863 09-883
                ForcedChangeState("39", "6", False)
                ForcedChangeState("83", "6", False)
                Exit Sub
            End If

        End If

        '02-863  09-883
        '0 fault off to on
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("39") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then

            ' Reached for 39/0 only after an untick. If 83/0 is still ticked, the user is asked.
            ' OK unticks 83/0 as well. Cancel re-ticks 39/0. Example: both rows ticked and the
            ' user unticks 39/0, then picks Cancel; 39/0 is set back to True, and the final
            ' ChangeUseObject stores True.
            Dim rowix As Integer = GetRowObj09_80("83", "0")

            If rowix <> -1 Then
                'NORMAL
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000013", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If

        End If


        '02-868  09-888
        '0 fault off to on
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("83") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then

            ' Ticking 83/0 while 39/0 is unticked asks the user. OK ticks 39/0 and then unticks
            ' 44/0 and 88/0, which is the same result as ticking 39/0 directly. Cancel unticks
            ' 83/0 again.
            Dim rowix As Integer = GetRowObj09_80("39", "0")

            If rowix <> -1 Then
                'NORMAL
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000014", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                        ForcedChangeState("44", "0", False)
                        ForcedChangeState("88", "0", False)
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If

        End If

        '40-884  09-884
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("40") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' The 40/4 and 84/4 pair uses the same prompt pattern with no forced unticks.
            ' Unticking 40/4 while 84/4 is ticked asks whether to untick 84/4 too, and Cancel
            ' re-ticks 40/4.
            Dim rowix As Integer = GetRowObj09_80("84", "4")
            If rowix <> -1 Then
                'ONNORMAL
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000003", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'OFFNORMAL
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        '84-884  09-884
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("84") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' Ticking 84/4 while 40/4 is unticked asks whether to tick 40/4 as well. Cancel
            ' unticks 84/4.
            Dim rowix As Integer = GetRowObj09_80("40", "4")
            If rowix <> -1 Then
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000004", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If

        '41-885 09-885
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("41") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' The 41/4 and 85/4 pair follows the same rule as 40/4 and 84/4.
            Dim rowix As Integer = GetRowObj09_80("85", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000005", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'LOW LIMIT
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        '85-885 09-885
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("85") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' Ticking 85/4 without 41/4 prompts to tick 41/4. Cancel reverts the click.
            Dim rowix As Integer = GetRowObj09_80("41", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000006", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If



        '42-886 09-886
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("42") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' The 42/4 and 86/4 pair follows the same untick prompt.
            Dim rowix As Integer = GetRowObj09_80("86", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000007", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'LOW LIMIT
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        '86-886 09-886
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("86") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' Ticking 86/4 without 42/4 prompts to tick 42/4.
            Dim rowix As Integer = GetRowObj09_80("42", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000008", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If


        '43-887 09-887
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("43") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' The 43/4 and 87/4 pair follows the same untick prompt.
            Dim rowix As Integer = GetRowObj09_80("87", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000009", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'LOW LIMIT
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        '87-887 09-887
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("87") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("4") Then
            ' Ticking 87/4 without 43/4 prompts to tick 43/4.
            Dim rowix As Integer = GetRowObj09_80("43", "4")
            If rowix <> -1 Then
                'HIGH LIMIT
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000010", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True 'LOW LIMIT
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If


        '09-??xxx6 6に関するfault,normal 39-39と同じ動作
        '02-863  09-883
        '0 fault off to on
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("39") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then

            ' Class 6 counterpart of the 39/0 untick prompt. It is reached only after an untick,
            ' because ticking 39/6 returned earlier.
            Dim rowix As Integer = GetRowObj09_80("83", "6")

            If rowix <> -1 Then
                'NORMAL
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000011", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If

        End If


        '02-868  09-888
        '0 fault off to on
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("83") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then

            ' Class 6 counterpart of the 83/0 prompt. OK ticks 39/6 and unticks 44/6 and 88/6,
            ' matching a direct tick of 39/6.
            Dim rowix As Integer = GetRowObj09_80("39", "6")

            If rowix <> -1 Then
                'NORMAL
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000012", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                        ForcedChangeState("44", "6", False)
                        ForcedChangeState("88", "6", False)
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If

        End If


        '44-880   09-888       6    MIX NORMAL
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("44") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then
            ' Reached for 44/0 only after an untick, because ticking returned earlier. If 88/0 is
            ' still ticked, the user is asked whether to untick it.
            Dim rowix As Integer = GetRowObj09_80("88", "0")
            If rowix <> -1 Then
                'NORMAL
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000015", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        '88-880    09-888      0
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("88") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then
            ' Ticking 88/0 while 44/0 is unticked asks the user. OK ticks 44/0 and unticks 39/0
            ' and 83/0, the same result as ticking 44/0 directly.
            Dim rowix As Integer = GetRowObj09_80("44", "0")
            If rowix <> -1 Then
                'NORMAL
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000016", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                        ForcedChangeState("39", "0", False)
                        ForcedChangeState("83", "0", False)
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If

        '44-881    09-888      6
        '88-881    09-888      6
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("44") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then
            ' Class 6 version of the 44/0 and 88/0 untick prompt.
            Dim rowix As Integer = GetRowObj09_80("88", "6")
            If rowix <> -1 Then
                'NORMAL
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000017", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("88") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("6") Then
            ' Class 6 version of the 88/0 prompt. OK ticks 44/6 and unticks 39/6 and 83/6.
            Dim rowix As Integer = GetRowObj09_80("44", "6")
            If rowix <> -1 Then
                'NORMAL
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                  Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000018", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                        ForcedChangeState("39", "6", False)
                        ForcedChangeState("83", "6", False)
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If

        '新規追加オブジェクト====================================================================================================
        'COV
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("09") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then
            ' The 09/0 and 80/0 pair follows the same prompt pattern as the numbered pairs above.
            Dim rowix As Integer = GetRowObj09_80("80", "0")
            If rowix <> -1 Then
                'NO COV
                If Not CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000001", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'NO COV
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = True
                    End If

                End If
            End If
        End If

        'NO COV
        If CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value).Equals("80") AndAlso _
           CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value).Equals("0") Then
            Dim rowix As Integer = GetRowObj09_80("09", "0")
            If rowix <> -1 Then
                'COV
                If CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value) AndAlso _
                   Not CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then

                    If MessageBox.Show(Def.AddMsgID("MSG35000002", 1), "", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.OK Then
                        ObjectExDataGridView.Rows(rowix).Cells(0).Value = True 'COV
                        ChangeUseObject(ObjectExDataGridView.Rows(rowix))
                    Else
                        ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value = False
                    End If

                End If
            End If
        End If

        ' Stores the clicked row's final flag, including any value restored by a Cancel. Partner
        ' rows changed above were already stored by their own ChangeUseObject calls.
        If e.ColumnIndex = 0 Then
            ChangeUseObject(CType(sender, DataGridView).Rows(e.RowIndex))
        End If
    End Sub

    ''' <summary>
    ''' Linear scan that returns the index of the first row whose column 9 and column 11 texts
    ''' exactly equal the arguments, or -1 if there is none. Only the first duplicate is found. The
    ''' fixed rows have member "xx", so they never match a numeric member.
    ''' </summary>
    Private Function GetRowObj09_80(ByVal objno As String, ByVal clsno As String) As Integer
        Dim ret As Integer = -1
        Dim row As Integer
        For row = 0 To Me.ObjectExDataGridView.Rows.Count - 1
            If objno.Equals(CStr(Me.ObjectExDataGridView.Rows(row).Cells(9).Value)) AndAlso _
               clsno.Equals(CStr(Me.ObjectExDataGridView.Rows(row).Cells(11).Value)) Then

                ret = row
                Exit For
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Unticks the first row that matches the member and class, and records the change. It never
    ''' ticks a row.
    ''' </summary>
    Private Sub ForcedChangeState(ByVal objno As String, ByVal clsno As String, ByVal onoff As Boolean)
        Dim rowix As Integer

        rowix = GetRowObj09_80(objno, clsno)

        If rowix <> -1 Then
            ' Rows that are already unticked are skipped, so an exclusivity rule with nothing to
            ' change does not mark the form modified.
            If CBool(ObjectExDataGridView.Rows(rowix).Cells(0).Value) Then
                ObjectExDataGridView.Rows(rowix).Cells(0).Value = False 'Off
                ChangeUseObject(ObjectExDataGridView.Rows(rowix))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recolours the row, then copies its column 0 flag into the first mObjList entry whose member
    ''' number, class and type equal columns 9, 11 and 12. A row with an empty member number returns
    ''' before mModified is set. The fixed rows have no list entry, so nothing in the list changes,
    ''' but mModified is still set.
    ''' </summary>
    Private Sub ChangeUseObject(ByVal row As DataGridViewRow)

        ChangeBackColor(row)

        Dim mno As String = CStr(row.Cells(9).Value)
        If mno = String.Empty Then
            Exit Sub
        End If

        Dim objclass As String = CStr(row.Cells(11).Value)
        Dim objtype As String = CStr(row.Cells(12).Value)

        For Each rec As ObjRec In Me.mObjList
            If rec.MemberNo = mno AndAlso rec.ObjClass = objclass AndAlso rec.Type = objtype Then
                rec.UseFlag = CBool(row.Cells(0).Value)
                Exit For
            End If
        Next

        mModified = True
    End Sub

    ''' <summary>
    ''' A double-click on column 0 just stores the flag. A double-click on any other column opens
    ''' the notification dialog, but only for an enabled, ticked row that is not CAL or SCH and
    ''' whose member number is not one of those excluded below.
    ''' </summary>
    Private Sub ObjectExDataGridView_CellDblClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ObjectExDataGridView.CellDoubleClick

        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Select Case e.ColumnIndex
            Case 0
                ChangeUseObject(CType(sender, DataGridView).Rows(e.RowIndex))
            Case Else
                ' UpdateView disables the checkbox on the two fixed rows, so this check keeps them
                ' out of the dialog.
                If Not CType(ObjectExDataGridView.Rows(e.RowIndex).Cells(0), DataGridViewFlatCheckBoxCell).Enabled Then
                    Exit Sub
                End If

                Dim objname As String = CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(1).Value)
                ' UpdateViewLine writes column 1 as the type, an underscore and then more text, so
                ' the first three characters are the type for the three-letter types CAL and SCH.
                If objname.Substring(0, 3) = "CAL" OrElse objname.Substring(0, 3) = "SCH" Then
                    Exit Sub
                End If

                Dim mno As String = CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(9).Value)
                If mno = String.Empty Then
                    Exit Sub
                End If

                ' These member numbers never open the dialog, whatever their class.
                Select Case mno
                    Case "83" 'Normal
                        Exit Sub
                    Case "84" 'High Alarm   08
                        Exit Sub
                    Case "85" 'Low Alarm   09
                        Exit Sub
                    Case "86" 'High Super Alarm
                        Exit Sub
                    Case "87" 'Low Super Alarm
                        Exit Sub
                    Case "80" 'Cov
                        Exit Sub
                    Case "88"
                        Exit Sub

                End Select

                ' Column 10 holds the name that UpdateViewLine resolved, and the dialog shows it
                ' as its ObjectName.
                Dim objsubname As String = CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(10).Value)

                Dim useflg As Boolean = CBool(ObjectExDataGridView.Rows(e.RowIndex).Cells(0).Value)
                If Not useflg Then
                    Exit Sub
                End If

                Dim objclass As String = CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(11).Value)
                Dim objtype As String = CStr(ObjectExDataGridView.Rows(e.RowIndex).Cells(12).Value)


                ' A new dialog is created for each double-click and disposed after it closes. It
                ' receives a unit value and the data-access object.
                Dim dialog As New NotifySettingsForm(mIFDatAcc.BACnet.TempUnit.Value, mIFDatAcc)

                ' If no entry matches, setrec stays a fresh ObjRec outside the list. The dialog
                ' then opens with its own defaults, and the row is redrawn from that unlisted
                ' record.
                Dim setrec As New ObjRec

                ' Matched on member number, class and type, the same key as ChangeUseObject.
                ' setrec then refers to that list entry, and the writes after OK
                ' change it in place.
                For Each rec As ObjRec In Me.mObjList
                    If rec.MemberNo = mno AndAlso rec.ObjClass = objclass AndAlso rec.Type = objtype Then
                        setrec = rec

                        dialog.ObjectName = objsubname
                        dialog.ObjectType = rec.Type
                        dialog.UseCOV = rec.COV
                        dialog.COVNo = rec.COVNo
                        dialog.COVIncrement = rec.COVIncrement
                        dialog.UseEvent = rec.EventNotification
                        dialog.NClassID = rec.NcClassId
                        dialog.UseOffNormal = rec.OffNormal
                        dialog.UseFault = rec.Fault
                        dialog.UseNormal = rec.Normal
                        dialog.NotifyType = rec.NotifyType
                        dialog.UseEventExcepted = False

                        ' Only a record with type MO and member 32 has UseEventExcepted set to
                        ' True. Every other record was reset to False just above.
                        If rec.Type = "MO" AndAlso rec.MemberNo = "32" Then
                            dialog.UseEventExcepted = True
                        End If
                        Exit For
                    End If
                Next

                dialog.ShowDialog()
                ' On Cancel, setrec is left unchanged, but the row is still redrawn and mModified
                ' is still set below.
                If dialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    setrec.COV = dialog.UseCOV
                    setrec.COVNo = dialog.COVNo
                    setrec.COVIncrement = dialog.COVIncrement
                    setrec.EventNotification = dialog.UseEvent
                    setrec.NcClassId = dialog.NClassID
                    setrec.OffNormal = dialog.UseOffNormal
                    setrec.Fault = dialog.UseFault
                    setrec.Normal = dialog.UseNormal
                    setrec.NotifyType = dialog.NotifyType

                End If
                dialog.Dispose()

                UpdateViewLine(setrec, ObjectExDataGridView.Rows(e.RowIndex))
                mModified = True
        End Select

    End Sub

    ''' <summary>
    ''' Commits a checkbox edit at once, not when the cell loses focus, so code reading
    ''' Cells(0).Value sees the new state.
    ''' </summary>
    Private Sub ObjectExDataGridView_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ObjectExDataGridView.CurrentCellDirtyStateChanged
        ObjectExDataGridView.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    ''' <summary>
    ''' Being a class, an entry found in the list is a reference to that entry, so assigning its
    ''' fields updates mObjList directly. The fields mirror ObjectRecordElement, with the "0"/"1"
    ''' text flags converted to Boolean.
    ''' </summary>
    Private Class ObjRec
        Public Type As String           '01
        Public MemberNo As String       '09
        Public ObjClass As String       '0
        Public UseFlag As Boolean
        Public ObjectName As String
        Public COV As Boolean
        Public COVNo As String
        Public COVIncrement As String
        Public EventNotification As Boolean
        Public NcClassId As String
        Public OffNormal As Boolean
        Public Fault As Boolean
        Public Normal As Boolean
        Public NotifyType As String
        Public Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' Rebuilds mObjList from GetObjectRecords, redraws the grid and clears mModified. It is called
    ''' on Load and by NGButton, so unsaved edits are lost. mFormModified is left unchanged.
    ''' </summary>
    Public Sub LoadData() Implements Def.IFormAccess.LoadData

        mObjList.Clear()

        For Each objelem As ObjectRecordElement In mIFDatAcc.GetObjectRecords

            Dim rec As ObjRec = New ObjRec()

            rec.Type = objelem.Type.Value                                '種別                     01
            rec.MemberNo = objelem.MemberNo.Value                        'メンバーNo               xx
            rec.ObjClass = objelem.ObjectClass.Value                     'オブジェクトクラス       0 xxxx
            rec.UseFlag = ConvertBoolNumToBool(objelem.UseFlag.Value)    '使用フラグ
            rec.ObjectName = objelem.ObjectName.Value                    'オブジェクト名称
            rec.COV = ConvertBoolNumToBool(objelem.COV.Value)
            rec.COVNo = objelem.COVNo.Value
            rec.COVIncrement = objelem.COVIncrement.Value
            rec.EventNotification = ConvertBoolNumToBool(objelem.EventNotification.Value)   'イベント通知
            rec.NcClassId = objelem.NcClassId.Value                      'CLASS ID 
            rec.OffNormal = ConvertBoolNumToBool(objelem.OffNormal.Value) 'Off Normal
            rec.Fault = ConvertBoolNumToBool(objelem.Fault.Value)         'fault
            rec.Normal = ConvertBoolNumToBool(objelem.Normal.Value)       'normal
            rec.NotifyType = objelem.NotifyType.Value                     'Notify Type
            mObjList.Add(rec)

        Next

        UpdateView()
        mModified = False

    End Sub

    ''' <summary>
    ''' "1" maps to True, and "0" and any other text map to False.
    ''' </summary>
    Private Function ConvertBoolNumToBool(ByVal boolValue As String) As Boolean
        Select Case boolValue
            Case "0"
                Return False
            Case "1"
                Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Inverse of ConvertBoolNumToBool. A loaded flag holding text other than "0" or "1" becomes
    ''' "0" when saved.
    ''' </summary>
    Private Function ConvertBoolToBoolNum(ByVal boolValue As Boolean) As String
        If boolValue Then
            Return "1"
        End If

        Return "0"

    End Function

    ''' <summary>
    ''' Clears the grid and adds one row per list entry in list order, then appends two fixed rows
    ''' that are not in the list. The row counter always equals the index of the row just added.
    ''' </summary>
    Private Sub UpdateView()

        Dim val() As Object = {"", "", "", "", "", "", "", "", "", "", "", "", ""}
        Dim row As Integer = 0

        ObjectExDataGridView.Rows.Clear()
        For Each orec As ObjRec In mObjList
            ObjectExDataGridView.Rows.Add()
            UpdateViewLine(orec, ObjectExDataGridView.Rows(row))
            row += 1
        Next

        ' This display-only row is never added to mObjList, so SaveData never writes it.
        Dim objrec1 As New ObjRec
        With objrec1
            .Type = "DEV"
            .MemberNo = "xx"
            .UseFlag = True
            .ObjectName = My.Resources.MSG93000991
            .COV = False
            .COVNo = ""
            .COVIncrement = ""
            .EventNotification = False
            .NcClassId = ""
            .OffNormal = False
            .Fault = False
            .Normal = False
            .NotifyType = ""
        End With
        ObjectExDataGridView.Rows.Add()
        ' The checkbox must be disabled before UpdateViewLine runs, because UpdateViewLine reads
        ' Enabled to decide whether to fill columns 5 to 7. The double-click handler also reads
        ' Enabled, to refuse the dialog.
        CType(Me.ObjectExDataGridView.Rows(row).Cells(0), DataGridViewFlatCheckBoxCell).Enabled = False
        UpdateViewLine(objrec1, ObjectExDataGridView.Rows(row))
        row += 1


        ' Second fixed row, built the same way as the first but with type "CLS".
        Dim objrec2 As New ObjRec
        With objrec2
            .Type = "CLS"
            .MemberNo = "xx"
            .UseFlag = True
            .ObjectName = My.Resources.MSG93000992
            .COV = False
            .COVNo = ""
            .COVIncrement = ""
            .EventNotification = False
            .NcClassId = ""
            .OffNormal = False
            .Fault = False
            .Normal = False
            .NotifyType = ""
        End With
        ObjectExDataGridView.Rows.Add()
        CType(Me.ObjectExDataGridView.Rows(row).Cells(0), DataGridViewFlatCheckBoxCell).Enabled = False
        UpdateViewLine(objrec2, ObjectExDataGridView.Rows(row))
        row += 1
    End Sub

    ''' <summary>
    ''' Writes one record into a grid row: the flag in column 0, the display text in column 1, the
    ''' COV and event columns, and the hidden key columns, then recolours the row. Column 1 is built
    ''' as type, underscore, code, space and name. Example: type "AI", class "0" and member "09"
    ''' give code "01" plus "09" padded to "xx09", so the cell shows "AI_01xx09" followed by the
    ''' name.
    ''' </summary>
    Private Sub UpdateViewLine(ByVal rec As ObjRec, ByVal row As DataGridViewRow)

        Dim value As String = String.Empty

        row.Cells(0).Value = rec.UseFlag

        If rec.Type = "CAL" Then
            value = "xxxxxx"

        ElseIf rec.Type = "SCH" Then
            value = "xxxxxx"

        ElseIf rec.MemberNo = "81" Then
            value = "xx99" & rec.MemberNo

        ElseIf rec.MemberNo = "xx" Then
            value = "xxxx" & rec.MemberNo
        Else

            ' Class "1", any unlisted class, and classes 2 and 3 with a member other than "00" or
            ' "01" all leave the code empty. Class 4 with member "40" gives "41mm40".
            Select Case rec.ObjClass
                Case "0"
                    If rec.MemberNo.Equals("48") Then
                        value = "0100" & rec.MemberNo
                    Else
                        value = "01" & rec.MemberNo.PadLeft(4, "x"c)
                    End If


                Case "1"
                Case "2"
                    If rec.MemberNo = "00" Then
                        value = "21xx" & rec.MemberNo
                    ElseIf rec.MemberNo = "01" Then
                        value = "2199" & rec.MemberNo
                    End If

                Case "3"

                    If rec.MemberNo = "00" Then
                        value = "31xx" & rec.MemberNo
                    ElseIf rec.MemberNo = "01" Then
                        value = "3199" & rec.MemberNo
                    End If

                Case "4"
                    value = "41mm" & rec.MemberNo
                Case "6"
                    value = "61aa" & rec.MemberNo
                Case "7"
                    value = "71tt" & rec.MemberNo
                Case "8"
                    value = "81xx" & rec.MemberNo

                Case "9"
                    value = "91uu" & rec.MemberNo
            End Select

        End If

        ' Resolves the name from resources first and falls back to the stored ObjectName when the
        ' lookup returns nothing or an empty string.
        Dim objname As String = Me.GetObjNameFromResource(rec.MemberNo, rec.ObjClass, rec.Type)
        If objname Is Nothing OrElse objname.Length = 0 Then
            objname = rec.ObjectName
        End If

        row.Cells(1).Value = String.Format("{0}_{1} {2}", rec.Type, value, objname)

        ' The COV number is shown only when COV is on. The increment is shown only for AI and AV
        ' types.
        If rec.COV Then
            row.Cells(2).Value = rec.COVNo

            Select Case rec.Type
                Case "AI", "AV"
                    row.Cells(3).Value = rec.COVIncrement
                Case Else
                    row.Cells(3).Value = String.Empty
            End Select
        Else
            row.Cells(2).Value = String.Empty
            row.Cells(3).Value = String.Empty
        End If


        ' The class id and notify type are shown only when event notification is on.
        ' ChangeBackColor greys columns 4 to 8 when column 8 is empty.
        If rec.EventNotification Then
            row.Cells(4).Value = rec.NcClassId
            row.Cells(8).Value = rec.NotifyType
        Else
            row.Cells(4).Value = String.Empty
            row.Cells(8).Value = String.Empty
        End If

        ' Columns 5 to 7 receive the text "True" or "False" only on enabled rows. The fixed rows
        ' keep whatever those cells already held.
        If CType(row.Cells(0), DataGridViewFlatCheckBoxCell).Enabled Then
            row.Cells(5).Value = rec.OffNormal.ToString
            row.Cells(6).Value = rec.Fault.ToString
            row.Cells(7).Value = rec.Normal.ToString
        End If

        ' The key columns are filled before ChangeBackColor, which reads columns 0, 2 and 8 as
        ' they were written above.
        row.Cells(9).Value = rec.MemberNo
        row.Cells(10).Value = objname
        row.Cells(11).Value = rec.ObjClass
        row.Cells(12).Value = rec.Type

        ChangeBackColor(row)

    End Sub

    ''' <summary>
    ''' Builds a resource key from the class and member number. Example: class "0" and member "09"
    ''' give "MSG93000" + "0" + "09". ResourceManager.GetString returns Nothing for a key it does
    ''' not have, which the caller treats like an empty name. Any exception also yields an empty
    ''' string.
    ''' </summary>
    Private Function GetObjNameFromResource(ByVal memno As String, ByVal objclass As String, ByVal objtype As String) As String
        Try

            If objtype = "CAL" Then
                Return My.Resources.ResourceManager.GetString("MSG93000900")
            ElseIf objtype = "SCH" Then
                Return My.Resources.ResourceManager.GetString("MSG93000901")
            Else
                Return My.Resources.ResourceManager.GetString("MSG93000" & objclass & memno)
            End If

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

#Region "IFormAccess メンバ"

    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property

    ''' <summary>
    ''' Clears the stored records, then adds one element per list entry, converting flags back to
    ''' "0"/"1". On the first failed add, it warns and returns False; the entries added before that
    ''' stay stored, later entries are not added, and mModified stays True. The fixed grid rows are
    ''' never written.
    ''' </summary>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData

        mIFDatAcc.ClearObjectRecords()

        For Each rec As ObjRec In mObjList

            Dim actrec As New ObjectRecordElement
            actrec.Type.Value = rec.Type
            actrec.ObjectClass.Value = rec.ObjClass
            actrec.MemberNo.Value = rec.MemberNo
            actrec.UseFlag.Value = ConvertBoolToBoolNum(rec.UseFlag)
            actrec.ObjectName.Value = rec.ObjectName
            actrec.COV.Value = ConvertBoolToBoolNum(rec.COV)
            actrec.COVNo.Value = rec.COVNo
            actrec.COVIncrement.Value = rec.COVIncrement
            actrec.EventNotification.Value = ConvertBoolToBoolNum(rec.EventNotification)
            actrec.NcClassId.Value = rec.NcClassId
            actrec.OffNormal.Value = ConvertBoolToBoolNum(rec.OffNormal)
            actrec.Fault.Value = ConvertBoolToBoolNum(rec.Fault)
            actrec.Normal.Value = ConvertBoolToBoolNum(rec.Normal)
            actrec.NotifyType.Value = rec.NotifyType

            If Not mIFDatAcc.AddObjectRecord(actrec) Then
                MessageBox.Show(String.Format("AddObjectRecords Operation Failed. Type={0} MemberNo={1}", actrec.Type, actrec.MemberNo), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False

            End If
        Next

        ' Only a complete save clears the unsaved flag and raises the saved flag for the host.
        mModified = False
        mFormModified = True

        Return True

    End Function
#Region "Form Validate"

    ''' <summary>
    ''' Always returns True, so OKButton always goes on to save.
    ''' </summary>
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Return True
    End Function

#End Region
#End Region

    ''' <summary>
    ''' SaveData's result is not checked here; a failure has already been reported by its own
    ''' message box.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If Not Me.IsRightInputValues Then
            Exit Sub
        End If

        SaveData()

    End Sub

    ''' <summary>
    ''' Reloads from the data-access object, discarding every edit made since the last load.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        LoadData()
    End Sub

#Region "IFormAccess メンバ"

    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get

            Return mFormModified
        End Get
    End Property

    ''' <summary>
    ''' Lets the host clear both flags after it has dealt with a save.
    ''' </summary>
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        mFormModified = False
        mModified = False
    End Sub

#End Region

    Private Sub CheckCalendarObj()

    End Sub

    Private Sub CheckSchduleObj()

    End Sub

    Private Sub ObjectExDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ObjectExDataGridView.CellContentClick

    End Sub


End Class

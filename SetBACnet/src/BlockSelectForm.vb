''' <summary>
''' Shows a dialog in which the user picks numbers from 1 to 50, laid out as a grid of clickable
''' labels 10 wide and 5 high. The constructor keeps three lists from the caller. The Load handler
''' uses them to give each label a starting state (selected, free or unavailable), stores that state
''' in the label's Tag, and ChangeNoColor paints the label to match. Clicking a label switches it
''' between selected and free; clicking an unavailable label changes nothing. OK copies the selected
''' numbers into SelectedAddressArr and closes with DialogResult.OK, while the other button closes
''' with Cancel and leaves that list empty.
''' </summary>
Public Class BlockSelectForm

    ''' <summary>
    ''' Indexed as (column, row). ReDim makes it 11 by 6, but only columns 0 to 9 and rows 0 to 4
    ''' are filled.
    ''' </summary>
    Private Lbls(,) As Label
    Private mLabelArr As New List(Of Label)
    ''' <summary>
    ''' Upper limit on how many labels Label_Click lets be selected at once.
    ''' </summary>
    Private Const MAX_SELECTED As Integer = 50

    'データ
    Private mAddressArr As List(Of Integer)
    Private mUsedGrp As List(Of Integer)
    Private mEnableno As List(Of Integer)
    ''' <summary>
    ''' Filled only by SetSelectedLabels when OK is pressed, and exposed through SelectedAddressArr.
    ''' </summary>
    Private mSelectedArr As New List(Of Integer)

  
    '色
    Private Const SELECT_ON As Integer = 0
    Private Const SELECT_OFF As Integer = 1
    Private Const SELECT_ERR As Integer = 2

    ' コンストラクタ（引数有り）
    Public Sub New(ByVal title As String, ByVal blockName As String, ByVal address As List(Of Integer), ByVal usedgrp As List(Of Integer), ByVal enableno As List(Of Integer), ByVal grpno As Integer)
        InitializeComponent()
        With Me
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            .BackColor = FormColors.FormBack
        End With

        FormSettings.SetFormClientSize(NGButton)
        Me.Text = title
        Me.NoLabel.Text = "No." + grpno.ToString + " " + blockName '追加

        ' These lists are kept by reference and read only in the Load handler to set each label's
        ' starting state.
        mAddressArr = address
        mUsedGrp = usedgrp
        mEnableno = enableno

    End Sub

    '********************************************************************************
    '       フォーム初期化
    '       (引数) sender   : このオブジェクトを発生させたオブジェクト
    '              e        : イベント発生時の状態
    '********************************************************************************
    Private Sub ICSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormSettings.SetSubTitle(NoLabel, 0)

        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)

        '全ての番号（Label）の表示
        ReDim Lbls(10, 5)
        ' Numbers run 1 to 50 across each row before moving down. For example, row 1, column 2
        ' gets number 13.
        Dim cnt As Integer = 1
        For row As Integer = 0 To 4
            For col As Integer = 0 To 9
                Dim lbl As New Label()
                Lbls(col, row) = lbl
                AddressPanel.Controls.Add(lbl)
                AddHandler lbl.Click, AddressOf Label_Click
                With lbl
                    .Text = cnt
                    .Cursor = Cursors.Hand
                    .TextAlign = ContentAlignment.MiddleCenter
                    .BackColor = Color.LightGray
                    .Size = New Size(30, 20)
                    ' Each cell steps 33 pixels across and 25 down, so column 2, row 1 sits at
                    ' (66, 25).
                    .Location = New Point(col * (.Size.Width + 3), row * (.Size.Height + 5))
                End With
                ' A number already in the address list starts selected, even if it is not enabled
                ' or is in use. Any other number is free only if it is enabled and not in use;
                ' otherwise it is unavailable.
                If mAddressArr.Contains(cnt) = True Then
                    lbl.Tag = SELECT_ON
                Else
                    If mEnableno.Contains(cnt) = True Then
                        If mUsedGrp.Contains(cnt) = True Then
                            lbl.Tag = SELECT_ERR
                        Else
                            lbl.Tag = SELECT_OFF
                        End If
                    Else
                        lbl.Tag = SELECT_ERR
                    End If
                End If
                ChangeNoColor(lbl)
                mLabelArr.Add(lbl)
                cnt += 1
            Next
        Next

    End Sub

    Public ReadOnly Property SelectedAddressArr As List(Of Integer)
        Get
            Return mSelectedArr
        End Get
    End Property

    '********************************************************************************
    '        レジスタナンバークリック
    '       (引数) sender   : このオブジェクトを発生させたオブジェクト
    '              e        : イベント発生時の状態
    '********************************************************************************
    Private Sub Label_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim selectedLabel As Label = CType(sender, Label)


        ' Selected labels always clear. A free label becomes selected only while fewer than
        ' MAX_SELECTED labels are selected. Unavailable labels keep their state.
        Select Case CType(selectedLabel.Tag, Integer)
            Case SELECT_ON
                selectedLabel.Tag = SELECT_OFF
            Case SELECT_OFF
                Dim cnt As Integer = 0
                For Each item In mLabelArr
                    ' The literal 0 here is SELECT_ON.
                    If CType(item.Tag, Integer) = 0 Then
                        cnt += 1
                    End If
                Next
                If (cnt < MAX_SELECTED) Then
                    selectedLabel.Tag = SELECT_ON
                End If
            Case SELECT_ERR

        End Select
        ' Repaints after every click, including one that left the state unchanged.
        ChangeNoColor(selectedLabel)
    End Sub

    '********************************************************************************
    '       レジスタナンバーカラー変更
    '       (引数) sender   : このオブジェクトを発生させたオブジェクト
    '********************************************************************************
    Private Sub ChangeNoColor(ByVal sender As Label)

        Select Case CType(sender.Tag, Integer)
            Case SELECT_ON
                sender.BackColor = FormColors.AddressSelectONColor
            Case SELECT_OFF
                sender.BackColor = FormColors.AddressSelectOFFColor
            Case SELECT_ERR
                sender.BackColor = FormColors.AddressSelectERRColor
        End Select
    End Sub

    '********************************************************************************
    '        OKボタンクリック
    '       (引数) sender   : このオブジェクトを発生させたオブジェクト
    '              e        : イベント発生時の状態
    '********************************************************************************
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        '選択されたラベルのテキストをコレクションに格納
        SetSelectedLabels()

        'フォームの呼び出し元に戻る
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends numbers in grid order, so the result is in ascending order. The list is never
    ''' cleared first, so each extra call would add the numbers again.
    ''' </summary>
    Private Sub SetSelectedLabels()

        For Each item In mLabelArr
            If CType(item.Tag, Integer) = 0 Then
                ' Text was set from an integer in the Load handler, so converting it back gives
                ' the label's number.
                mSelectedArr.Add(CType(item.Text, Integer))
            End If
        Next

    End Sub

    '********************************************************************************
    '        NGボタンクリック
    '       (引数) sender   : このオブジェクトを発生させたオブジェクト
    '              e        : イベント発生時の状態
    '********************************************************************************
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        'フォームの呼び出し元に戻る
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

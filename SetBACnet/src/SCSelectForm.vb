''' <summary>
''' Shows a dialog where the user picks addresses for one group from a grid of cells 201 to 250 plus
''' a separate 0 cell. Each cell is coloured by whether the group already uses it. The constructor
''' stores the group, the per-address group lists and the device's own address, and works out how
''' many picks remain. Load builds the grid and sets each cell's state in its Tag, clicks toggle
''' that state within the limit, and OK gathers the cells still on into SelectedAddressArr for the
''' caller to read after DialogResult OK.
''' </summary>
Public Class SCSelectForm

#Region " Fields "
    ''' <summary>
    ''' Filled on Load as Lbls(rowCnt, columnCnt); only the first ten by five slots are used, and
    ''' the zero cell takes its position from Lbls(9, 0).
    ''' </summary>
    Private Lbls(,) As System.Windows.Forms.Label
    ''' <summary>
    ''' Every clickable cell, the 50 grid labels then ZeroLabel; both the click-time count and the
    ''' OK-time collection walk this list.
    ''' </summary>
    Private mLabelArr As New List(Of Label)

    Private Const MAX_SELECTED As Integer = 4   '１グループからの選択可能数(制限値)
    Private Const MAX_RCSCSELECTED As Integer = 4

    Private mMaxSelectednum As Integer    '１グループからの選択可能数
    ''' <summary>
    ''' Indexed by address, each entry lists the group numbers that include that address; indexes 0,
    ''' 101 to 200 and 201 to 250 are read, so the array must reach at least index 250.
    ''' </summary>
    Private mAddressArr() As List(Of Integer)   '全てのSC,RCSCのGroup選択
    Private mSelectedGrp As Integer 'グループの番号
    Private mSelectedArr As New List(Of Integer)    '選択されたSCのMNET
    Private mMnetAdrs As Integer

    ''' <summary>
    ''' Tag values kept on each cell: on, off, and a locked state used for the device's own address.
    ''' </summary>
    Private Const SELECT_ON As Integer = 0
    Private Const SELECT_OFF As Integer = 1
    Private Const SELECT_ERR As Integer = 2

#End Region

#Region " Constuctors "
    Public Sub New(ByVal selectedGroupNo As Integer, ByVal addressArray() As List(Of Integer), ByVal BMADAPTERMnetAddress As Integer)
        InitializeComponent()
        With Me
            .BackColor = FormColors.FormBack
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            FormSettings.SetFormClientSize(Me.NGButton)
            Me.GroupNameLabel.Text &= " " & selectedGroupNo.ToString
        End With

        mSelectedGrp = selectedGroupNo
        mAddressArr = addressArray
        ' Picks left for this group, e.g. if the group already appears in two of addresses 101 to
        ' 200, this is 4 - 2 = 2.
        mMaxSelectednum = MAX_SELECTED - GetMyGroupOtherSelectedCount()

        mMnetAdrs = BMADAPTERMnetAddress
    End Sub
#End Region

#Region " Methods "
    '他のGoupで選択されている数をカウントする
    Private Function GetMyGroupOtherSelectedCount() As Integer
        Dim count As Integer = 0
        ' Counts how many addresses in 101 to 200 already include this group; each one uses up
        ' part of the shared limit of four.
        For i As Integer = 101 To 200 Step 1
            If mAddressArr(i).Contains(mSelectedGrp) Then
                count += 1
            End If
        Next
        Return count
    End Function

    Private Sub SCSelectForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormSettings.SetButtonDisp(Me.OKButton)
        FormSettings.SetButtonDisp(Me.NGButton)
        FormSettings.SetSubTitle(Me.GroupNameLabel, 0)
        '---------------------------
        'ラベルコントロールを動的に生成する
        '---------------------------
        ReDim Lbls(10, 5)
        Dim mnet As Integer = 201
        ' The inner loop steps across and the outer loop steps down, so the first row reads 201 to
        ' 210; e.g. rowCnt 3, columnCnt 2 gives text 224 at X 99, Y 75, and the 25 pixel offset
        ' leaves room at the top for the zero cell.
        For columnCnt As Integer = 0 To 4 Step 1
            For rowCnt As Integer = 0 To 9 Step 1
                Dim panelLabel As New Label()
                Lbls(rowCnt, columnCnt) = panelLabel
                Me.AddressPanel.Controls.Add(panelLabel)    'ラベルをパネル上に配置する

                '各Labelのイベント登録
                AddHandler panelLabel.Click, AddressOf Label_Click

                With panelLabel
                    .Text = mnet
                    .Cursor = Cursors.Hand
                    .TextAlign = ContentAlignment.MiddleCenter
                    .BackColor = Color.LightGray
                    .Size = New Size(30, 20)
                    .Location = New Point(rowCnt * (.Size.Width + 3), columnCnt * (.Size.Height + 5) + 25)
                End With
                mnet += 1

                '*******************************************************************************
                '選択状態によって表示を変える(色で区別できるようにする)
                '*******************************************************************************
                With panelLabel
                    ' Reads the address back from the text just set, through the implicit string
                    ' to integer conversion.
                    Dim mynet As Integer = .Text
                    ' The device's own address is locked as SELECT_ERR, and clicks leave that
                    ' state unchanged, so it can never be chosen.
                    If Me.mMnetAdrs <> mynet Then
                        '自分のデバイスではない場合-選択されていない場合
                        If Me.mAddressArr(mynet).Count < 1 Then
                            .Tag = SELECT_OFF   '黒
                        Else
                            If Me.mAddressArr(mynet).Contains(mSelectedGrp) Then
                                .Tag = SELECT_ON    '白
                            Else
                                .Tag = SELECT_OFF   '黒
                            End If
                        End If
                    Else
                        .Tag = SELECT_ERR
                    End If  '自分のデバイスの場合
                    ChangeNoColor(panelLabel)   'Colorの調整
                End With
                mLabelArr.Add(panelLabel)
            Next
        Next
        '-ZeroLabel
        With Me.ZeroLabel
            .Text = "0"
            .Cursor = Cursors.Hand
            .AutoSize = False
            .TextAlign = ContentAlignment.MiddleCenter
            .BackColor = Color.DarkGray
            .Size = New Size(30, 20)
            ' Places the zero cell above the last grid column, at X 297 and Y 0.
            .Location = New Point(Lbls(9, 0).Left, 0)
        End With

        'セルのtag情報を変えておく
        If Me.mMnetAdrs <> 0 Then
            If Me.mAddressArr(0).Count < 1 Then
                Me.ZeroLabel.Tag = SELECT_OFF
            Else
                'tag情報を調べて
                If Me.mAddressArr(0).Contains(mSelectedGrp) Then
                    Me.ZeroLabel.Tag = SELECT_ON
                Else
                    Me.ZeroLabel.Tag = SELECT_OFF
                End If
            End If
        Else
            Me.ZeroLabel.Tag = SELECT_ERR
        End If
        ChangeNoColor(Me.ZeroLabel)
        mLabelArr.Add(Me.ZeroLabel)
    End Sub

    '選択済みアドレス一覧
    Public ReadOnly Property SelectedAddressArr() As Integer()
        Get
            ' Returns a new array built from the list, filled only once OK has been pressed.
            Return mSelectedArr.ToArray()
        End Get
    End Property
#End Region

#Region " Events. "
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        '選択済みを集計する
        SetSelectedLabels()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '選択できたら色を変える
    Private Sub Label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeroLabel.Click
        Dim tmpLbl As Label = DirectCast(sender, Label)
        Select Case CInt(tmpLbl.Tag)
            Case SELECT_ON
                tmpLbl.Tag = SELECT_OFF
            Case SELECT_OFF
                '選択済みより選択数が少ない場合
                Dim selectedCount As Integer = 0
                ' Counts the cells currently on, including ones already on since Load.
                For Each lbl As Label In mLabelArr
                    If CInt(lbl.Tag) = SELECT_ON Then
                        selectedCount += 1
                    End If
                Next
                ' With mMaxSelectednum at 2 and two cells on, the click is ignored and the cell
                ' stays off; turning a cell off always succeeds.
                If selectedCount < MAX_SELECTED AndAlso selectedCount < Me.mMaxSelectednum Then
                    tmpLbl.Tag = SELECT_ON
                End If
            Case SELECT_ERR
                '何もしない
        End Select
        ChangeNoColor(tmpLbl)
    End Sub

    Private Sub ChangeNoColor(ByVal sender As Label)
        Select Case CInt(sender.Tag)
            Case SELECT_ON
                sender.BackColor = FormColors.AddressSelectONColor
            Case SELECT_OFF
                sender.BackColor = FormColors.AddressSelectOFFColor
            Case SELECT_ERR
                sender.BackColor = FormColors.AddressSelectERRColor
        End Select
    End Sub

    '選択数を集計する
    Private Sub SetSelectedLabels()
        ' Adds each on cell's address in grid order, with 0 last when it is selected.
        For Each tmplbl As Label In Me.mLabelArr
            If CInt(tmplbl.Tag) = SELECT_ON Then
                Me.mSelectedArr.Add(CInt(tmplbl.Text))
            End If
        Next
    End Sub

    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class

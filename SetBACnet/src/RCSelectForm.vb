''' <summary>
''' Shows one group's addresses as a clickable grid of labels numbered 101 to 200, so the user can
''' pick which of them belong to that group. addressArray is indexed by address, and each entry
''' lists the group numbers already using that address; it needs at least 251 entries because
''' indices 0 and 101 to 250 are read. Each label's Tag holds its state: ON if this group already
''' uses the address, OFF if no group does, ERR if only other groups do. Clicks toggle between ON
''' and OFF within a selection limit. OK collects the ON addresses into SelectedAddressArr.
''' </summary>
Public Class RCSelectForm

    Private Lbls(,) As Label
    Private mLabelArr As New List(Of Label)

#Region "CONSTANT"
    Private Const MAX_SELECTED As Integer = 2
    Private Const MAX_RCSCSELECTED As Integer = 4
#End Region

    Private mMaxSelectednum As Integer
    Private mAddressArr() As List(Of Integer)
    Private mSelectedGrp As Integer
    Private mSelectedArr As New List(Of Integer)

    Private Const SELECT_ON As Integer = 0
    Private Const SELECT_OFF As Integer = 1
    Private Const SELECT_ERR As Integer = 2


    Public Sub New(ByVal selectedGroupNo As Integer, ByVal addressArray() As List(Of Integer))

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .BackColor = FormColors.FormBack
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Call FormSettings.SetFormClientSize(Me.NGButton)
            .NoLabel.Text = selectedGroupNo.ToString
            .GroupNameLabel.Text &= " " & selectedGroupNo.ToString
        End With

        mSelectedGrp = selectedGroupNo
        mAddressArr = addressArray

        ' The limit counts only this group's uses outside the grid. For example, a group found in
        ' index 0 and in 205 gives 4 - 2 = 2. A group found four or more times gives zero or
        ' below, so no label can be switched ON.
        mMaxSelectednum = MAX_RCSCSELECTED - GetMyGroupOtherSelectedCount()
    End Sub

    Private Function GetMyGroupOtherSelectedCount() As Integer
        Dim ret As Integer = 0

        ' Index 0 and indices 201 to 250 are checked; 101 to 200 are left out because the grid
        ' itself shows those.
        If mAddressArr(0).Contains(mSelectedGrp) Then ret += 1
        For i As Integer = 201 To 250
            If mAddressArr(i).Contains(mSelectedGrp) Then ret += 1
        Next

        Return ret
    End Function

    Private Sub RCSelectForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call FormSettings.SetButtonDisp(Me.OKButton)
        Call FormSettings.SetButtonDisp(Me.NGButton)

        Call FormSettings.SetSubTitle(Me.GroupNameLabel, 0)

        ReDim Lbls(10, 10)
        '101だから
        Dim cnt As Integer = 101
        Dim stack As Integer = 0
        For i As Integer = 0 To 9
            ' From row 5 onward (addresses 151 to 200) every label moves 15 pixels lower. For
            ' example, column 2 of row 6 is placed at x = 2*33 = 66 and y = 6*25 + 15 = 165.
            If i = 5 Then stack = 15 '16は間隔があるのよ、、なのでイレギュラーで15
            For j As Integer = 0 To 9
                '##以下 Designer ##
                Dim lbl As New Label
                Lbls(j, i) = lbl
                Me.AddressPanel.Controls.Add(lbl)
                AddHandler lbl.Click, AddressOf Label_Click
                With lbl
                    .Text = cnt
                    .Cursor = Cursors.Hand
                    .TextAlign = ContentAlignment.MiddleCenter
                    .BackColor = Color.LightGray
                    .AutoSize = False
                    .Size = New Size(30, 20)
                    .Location = New Point(j * (.Size.Width + 3), i * (.Size.Height + 5) + stack)
                    cnt += 1
                End With
                '##以上 Designer ##
                Dim tmp As Integer = CInt(lbl.Text)
                ' An address with no groups is free (OFF). One that lists this group starts as ON.
                ' One that lists only other groups is ERR and cannot be clicked into another
                ' state.
                If mAddressArr(tmp).Count < 1 Then
                    lbl.Tag = SELECT_OFF
                Else
                    If mAddressArr(tmp).Contains(mSelectedGrp) Then
                        lbl.Tag = SELECT_ON
                    Else
                        lbl.Tag = SELECT_ERR
                    End If
                End If
                Call ChangeNoColor(lbl)
                mLabelArr.Add(lbl)
            Next
        Next

        ' Lbls(9, 9) is address 200, the bottom-right label, so the panel is made to end exactly
        ' at its right and bottom edges.
        With Me.Lbls(9, 9)
            AddressPanel.Size = New Size(.Location.X + .Size.Width, .Location.Y + .Size.Height)
        End With

        With NGButton
            ' The Cancel button is placed 16 pixels below the panel, with its right edge lined up
            ' with the panel's. OK sits 8 pixels to its left, and the client size is recalculated
            ' after this.
            .Location = New Point(Me.AddressPanel.Left + Me.AddressPanel.Width - .Width, Me.AddressPanel.Top + Me.AddressPanel.Height + 16)
        End With
        With OKButton
            .Location = New Point(Me.NGButton.Left - .Width - 8, Me.NGButton.Top)
        End With
        Call FormSettings.SetFormClientSize(Me.NGButton)
    End Sub
    Public ReadOnly Property SelectedAddressArr() As Integer()
        Get
            ' This stays empty unless OK was clicked, so after Cancel it returns an empty array.
            Return mSelectedArr.ToArray
        End Get
    End Property
    Private Sub BtnOK_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        Call SetSelectedLabels()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Label_Click(sender As Object, e As EventArgs)
        Dim lbl As Label = CType(sender, Label)

        ' ON always turns OFF. OFF turns ON only while the number of ON labels, including those ON
        ' since load, is below both 2 and mMaxSelectednum. For example, with a limit of 1 and one
        ' label ON, cnt = 1 is not below 1, so the click changes nothing.
        Select Case CInt(lbl.Tag)
            Case SELECT_ON
                lbl.Tag = SELECT_OFF
            Case SELECT_OFF
                Dim cnt As Integer = 0
                For Each m As Label In mLabelArr
                    If CInt(m.Tag) = SELECT_ON Then cnt += 1
                Next
                If cnt < MAX_SELECTED AndAlso cnt < mMaxSelectednum Then lbl.Tag = SELECT_ON
            Case SELECT_ERR
                '何もしない
        End Select

        ' The colour must be refreshed after every change to the Tag, because the state is shown
        ' only by the label's colour.
        Call ChangeNoColor(lbl)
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
    Private Sub SetSelectedLabels()
        For Each lbl As Label In mLabelArr
            If CInt(lbl.Tag) = SELECT_ON Then
                ' The text holds the address. mLabelArr is in creation order, so the addresses
                ' come out in ascending order.
                mSelectedArr.Add(CInt(lbl.Text))
            End If
        Next
    End Sub
    Private Sub NGButton_Click(sender As System.Object, e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class

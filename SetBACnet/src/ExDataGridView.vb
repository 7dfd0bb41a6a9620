' Extends DataGridView so that runs of adjacent column headers can share one caption across the
' top half of the header row, while each column keeps its own text in the bottom half. DockingCell
' holds, per starting column index, how many columns its group spans (0 for none), HeaderFull
' holds optional caption or replacement text per column, and IconList holds an optional icon per
' column. Every CellPainting call goes through JoinColumnHeader, which first raises CelPaint to
' fix the header height, then rebuilds the group layout from the current column widths and paints
' the header cell itself. HeaderSet returns the header texts with group captions substituted, and
' a width change forces a full repaint so spanning captions stay aligned.
Imports System.ComponentModel

Public Class ExDataGridView
    ''' <summary>
    ''' Indexed by column index; a column beyond the list's end or with a Nothing entry is painted
    ''' without an icon.
    ''' </summary>
    Public pIconList As New List(Of Icon) 'アイコンも利用する場合

    ''' <summary>
    ''' Pen colour for the rectangles outlined around every custom-painted header area, exposed
    ''' through BorderColor.
    ''' </summary>
    Public pEdgeColor_1 As Color = SystemColors.ControlDark

    ''' <summary>
    ''' 結合するヘッダーを設定する値　設定する値は１列目から２列分、４列目から３列分結合であれば　2,0,0,3というふうに設定　Generic.List型 
    ''' </summary>
    Public pDockHed As New List(Of Integer)

    ''' <summary>
    ''' Indexed by a group's starting column; an entry that is Nothing or empty falls back to the
    ''' header cell's own value when painted.
    ''' </summary>
    Public pHeader() As String

    Sub New()
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    ''' <summary>
    ''' Browsable(False) keeps the icon list out of the designer property grid, so it can only be
    ''' assigned from code.
    ''' </summary>
    <Browsable(False), _
       Category("カスタム"), _
       Description("列ヘッダに表示するアイコンリスト。必要ない列は空のICONを設定してください。")> _
    Public Property IconList() As List(Of Icon)
        Get
            Return pIconList
        End Get
        Set(ByVal value As List(Of Icon))
            pIconList = value
        End Set
    End Property
    <Category("カスタム"), _
      Description("境界線のカラー")> _
     Public Property BorderColor() As Color
        Get
            Return pEdgeColor_1
        End Get
        Set(ByVal value As Color)
            pEdgeColor_1 = value
        End Set
    End Property

    ''' <summary>
    ''' 結合するヘッダーを設定する値　設定する値は１列目から２列分、４列目から３列分結合であれば　2,0,0,3というふうに設定　Generic.List型 
    ''' </summary>
    <Category("カスタム"), _
    Description("結合するヘッダーを設定する値　設定する値は１列目から２列分、４列目から３列分結合であれば　2,0,0,3というふうに設定  Generic.List型 ")> _
    Public Property DockingCell() As List(Of Integer)
        Get
            Return pDockHed
        End Get
        Set(ByVal value As List(Of Integer))
            pDockHed = value
        End Set
    End Property

    ''' <summary>
    ''' 上部ヘッダーテキストです　1列目から２列分結合した部分のテキストを"Ａ"４列目から３列分結合させた部分のテキストを"Ｂ"とする場合　Ａ、空白、空白、Ｂ　というふうに設定　空白に設定している列は元のヘッダーテキストが表示される　
    ''' </summary>
    <Category("カスタム"), _
    Description("上部ヘッダーテキストです 1列目から２列分結合した部分のテキストを""Ａ""４列目から３列分結合させた部分のテキストを""Ｂ""とする場合　Ａ、空白、空白、Ｂ　というふうに設定　空白に設定している列は元のヘッダーテキストが表示される")> _
    Public Property HeaderFull() As String()
        Get
            ' The same array is read both by HeaderSet and by the painting code, so it can be
            ' replaced at any time and is picked up on the next repaint.
            Return pHeader
        End Get
        Set(ByVal value As String())
            pHeader = value
        End Set
    End Property

    Private Sub Me_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Me.CellPainting

        ' All header painting is routed through JoinColumnHeader, which ignores body cells and row
        ' headers and leaves them to the default painting.
        JoinColumnHeader(e, pDockHed)

    End Sub


    ''' <summary>
    ''' 戻り値配列から使用しない部分を省いて表示するArray
    ''' </summary>
    Public Function HeaderSet() As ArrayList
        ' Starts from every column's own header text, so columns outside any group keep their
        ' text.
        Dim HeaderText As New ArrayList
        Dim Headercell As New ArrayList
        For i As Integer = 0 To Me.ColumnCount - 1
            HeaderText.Add(Me.Columns(i).HeaderText)
        Next
        Dim s As Integer
        Dim e As Integer
        ' s is the starting column and DockingCell(s) the span, so a 0 entry makes the inner range
        ' s to s-1 empty and changes nothing. With DockingCell 2,0,0,3 and HeaderFull
        ' "A","","","B", positions 0 and 1 become "A" and positions 3 to 5 become "B".
        For s = 0 To Me.DockingCell.Count - 1
            For e = s To s + Me.DockingCell(s) - 1
                ' A span of 1 also overwrites, so an empty HeaderFull entry at such an index
                ' replaces that column's text with an empty string.
                If HeaderFull IsNot Nothing AndAlso s < HeaderFull.Length Then HeaderText.Item(e) = HeaderFull(s)
            Next
        Next
        Return HeaderText
    End Function

    Private Sub ExDataGridView_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Me.ColumnWidthChanged
        ' A group caption is as wide as the sum of several columns, so the whole grid is repainted
        ' rather than only the resized column, keeping the caption boundaries in step with the new
        ' widths.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Raised at the start of every header-cell paint; its only handler in this class adjusts the
    ''' header height.
    ''' </summary>
    Public Event CelPaint()
    Private Sub ExDataGridView_CelPaint() Handles Me.CelPaint
        Dim DcouCnt As Integer = 0
        Dim dok As Integer
        If DockingCell Is Nothing Then
            Return
        End If
        ' DcouCnt becomes 1 if any entry spans more than one column; entries of 0 or 1 leave the
        ' header height alone.
        For Each dok In DockingCell
            If dok > 1 Then
                DcouCnt = 1
            End If
        Next
        If DcouCnt = 1 Then
            ' Resizing is disabled so the fixed 34-pixel height, split into two 17-pixel halves by
            ' the painting code, cannot be changed by the user.
            Me.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            Me.ColumnHeadersHeight = 34
        End If



    End Sub

    Private Sub JoinColumnHeader(ByVal e As DataGridViewCellPaintingEventArgs, ByVal dokCell As List(Of Integer))
        ' Raised before the header checks, so the height adjustment runs for body cells as well as
        ' header cells.
        RaiseEvent CelPaint()
        If dokCell Is Nothing Then
            Return
        End If

        ' Only column header cells continue: RowIndex -1 is the header row and ColumnIndex -1 is
        ' the top-left corner cell.
        If e.ColumnIndex < 0 OrElse e.RowIndex <> -1 Then
            Return
        End If
        Dim lpHedCelLen As Hashtable = New Hashtable()
        Dim cw As Integer
        ' Keys the total width of each group by its last column index, because the caption is
        ' drawn from that last cell. With widths 80, 60, 50, 40, 70, 90 and entries 2,0,0,3, key 1
        ' holds 140 and key 5 holds 200.
        For i As Integer = 0 To dokCell.Count - 1
            cw = 0
            If Not dokCell(i) = 0 Then
                For cnt As Integer = i To i + dokCell(i) - 1
                    cw = cw + Me.Columns(cnt).Width
                Next
                lpHedCelLen(i + dokCell(i) - 1) = cw
            End If
        Next
        ' The header cell's value becomes the default text for the lower half in every branch
        ' below.
        Dim hedText As String = e.Value.ToString()
        Dim mergeStr As String
        Dim arrLastIndex As New ArrayList()
        Dim arrContainIndex As New ArrayList()
        Dim hasCellMerge As New Hashtable
        Dim hasOriginalHead As New Hashtable
        Dim ctr As Integer = 0
        ' ctr tracks the list position, which is the group's starting column, while dk is its
        ' span; groups of 1 are treated as ordinary columns.
        For Each dk As Integer In dokCell
            If dk > 1 Then
                Dim colIndex As Integer = ctr + dk - 1
                arrLastIndex.Add(colIndex)
                ' The first column's own header value is kept as the fallback caption when
                ' HeaderFull has nothing for that group.
                hasCellMerge(colIndex) = Me.Columns(ctr).HeaderCell.Value

                Dim headerLen As Integer = 0
                If Me.HeaderFull IsNot Nothing Then
                    headerLen = Me.HeaderFull.Length
                End If
                If ctr < headerLen Then
                    hasOriginalHead(colIndex) = Me.HeaderFull(ctr)
                End If
                ' Every column inside a group, including the last, is recorded so that the branch
                ' below can paint only the lower half for the earlier ones.
                For idx As Integer = ctr To ctr + dk - 1
                    arrContainIndex.Add(idx)
                Next
            End If
            ctr += 1
        Next

        Dim i_idx As Integer = e.ColumnIndex
        Dim cel_X As Integer = e.CellBounds.X
        Dim cel_Y As Integer = e.CellBounds.Y
        ' Half of the header height divides the cell into caption and column-text areas; with a
        ' height of 34 each half is 17.
        Dim cel_H As Integer = CInt(e.CellBounds.Height / 2)
        Dim cel_W As Integer = e.CellBounds.Width

        ' Created before the Try, so the Finally always disposes them, even if measuring or
        ' drawing throws.
        Dim brushW As SolidBrush = New SolidBrush(e.CellStyle.BackColor)
        Dim rect As Rectangle = New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width - 1, e.CellBounds.Height - 1)
        Dim bol_Color As SolidBrush = New SolidBrush(e.CellStyle.BackColor)
        Dim bru_grid As SolidBrush = New SolidBrush(Me.GridColor)
        Dim pen_Grid As Pen = New Pen(bru_grid)
        Dim pen_border As Pen = New Pen(Me.BorderColor)

        Dim dispRECT As Rectangle = New Rectangle(cel_X - 1, cel_Y + cel_H, cel_W, cel_H - 1)
        Dim cel_RECT As Rectangle
        Try

            ' Only the last column of a group draws the shared caption, extending it left over the
            ' earlier columns. Those columns fill only their lower half when painted, so the caption
            ' fills the upper half itself.
            If arrLastIndex.Contains(i_idx) Then
                ' The whole cell is filled first, clearing the upper half that the caption
                ' rectangle drawn below will cover.
                e.Graphics.FillRectangle(brushW, e.CellBounds)
                cel_RECT = New Rectangle(cel_X - 1, cel_Y + cel_H - 1, cel_W, cel_H)

                With e.Graphics
                    ' Measured with a 1000-pixel layout width, so long texts are sized on a single
                    ' line for the alignment calculation.
                    Dim s As SizeF = .MeasureString(hedText, e.CellStyle.Font, 1000, StringFormat.GenericDefault)
                    Dim posPoint As Integer = 0
                    Dim indentFlg As Boolean = False
                    Select Case e.CellStyle.Alignment
                        Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                            posPoint = cel_X + 2
                            indentFlg = True
                        Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter
                            ' Centres the text within this column. For example, with cel_X 100,
                            ' cel_W 80 and a text width of 30, posPoint is 100 + CInt(40 - 15) =
                            ' 125.
                            posPoint = cel_X + CInt(cel_W / 2 - s.Width / 2)
                        Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                            posPoint = cel_X + CInt(cel_W - s.Width)
                        Case Else
                            posPoint = cel_X + 2
                            indentFlg = True
                    End Select

                    'アイコンの設定リストが存在し、カラム数を超えてない場合かつnullでない場合描画する
                    If Not pIconList Is Nothing Then
                        If pIconList.Count >= 1 AndAlso pIconList.Count - 1 >= e.ColumnIndex Then
                            If pIconList(e.ColumnIndex) IsNot Nothing Then
                                If indentFlg Then
                                    ' For left alignment the text moves right by 16 pixels to make
                                    ' room for the icon. For centre and right alignment the text
                                    ' stays put and the icon sits in the 16 pixels to its left.
                                    posPoint = posPoint + 16
                                End If
                                .DrawIcon(pIconList(e.ColumnIndex), posPoint - 16, cel_Y + CInt(cel_H / 2) + CInt(cel_H - s.Height / 2))

                            End If
                        End If
                    End If

                    ' Places the column's own text in the lower half: with cel_H 17 and a text
                    ' height of 14, y is cel_Y + 8 + 10 = cel_Y + 18.
                    .DrawString(hedText, e.CellStyle.Font, Brushes.Black, CSng(posPoint), CSng(cel_Y + CInt(cel_H / 2) + CInt(cel_H - s.Height / 2)), StringFormat.GenericDefault)
                    ' White lines along the left and top edges of the lower-half box, matching the
                    ' lines drawn for the other header areas.
                    .DrawLine(Pens.White, cel_X, cel_Y + cel_H, cel_X, cel_Y + cel_H + cel_H - 1)
                    .DrawLine(Pens.White, cel_X, cel_Y + cel_H, cel_X + cel_W - 1, cel_Y + cel_H)
                End With
                ' Caption text prefers the HeaderFull entry stored for this group and falls back
                ' to the first column's header value.
                hedText = CType(hasOriginalHead(i_idx), String)
                If hedText Is Nothing OrElse hedText = "" Then
                    hedText = CType(hasCellMerge(i_idx), String)
                End If
                Dim JoinCellWidth As Integer = CType(lpHedCelLen(i_idx), Integer)
                ' Moves the caption's left edge back over the earlier columns of the group: with
                ' cel_X 300, cel_W 90 and a group width of 200, cel_X becomes 190.
                cel_X = cel_X - CInt(JoinCellWidth - cel_W)

                ' The caption box covers only the upper half, spanning the whole group width.
                dispRECT = New Rectangle(cel_X - 1, cel_Y, JoinCellWidth, cel_H - 1)

                With e.Graphics
                    .FillRectangle(brushW, New Rectangle(cel_X, cel_Y, JoinCellWidth, cel_H - 1))
                    .DrawRectangle(pen_border, dispRECT)
                    .DrawRectangle(pen_border, cel_RECT)
                    Dim s As SizeF = .MeasureString(hedText, e.CellStyle.Font, 1000, StringFormat.GenericDefault)
                    ' The caption is always centred across the full group width, whatever the cell
                    ' style's alignment.
                    .DrawString(hedText, e.CellStyle.Font, Brushes.Black, CSng(cel_X + CInt(JoinCellWidth / 2 - s.Width / 2)), _
                              CSng(cel_Y + CInt(cel_H / 2 - s.Height / 2)), StringFormat.GenericDefault)

                    .DrawLine(Pens.White, cel_X, cel_Y + 1, cel_X, cel_Y + cel_H - 1)
                    .DrawLine(Pens.White, cel_X, cel_Y + 1, cel_X + JoinCellWidth - 1, cel_Y + 1)
                End With

                ' Handled suppresses the default header painting, which would otherwise draw over
                ' the custom layout.
                e.Handled = True
            Else
                ' Columns that belong to no group get a single full-height box.
                If Not arrContainIndex.Contains(i_idx) Then
                    e.Graphics.FillRectangle(brushW, e.CellBounds)
                    ' cel_H * 2 rather than the cell height, so with an odd height the box stops
                    ' one pixel short of the bottom of the cell.
                    dispRECT = New Rectangle(cel_X - 1, cel_Y, cel_W, cel_H * 2 - 1)
                    e.Graphics.DrawRectangle(pen_border, dispRECT)
                    Dim headerLen As Integer = 0
                    If Me.HeaderFull IsNot Nothing Then
                        headerLen = Me.HeaderFull.Length
                    End If

                    ' HeaderFull can override the text of an ungrouped column too; an empty entry
                    ' keeps the cell's own value.
                    Dim tmpHead As String = Nothing
                    If i_idx < headerLen Then
                        tmpHead = Me.HeaderFull(i_idx)
                    End If
                    If Not tmpHead Is Nothing AndAlso Not tmpHead = "" Then
                        hedText = tmpHead
                    Else
                        hedText = CType(e.Value, String)
                    End If

                    With e.Graphics
                        Dim s As SizeF = .MeasureString(hedText, e.CellStyle.Font, 1000, StringFormat.GenericDefault)
                        Dim posPoint As Integer = 0
                        Dim indentFlg As Boolean = False
                        Select Case e.CellStyle.Alignment
                            Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                                posPoint = cel_X + 2
                                indentFlg = True
                            Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter
                                posPoint = cel_X + CInt(cel_W / 2 - s.Width / 2)
                            Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                                posPoint = cel_X + CInt(cel_W - s.Width)
                            Case Else
                                posPoint = cel_X + 2
                                indentFlg = True
                        End Select

                        'アイコンの設定リストが存在し、カラム数を超えてない場合かつnullでない場合描画する
                        If Not pIconList Is Nothing Then
                            If pIconList.Count >= 1 AndAlso pIconList.Count - 1 >= e.ColumnIndex Then
                                If pIconList(e.ColumnIndex) IsNot Nothing Then
                                    If indentFlg Then
                                        posPoint = posPoint + 16
                                    End If
                                    .DrawIcon(pIconList(e.ColumnIndex), posPoint - 16, cel_Y + (cel_H - 8))
                                End If
                            End If
                        End If

                        ' Vertically centred on the full cell height, since this box has no
                        ' caption half.
                        .DrawString(hedText, e.CellStyle.Font, Brushes.Black, CSng(posPoint), _
                                  CSng(cel_Y + CInt(cel_H - s.Height / 2)), StringFormat.GenericDefault)


                        .DrawLine(Pens.White, cel_X, cel_Y + 1, cel_X, cel_Y + cel_H * 2 - 1)
                        .DrawLine(Pens.White, cel_X, cel_Y + 1, cel_X + cel_W - 1, cel_Y + 1)
                    End With
                    e.Handled = True
                Else
                    ' Earlier columns of a group paint only their lower half; their upper half is
                    ' left for the caption drawn from the group's last column.
                    dispRECT = New Rectangle(cel_X - 1, cel_Y + cel_H - 1, cel_W, cel_H)
                    With e.Graphics
                        ' The height is the cell height minus cel_H, so an odd cell height fills
                        ' down to the bottom edge.
                        .FillRectangle(brushW, New Rectangle(cel_X, cel_Y + cel_H, cel_W, e.CellBounds.Height - cel_H))
                        .DrawRectangle(pen_border, dispRECT)

                        Dim s As SizeF = .MeasureString(CType(e.Value, String), e.CellStyle.Font, 1000, StringFormat.GenericDefault)
                        Dim posPoint As Integer = 0
                        Dim indentFlg As Boolean = False
                        Select Case e.CellStyle.Alignment
                            Case DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.TopLeft
                                posPoint = cel_X + 2
                                indentFlg = True
                            Case DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.TopCenter
                                posPoint = cel_X + CInt(cel_W / 2 - s.Width / 2)
                            Case DataGridViewContentAlignment.BottomRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.TopRight
                                posPoint = cel_X + CInt(cel_W - s.Width)
                            Case Else
                                posPoint = cel_X + 2
                                indentFlg = True
                        End Select

                        'アイコンの設定リストが存在し、カラム数を超えてない場合かつnullでない場合描画する
                        If Not pIconList Is Nothing Then
                            If pIconList.Count >= 1 AndAlso pIconList.Count - 1 >= e.ColumnIndex Then
                                If pIconList(e.ColumnIndex) IsNot Nothing Then
                                    If indentFlg Then
                                        posPoint = posPoint + 16
                                    End If
                                    .DrawIcon(pIconList(e.ColumnIndex), posPoint - 16, cel_Y + CInt(cel_H / 2) + (cel_H - 8))
                                End If
                            End If
                        End If

                        ' Measured with e.Value but draws hedText, which still holds
                        ' e.Value.ToString() because this branch never reassigns it.
                        .DrawString(hedText, e.CellStyle.Font, Brushes.Black, CSng(posPoint), _
                                  CSng(cel_Y + CInt(cel_H / 2) + CInt(cel_H - s.Height / 2)), StringFormat.GenericDefault)


                        .DrawLine(Pens.White, cel_X, cel_Y + cel_H, cel_X, cel_Y + cel_H + cel_H)
                        .DrawLine(Pens.White, cel_X, cel_Y + cel_H, cel_X + cel_W - 1, cel_Y + cel_H)
                    End With
                    e.Handled = True
                End If
            End If
        Finally
            ' Releases every pen and brush created above; the stock Pens.White and Brushes.Black
            ' are not disposed.
            pen_border.Dispose()
            bol_Color.Dispose()
            pen_Grid.Dispose()
            bru_grid.Dispose()
            brushW.Dispose()
        End Try

    End Sub
End Class

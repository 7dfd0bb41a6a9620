''' <summary>
''' Draws a flat check box from three child controls: an outer picture box whose back color forms
''' the frame, an inner picture box on which the check mark is painted as a polyline, and a label
''' for the text. The checked and enabled state live in private fields, not in the base control.
''' Each change to that state or to a color property runs ChangeColor, which picks the frame, fill,
''' label and pen colors and then refreshes, so the Paint handler redraws the mark with the current
''' pen. A click or double-click on any child toggles Checked only while mEnabled is True, then
''' raises CheckedChanged and myClick in that order. Resize and the padding and click-area
''' properties reposition the children.
''' </summary>
Public Class FlatCheckBox
#Region "プロパティ"

    ''' <summary>
    ''' The mark is drawn on every paint. When unchecked, ChangeColor gives the pen the inner fill
    ''' color, so the lines blend into the background instead of being skipped.
    ''' </summary>
    Private Sub InLinePictureBox_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles InLinePictureBox.Paint
        e.Graphics.DrawLines(mDrawPen, DrawCheckedPoints)
    End Sub


    '中の空白の色　白
    Private mEnabledBackColor As System.Drawing.Color = System.Drawing.SystemColors.Window
    '枠の色　チェックマークの色　黒
    Private mEnabledForeColor As System.Drawing.Color = System.Drawing.SystemColors.WindowText
    '中の空白の色
    Private mDisabledBackColor As System.Drawing.Color = System.Drawing.SystemColors.Control
    '枠の色　チェックマークの色
    Private mDisabledForeColor As System.Drawing.Color = System.Drawing.SystemColors.GrayText
    '裏地の色
    Private mBackColor As System.Drawing.Color = System.Drawing.SystemColors.Control

    ''' <summary>
    ''' These are the working fill and mark colors that ChangeColor picks from the four configurable
    ''' colors. They start as the enabled pair.
    ''' </summary>
    Private mDrawBKColor As System.Drawing.Color = mEnabledBackColor
    Private mDrawForeColor As System.Drawing.Color = mEnabledForeColor
    ''' <summary>
    ''' A single pen is reused for every paint. ChangeColor changes only its Color, and the Disposed
    ''' handler releases it.
    ''' </summary>
    Private mDrawPen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Black)
    ''' <summary>
    ''' The coordinates are relative to InLinePictureBox. DrawLines joins them in array order as one
    ''' connected line, so reordering the points changes the shape.
    ''' </summary>
    Private DrawCheckedPoints() As System.Drawing.Point = New Point() {New Point(1, 3), _
                                                                     New Point(3, 5), _
                                                                     New Point(7, 1), _
                                                                     New Point(7, 2), _
                                                                     New Point(3, 6), _
                                                                     New Point(1, 4), _
                                                                     New Point(1, 5), _
                                                                     New Point(3, 7), _
                                                                     New Point(7, 3)}

#Region "無効時設定可能色"

    ''' <summary>
    ''' This flag is kept apart from the base Enabled, so the child controls still receive clicks
    ''' and ChangeChecked ignores them while it is False.
    ''' </summary>
    Private mEnabled As Boolean = True

    ''' <summary>
    ''' myEnabled
    ''' False の場合、すべてのマウス、キーボード、および他の入力イベントをブロックします。
    ''' </summary>
    ''' <value>True または False</value>
    ''' <returns>True または False</returns>
    ''' <remarks>色の設定が変更されます。</remarks>
    Public Overloads Property Enabled() As Boolean
        Get
            Return mEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Only the flag is stored and the control recolored; the base control's own Enabled
            ' state is left unchanged.
            mEnabled = value
            ChangeColor()
        End Set
    End Property

    Private mChecked As Boolean = False

    ''' <summary>
    ''' Checked
    ''' チェックされているかどうを設定します。
    ''' </summary>
    ''' <value>True または False</value>
    ''' <returns>True または False</returns>
    ''' <remarks>色の設定が変更されます。</remarks>
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.Description("チェックされたかどうかを示します。")> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property Checked() As Boolean
        Get
            Return mChecked
        End Get
        Set(ByVal value As Boolean)
            mChecked = value
            ' The event fires on every assignment, even when the value is unchanged. It fires
            ' before ChangeColor, so handlers see the new value while the old colors are still
            ' shown.
            RaiseEvent CheckedChanged(Me)
            ChangeColor()
        End Set
    End Property
    Public Event CheckedChanged(ByVal sender As Object)

    ''' <summary>
    ''' myText
    ''' チェックボックスの横に表示されるテキストを設定します
    ''' </summary>
    ''' <value>文字列</value>
    ''' <remarks>通常のLabel同様、長い場合右端に「...」が表示されます
    ''' MutilineをTrueにしても表示されません。
    ''' TextClickOnlyがTrueのとき、全体の高さは表示されているテキストの高さに基づき決定されます
    ''' other propertyは以下
    ''' TextAlign,                AutoScroll, MaximumSize, MinimumSize, 
    ''' DragDrop, Dragenter, Dragleave, Dragover,
    ''' EnabledChanged, Enabled,
    ''' Location, Width, Height, Padding, Anchor, Dock, Visible,
    ''' ContextMenuStrip, Cursor, Font,
    ''' GotFocus, LostFocus,
    '''</remarks>
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.Description("表示するテキストです。")> _
    <System.ComponentModel.DefaultValue("(none)")> _
    Public Property myText() As String
        Get
            Return NameLabel.Text
        End Get
        Set(ByVal value As String)
            NameLabel.Text = value
        End Set
    End Property

    ''' <summary>
    ''' TextClickOnly
    ''' テキスト部分のマウスクリックだけ有効にする
    ''' </summary>
    ''' <value>True または False</value>
    Private mAutoSize As Boolean = True
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("クリック認識領域をテキストサイズに合わせるかどうかを設定します。")> _
    Public Property TextClickOnly() As Boolean
        Get
            Return mAutoSize
        End Get
        Set(ByVal value As Boolean)
            mAutoSize = value
            ' The label is laid out again at once, so the new click area takes effect without
            ' waiting for a resize.
            Call SetLabelLocation()
        End Set
    End Property

    ''' <summary>
    ''' Colors follow mEnabled and Checked. For example, when enabled and unchecked, the fill and
    ''' the pen are both the enabled back color (so the mark is invisible), while the frame and
    ''' label text use the enabled fore color.
    ''' </summary>
    Private Sub ChangeColor()
        If mEnabled Then
            'チェックボックス枠内の背景色
            mDrawBKColor = mEnabledBackColor
            If Me.Checked Then
                'チェックボックス枠内のチェック色
                mDrawForeColor = mEnabledForeColor
            Else
                'チェックボックス枠内のチェック色
                mDrawForeColor = mEnabledBackColor
            End If
            'ネームラベルの色
            NameLabel.ForeColor = mEnabledForeColor
            '枠の色
            OutLinePictureBox.BackColor = mEnabledForeColor
        Else
            'チェックボックス枠内の背景色
            mDrawBKColor = mDisabledBackColor
            If Me.Checked Then
                'チェックボックス枠内のチェック色
                mDrawForeColor = mDisabledForeColor
            Else
                'チェックボックス枠内のチェック色
                mDrawForeColor = mDisabledBackColor
            End If
            'ネームラベルの色
            NameLabel.ForeColor = mDisabledForeColor
            '枠の色
            OutLinePictureBox.BackColor = mDisabledForeColor
        End If
        'チェックボックス枠内の背景色
        InLinePictureBox.BackColor = mDrawBKColor
        'チェックボックス枠内のチェック色
        mDrawPen.Color = mDrawForeColor
        ' Refresh repaints right away, so the Paint handler draws with the pen color set just
        ' above.
        Me.Refresh()
    End Sub

    <System.ComponentModel.Description("myEnabled=Trueの時のチェックボックス内の背景色。")> _
    <System.ComponentModel.Category("カスタム")> _
    Public Property myEnabledBackColor() As System.Drawing.Color
        Get
            Return mEnabledBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            ' Every color setter recolors immediately; a color for the state not currently shown
            ' causes no visible change until that state applies.
            mEnabledBackColor = value
            ChangeColor()
        End Set
    End Property

    <System.ComponentModel.Description("myEnabled=Trueの時のチェックボックス内のチェックマークの色と、文字色。")> _
    <System.ComponentModel.Category("カスタム")> _
    Public Property myEnabledForeColor() As System.Drawing.Color
        Get
            Return mEnabledForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mEnabledForeColor = value
            ChangeColor()
        End Set
    End Property

    <System.ComponentModel.Description("myEnabled=Falseの時のチェックボックス内の背景色。")> _
    <System.ComponentModel.Category("カスタム")> _
    Public Property myDisabledBackColor() As System.Drawing.Color
        Get
            Return mDisabledBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mDisabledBackColor = value
            ChangeColor()
        End Set
    End Property

    <System.ComponentModel.Description("myEnabled=Falseの時のチェックボックス内のチェックマークの色と、文字色。")> _
    <System.ComponentModel.Category("カスタム")> _
    Public Property myDisabledForeColor() As System.Drawing.Color
        Get
            Return mDisabledForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mDisabledForeColor = value
            ChangeColor()
        End Set
    End Property
#End Region

#End Region

#Region "メソッド"
    Public Event myClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Both Click and DoubleClick of all three children are routed here, so each of those events
    ''' toggles the state once.
    ''' </summary>
    Private Sub CheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InLinePictureBox.Click, _
                                                                                              OutLinePictureBox.Click, _
                                                                                              NameLabel.Click, _
                                                                                              InLinePictureBox.DoubleClick, _
                                                                                              OutLinePictureBox.DoubleClick, _
                                                                                              NameLabel.DoubleClick
        ChangeChecked(sender, e)
    End Sub
    Private Sub ChangeChecked(ByVal sender As Object, ByVal e As System.EventArgs)
        If mEnabled Then
            ' Going through the Checked property raises CheckedChanged and recolors. myClick
            ' follows with the child control that was clicked as sender.
            Me.Checked = Not (Me.Checked)
            ChangeColor()
            RaiseEvent myClick(sender, e)
        Else
            ' While disabled, the state stays as it is and neither event is raised.
            Exit Sub
        End If
    End Sub

    Private Sub UCCheckBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Applies the initial state and any colors set in the designer before the control is first
        ' shown.
        ChangeColor()
    End Sub
    Private Sub UCCheckBox_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        mDrawPen.Dispose()
    End Sub
    Private Sub UCCheckBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The "/" result is a Double, and assigning it to an Integer rounds to nearest, with ties
        ' to even. For example, Height 20 and box height 11 give 4.5, which becomes 4. The inner
        ' box sits one pixel lower so it stays inside the one-pixel frame.
        OutLinePictureBox.Top = (Me.Height - OutLinePictureBox.Height) / 2
        InLinePictureBox.Top = OutLinePictureBox.Top + 1
        Call SetLabelLocation()
    End Sub
    Private Sub SetLabelLocation()
        NameLabel.AutoSize = mAutoSize
        ' With auto-size on, the label keeps its text height and is centered vertically.
        If mAutoSize Then
            NameLabel.Top = (Me.Height - NameLabel.Height) / 2
        Else
            ' Otherwise the label fills the rest of the width, e.g. Width 100 and Left 13 give 87.
            ' The label then runs from y 3 down to two pixels above the bottom edge.
            NameLabel.Width = Me.Width - NameLabel.Left
            NameLabel.Top = 3
            NameLabel.Height = Me.Height - 5
        End If
    End Sub
#End Region

    Private mPaddingLeft As Integer = 0


    <System.ComponentModel.DefaultValue(0)> _
    <System.ComponentModel.Category("カスタム")> _
    <System.ComponentModel.Description("左端からのチェックボックスの位置  Integer型 ")> _
    Public Property myPaddingLeft() As Integer
        Get
            Return mPaddingLeft
        End Get
        Set(ByVal value As Integer)
            'ネームラベルの左位置
            mPaddingLeft = value
            With OutLinePictureBox
                ' Fixed offsets keep the inner box one pixel inside the frame and the label 13
                ' pixels right of the frame's left edge; for example, value 5 gives 5, 6 and 18.
                .Left = mPaddingLeft
                InLinePictureBox.Left = .Left + 1
                NameLabel.Left = .Left + 13
            End With
        End Set
    End Property
End Class

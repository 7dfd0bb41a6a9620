' Turns a pair of flat up and down buttons into a spinner for whichever control is assigned as the
' target. Each step parses the target's Text as an integer, adds a signed step and wraps at the
' Minimum/Maximum bounds. Pressing a button makes one step at once. A one-shot wait timer then
' hands over to a repeat timer, and releasing, leaving or dragging off the button stops both. The
' arrow glyphs are custom-painted with a brush that ChangeColor swaps between an enabled and a
' disabled one.
Imports System.ComponentModel

Public Class FlatUpDownButton
    Private WithEvents mIncrementTimer As New Timer
    Private WithEvents mIncrementWaitTimer As New Timer
    Private mMaxValue As Integer = 100
    Private mMinValue As Integer = 0
    Private mIncrementValue As Integer = 1
    Private mUpDownTargetControl As Control
    ''' <summary>
    ''' Signed step for the current press: +Increment from UpButton, −Increment from DownButton.
    ''' </summary>
    Private mPlusValue As Integer = 0

    <RefreshPropertiesAttribute(RefreshProperties.Repaint)> _
    Public Property Maximum() As Integer
        Get
            Return mMaxValue
        End Get

        Set(ByVal value As Integer)
            mMaxValue = value
            ' Keeps Minimum ≤ Maximum by dragging Minimum down. For example, with 0..100, setting
            ' Maximum to -5 gives -5..-5. The nested setter finds the bounds equal, so the calls
            ' stop.
            If mMaxValue < mMinValue Then
                Minimum = mMaxValue
            End If
        End Set
    End Property

    <RefreshPropertiesAttribute(RefreshProperties.Repaint)> _
    Public Property Minimum() As Integer
        Get
            Return mMinValue
        End Get

        Set(ByVal value As Integer)
            mMinValue = value
            If mMaxValue < mMinValue Then
                Maximum = mMinValue
            End If
        End Set
    End Property

    Public Property UpDownTargetControl() As Control
        Get
            Return mUpDownTargetControl
        End Get

        Set(ByVal value As Control)
            mUpDownTargetControl = value
        End Set
    End Property

    Public Property Increment() As Integer
        Get
            Return mIncrementValue
        End Get

        Set(ByVal Value As Integer)
            ' Only a positive magnitude is stored; the button pressed supplies the sign.
            If Value < 1 Then
                Throw New ArgumentOutOfRangeException("Increment", "1以上の値を入力してください。")
            End If
            mIncrementValue = Value
        End Set
    End Property

    Private Sub StopTimer()
        mIncrementTimer.Enabled = False
        mIncrementWaitTimer.Enabled = False
    End Sub

    Private Sub IncrementValue()
        ' A missing or disposed target makes the step a no-op, so a late timer tick cannot touch a
        ' dead control.
        If UpDownTargetControl Is Nothing OrElse UpDownTargetControl.IsDisposed Then Return

        Dim tmpValue As Integer
        ' Text that is not an integer is left unchanged rather than reset.
        If Integer.TryParse(UpDownTargetControl.Text, tmpValue) Then
            tmpValue = tmpValue + mPlusValue
            ' Wraps instead of clamping. With 0..100, Increment 5 and text 99, the sum 104 becomes
            ' 0. Text already below Minimum, such as -50 stepped by +1, lands on Maximum.
            If mMaxValue < tmpValue Then
                tmpValue = mMinValue
            ElseIf tmpValue < mMinValue Then
                tmpValue = mMaxValue
            End If
            UpDownTargetControl.Text = tmpValue.ToString
        End If
    End Sub

    Private Sub StartIncrement()
        ' The first step happens on press, so a single click always moves the value once before
        ' any timer runs.
        IncrementValue()
        mIncrementWaitTimer.Interval = 200
        mIncrementWaitTimer.Enabled = True
    End Sub

    Private Sub StopIncrement()
        mIncrementWaitTimer.Enabled = False
        mIncrementTimer.Enabled = False
    End Sub

    Private Sub WaitTick() Handles mIncrementWaitTimer.Tick
        ' Disabling itself makes the 200 ms wait fire only once before the 100 ms repeat takes
        ' over.
        mIncrementWaitTimer.Enabled = False
        mIncrementTimer.Interval = 100
        mIncrementTimer.Enabled = True
    End Sub

    Private Sub IncrementTick() Handles mIncrementTimer.Tick
        IncrementValue()
    End Sub

    Private Sub UpButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UpButton.MouseDown
        mPlusValue = mIncrementValue
        StartIncrement()
    End Sub

    Private Sub DownButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DownButton.MouseDown
        mPlusValue = mIncrementValue * -1
        StartIncrement()
    End Sub

    Private Sub UpDownButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpButton.MouseLeave, DownButton.MouseLeave
        StopIncrement()
    End Sub

    Private Sub UpDownButton_MouseMove(sender As Object, e As MouseEventArgs) Handles UpButton.MouseMove, DownButton.MouseMove
        ' While a button is held, it keeps getting MouseMove with coordinates outside its bounds.
        ' Dragging off the button therefore stops repeating, even though the button itself is
        ' still pressed.
        If e.X < 0 OrElse e.Y < 0 OrElse CType(sender, Button).Width < e.X OrElse CType(sender, Button).Height < e.Y Then
            'ボタン領域外辺り
            StopTimer()
        End If
    End Sub

    Private Sub UpDownButton_MouseUp(sender As Object, e As MouseEventArgs) Handles UpButton.MouseUp, DownButton.MouseUp
        StopIncrement()
    End Sub

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mButtonTextBrush = mEnableButtonTextBrush
        ' Centres the arrow glyph both ways inside the painted rectangle.
        mArrowStringFormat.Alignment = StringAlignment.Center
        mArrowStringFormat.LineAlignment = StringAlignment.Center
    End Sub

    Private mBorderColor As Color = SystemColors.ControlDarkDark
    <Description("境界線のカラー"), Category("Appearance")> _
    Public Property BorderColor() As Color
        Get
            Return mBorderColor
        End Get

        Set(ByVal Value As Color)
            mBorderColor = Value
            ' ChangeColor applies the new colour to both buttons' flat borders only while enabled.
            ' When disabled, they keep ControlDark.
            ChangeColor()
            Invalidate()
        End Set
    End Property

    Private mButtonForeColor As Color = SystemColors.ControlText
    Public Overrides Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get

        Set(ByVal Value As Color)
            MyBase.ForeColor = Value
            mButtonForeColor = Value
            ' The old enabled brush is disposed here. The following ChangeColor re-points
            ' mButtonTextBrush at the new brush, so painting never uses the disposed one.
            mEnableButtonTextBrush.Dispose()
            mEnableButtonTextBrush = New SolidBrush(mButtonForeColor)
            ChangeColor()
            Invalidate()
        End Set
    End Property

    <Description("マウスがコントロールの境界内でクリックされたときの、ボタンのクライアント領域の色を取得または設定します。"), Category("表示")> _
    Public Property MouseDownBackColor() As Color
        Get
            ' Only UpButton is read, because the setter always writes the same value to both
            ' buttons.
            Return UpButton.FlatAppearance.MouseDownBackColor
        End Get

        Set(ByVal Value As Color)
            UpButton.FlatAppearance.MouseDownBackColor = Value
            DownButton.FlatAppearance.MouseDownBackColor = Value
        End Set
    End Property

    <Description("マウス ポインタがコントロールの境界内にあるときの、ボタンのクライアント領域の色を取得または設定します。"), Category("表示")> _
    Public Property MouseOverBackColor() As Color
        Get
            Return UpButton.FlatAppearance.MouseOverBackColor
        End Get

        Set(ByVal Value As Color)
            UpButton.FlatAppearance.MouseOverBackColor = Value
            DownButton.FlatAppearance.MouseOverBackColor = Value
        End Set
    End Property

    Private mArrowFont As New Font("Marlett", 10)
    Private mArrowStringFormat As New StringFormat
    ''' <summary>
    ''' Field initializers run in source order, so this brush takes mBorderColor's initial value,
    ''' ControlDarkDark. The BorderColor setter does not rebuild it.
    ''' </summary>
    Private mDisableButtonTextBrush As New SolidBrush(mBorderColor)
    Private mEnableButtonTextBrush As New SolidBrush(mButtonForeColor)
    Private mButtonTextBrush As SolidBrush

    Private Sub Me_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        ChangeColor()
    End Sub

    Private Sub ChangeColor()
        ' Picks both the glyph brush and the border colour from Enabled. It is called on
        ' EnabledChanged and after colour changes, so the two stay consistent.
        If Enabled Then
            mButtonTextBrush = mEnableButtonTextBrush
            UpButton.FlatAppearance.BorderColor = mBorderColor
            DownButton.FlatAppearance.BorderColor = mBorderColor
        Else
            mButtonTextBrush = mDisableButtonTextBrush
            UpButton.FlatAppearance.BorderColor = SystemColors.ControlDark
            DownButton.FlatAppearance.BorderColor = SystemColors.ControlDark
        End If
    End Sub

    Private Sub UpButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles UpButton.Paint
        '上下に上←と↓の文字を印字する
        e.Graphics.DrawString("5", mArrowFont, mButtonTextBrush, e.ClipRectangle, mArrowStringFormat)
    End Sub

    Private Sub DownButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DownButton.Paint
        e.Graphics.DrawString("6", mArrowFont, mButtonTextBrush, e.ClipRectangle, mArrowStringFormat)
    End Sub
End Class

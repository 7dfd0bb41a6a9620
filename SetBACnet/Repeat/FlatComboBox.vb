' Gives the base control a flat look by painting over it after each WM_PAINT: a solid button area,
' an arrow glyph and a one-pixel outer border. CreateClientRect works out where these go, at
' construction and on every resize. Drawing objects are kept in fields. brButtonText and pnBorder
' point at either the enabled or the disabled brush and pen, following Enabled. The property
' setters swap the objects and invalidate to force a repaint, and the Disposed handler releases
' them.
Imports System.ComponentModel

Partial Public Class FlatComboBox

    Private Const WM_PAINT As Int32 = &HF

    Private mBorderColor As Color = System.Drawing.SystemColors.WindowFrame
    Private mButtonColor As Color = System.Drawing.SystemColors.Control
    Private mButtonForeColor As Color = System.Drawing.SystemColors.ControlText

    ''' <summary>
    ''' Filled over the button area on every paint and replaced whenever ButtonColor is set.
    ''' </summary>
    Private brButton As SolidBrush = _
    New SolidBrush(mButtonColor)
    ''' <summary>
    ''' The text brush and border pen in use, set only by assignment from the enabled or disabled
    ''' objects, never created here.
    ''' </summary>
    Private brButtonText As SolidBrush
    Private pnBorder As Pen

    Private fntArrow As New System.Drawing.Font("Marlett", 10)

    Private brDisableBtnText As SolidBrush = _
    New SolidBrush(mBorderColor)
    Private pnDisableBorder As Pen = _
    New Pen(System.Drawing.SystemColors.ControlDark)

    Private brEnableBtnText As SolidBrush = _
    New SolidBrush(mButtonForeColor)
    Private pnEnableBorder As Pen = _
    New Pen(mBorderColor)

    Private mrctBackground As New Rectangle
    Private mrctButton As New Rectangle

    Private Sub CreateClientRect()

        '配置：Left, Top, Right, Bottom間隔

        mrctBackground.X = Me.ClientRectangle.Left
        mrctBackground.Y = Me.ClientRectangle.Top
        mrctBackground.Width = Me.ClientRectangle.Width - 1
        mrctBackground.Height = Me.ClientRectangle.Height - 1

        ' Puts the button flush against the right edge of the background. For example, with a
        ' client width of 121, a scroll bar width of 17 and a 3D border width of 2, X is 0 + (121
        ' - 20) = 101 and Width is 19, so the button ends at 120, the background's right edge.
        mrctButton.X = mrctBackground.Left + _
        (Me.ClientRectangle.Width - _
        (SystemInformation.VerticalScrollBarWidth + _
        SystemInformation.Border3DSize.Width + 1))
        mrctButton.Y = mrctBackground.Top
        mrctButton.Width = SystemInformation.VerticalScrollBarWidth _
        + SystemInformation.Border3DSize.Width
        mrctButton.Height = mrctBackground.Height

    End Sub 'CreateClientRect

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        brButtonText = brEnableBtnText
        pnBorder = pnEnableBorder

        Me.CreateClientRect()

    End Sub

#Region "プロパティ"

    <Category("Appearance"), _
    Description("境界線のカラー")> _
    Public Property BorderColor() As Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal Value As Color)

            mBorderColor = Value
            ' The old pen is disposed before replacement, so pnBorder must be re-pointed below and
            ' not left referring to it.
            pnEnableBorder.Dispose()
            pnEnableBorder = New Pen(mBorderColor)

            If (Me.Enabled) Then
                pnBorder = pnEnableBorder
            Else
                pnBorder = pnDisableBorder
            End If

            Me.Invalidate()

        End Set
    End Property

    <Category("Appearance"), _
    Description("ボタンの表面色")> _
    Public Property ButtonColor() As Color
        Get
            Return mButtonColor
        End Get
        Set(ByVal Value As Color)
            mButtonColor = Value
            brButton.Dispose()
            brButton = New SolidBrush(mButtonColor)

            Me.Invalidate()

        End Set
    End Property

    <Category("Appearance"), _
    Description("ボタンの描画色")> _
    Public Property ButtonForeColor() As Color
        Get
            Return mButtonForeColor
        End Get
        Set(ByVal Value As Color)

            mButtonForeColor = Value
            ' The old brush is disposed, so brButtonText is reassigned right after to avoid
            ' painting with it.
            brEnableBtnText.Dispose()
            brEnableBtnText = New SolidBrush(mButtonForeColor)
            If (Me.Enabled) Then
                brButtonText = brEnableBtnText
            Else
                brButtonText = brDisableBtnText
            End If

            Me.Invalidate()
        End Set
    End Property

#End Region

    Protected Overloads Overrides Sub WndProc(ByRef m As Message)
        ' The base control paints first, so this drawing lands on top of its native button and
        ' border.
        MyBase.WndProc(m)

        If m.Msg = WM_PAINT Then

            ' Draws through a new Graphics on the control rather than a paint event argument, and
            ' disposes it at the end.
            Dim g As Graphics = Me.CreateGraphics()
            'ボタンの背景色を描画する
            g.FillRectangle(brButton, mrctButton)

            Dim stft As New StringFormat()
            stft.Alignment = StringAlignment.Center
            stft.LineAlignment = StringAlignment.Center

            ' Draws the arrow as a character in the arrow font, centred in the button rectangle by
            ' stft.
            g.DrawString("6", fntArrow, brButtonText, mrctButton, _
            stft)
            stft.Dispose()

            '外枠の描画
            g.DrawRectangle(pnBorder, _
            Rectangle.Ceiling(mrctBackground))

            g.Dispose()
        End If
    End Sub 'WndProc

    Private Sub FlatComboBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Only re-selects which objects are used; the repaint comes from the base control.
        If (Me.Enabled) Then
            brButtonText = brEnableBtnText
            pnBorder = pnEnableBorder
        Else
            brButtonText = brDisableBtnText
            pnBorder = pnDisableBorder
        End If
    End Sub

    ''' <summary>
    ''' Keeps the painted geometry in step with the control's size.
    ''' </summary>
    Private Sub FlatComboBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Me.CreateClientRect()
    End Sub

    Private Sub FlatComboBox_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        fntArrow.Dispose()
        brButton.Dispose()
        brDisableBtnText.Dispose()
        pnDisableBorder.Dispose()
        brEnableBtnText.Dispose()
        pnEnableBorder.Dispose()
    End Sub

End Class

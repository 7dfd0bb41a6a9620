' Gives a combo box a flat look by letting the base class paint first and then, on each WM_PAINT,
' filling the drop-down button area, drawing a glyph in it and outlining the whole control.
' CreateClientRect caches both rectangles and runs again on every resize. brButtonText and
' pnBorder are only aliases that point at either the enabled or the disabled brush and pen. The
' constructor, the color setters and EnabledChanged keep them pointing at the right one, and only
' the underlying objects are disposed.
Imports System.ComponentModel

Public Class FlatComboBox

    Private Const WM_PAINT As Integer = &HF
    Private mBorderColor As Color = SystemColors.WindowFrame
    Private mButtonColor As Color = SystemColors.Control
    Private mButtonForeColor As Color = SystemColors.ControlText

    Private brButton As New SolidBrush(mButtonColor)
    Private brButtonText As SolidBrush
    Private pnBorder As Pen

    Private fntArrow As New Font("Marlett", 10)
    Private brDisableBtnText As New SolidBrush(mBorderColor)
    Private pnDisableBorder As New Pen(SystemColors.ControlDark)
    Private brEnableBtnText As New SolidBrush(mButtonForeColor)
    Private pnEnableBorder As New Pen(mBorderColor)

    Private mrctBackground As New Rectangle
    Private mrctButton As New Rectangle

    ''' <summary>
    ''' For example, with a client width of 120, a scroll bar width of 17 and a 3D border width of
    ''' 2, the button starts at x 100 and is 19 wide, and the background rectangle is 119 wide.
    ''' </summary>
    Private Sub CreateClientRect()
        mrctBackground.X = ClientRectangle.Left
        mrctBackground.Y = ClientRectangle.Top
        ' -1にしないとWidthが切れる
        mrctBackground.Width = ClientRectangle.Width - 1
        mrctBackground.Height = ClientRectangle.Height - 1

        mrctButton.X = mrctBackground.Left + (ClientRectangle.Width _
                                              - (SystemInformation.VerticalScrollBarWidth _
                                                    + SystemInformation.Border3DSize.Width + 1))
        mrctButton.Y = mrctBackground.Top
        mrctButton.Width = SystemInformation.VerticalScrollBarWidth + _
                           SystemInformation.Border3DSize.Width
        mrctButton.Height = mrctBackground.Height

    End Sub
    Sub New()
        InitializeComponent()
        ' The aliases must be assigned before the first paint, because WndProc draws with them.
        brButtonText = brEnableBtnText
        pnBorder = pnEnableBorder
        CreateClientRect()
    End Sub
    <Description("境界線のカラー"), Category("Appearance")> _
    Public Property BorderColor() As System.Drawing.Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mBorderColor = value
            ' The old pen is released and the alias re-pointed, so pnBorder never keeps the
            ' released pen while enabled. While disabled, the disabled pen stays in use and the
            ' new color shows once the control is enabled again.
            pnEnableBorder.Dispose()
            pnEnableBorder = New Pen(mBorderColor)
            If Me.Enabled Then
                pnBorder = pnEnableBorder
            Else
                pnBorder = pnDisableBorder
            End If
            Me.Invalidate()
        End Set
    End Property

    <Description("ボタンの表面色"), Category("Appearance")> _
    Public Property ButtonColor() As System.Drawing.Color
        Get
            Return mButtonColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mButtonColor = value
            ' brButton is used directly by WndProc and has no enabled or disabled variant.
            brButton.Dispose()
            brButton = New SolidBrush(mButtonColor)
            Me.Invalidate()
        End Set
    End Property

    <Description("ボタンの描画色"), Category("Appearance")> _
    Public Property ButtonForeColor() As System.Drawing.Color
        Get
            Return mButtonForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            mButtonForeColor = value
            brEnableBtnText.Dispose()
            brEnableBtnText = New SolidBrush(mButtonForeColor)
            If Me.Enabled Then
                brButtonText = brEnableBtnText
            Else
                brButtonText = brDisableBtnText
            End If
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' WM_PAINTメッセージを受信した場合

        MyBase.WndProc(m)
        ' The base class has already painted, so the drawing below covers its standard button and
        ' border.
        If m.Msg = WM_PAINT Then
            ' 描画準備
            Dim g As Graphics = CreateGraphics()
            ' ボタン表面色を置き換え
            g.FillRectangle(brButton, mrctButton)
            ' 書式設定
            Dim sf As New StringFormat()
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center
            ' ボタンに下矢印を描画
            g.DrawString("6", fntArrow, brButtonText, mrctButton, sf)

            ' 境界線を描画
            g.DrawRectangle(pnBorder, Rectangle.Ceiling(mrctBackground))
            ' オブジェクトを解放
            sf.Dispose()
            g.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' This only re-points the aliases; the new look appears at the next WM_PAINT.
    ''' </summary>
    Private Sub FlatComboBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        If Me.Enabled Then
            brButtonText = brEnableBtnText
            pnBorder = pnEnableBorder
        Else
            brButtonText = brDisableBtnText
            pnBorder = pnDisableBorder
        End If
    End Sub

    Private Sub FlatComboBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the cached rectangles matching the new size, because WndProc reads them on every
        ' paint.
        CreateClientRect()
    End Sub

    Private Sub FlatComboBox_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' The aliases are not released separately, because they share these same objects.
        fntArrow.Dispose()
        brButton.Dispose()
        brDisableBtnText.Dispose()
        pnDisableBorder.Dispose()
        brEnableBtnText.Dispose()
        pnEnableBorder.Dispose()
    End Sub
End Class

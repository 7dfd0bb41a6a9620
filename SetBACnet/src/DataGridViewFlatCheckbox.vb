' Supplies a DataGridView checkbox column whose cells draw a flat box with a three-point tick in
' place of the stock checkbox glyph, and toggle on clicks only while Enabled. Paint removes the
' content parts before the base paints, then centres the box in the cell and chooses colours from
' Enabled. Changing Enabled repaints the cell through its grid but leaves ReadOnly untouched.
' Disabling works only through the click overrides and the grey drawing. Clone copies Enabled so
' rows built from the column's template keep it.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Checkbox cell that draws its own centred box and tick. Clicks change the value only while
''' Enabled. New cells start enabled; a disabled cell paints grey and ignores clicks.
''' </summary>
Public Class DataGridViewFlatCheckBoxCell
    Inherits DataGridViewCheckBoxCell

	Private mDrawCheckedPoints() As Point
	Private mCheckRect As Rectangle

	Private mEnabled As Boolean

	'チェック枠(12x12)とチェックマークの形
	Public Sub New()
		mEnabled = True
		mCheckRect = New Rectangle(0, 0, 12, 12)
		mDrawCheckedPoints = {New Point(3, 6), New Point(5, 9), New Point(9, 3)}
	End Sub

    Protected Overrides Sub OnClick(ByVal e As DataGridViewCellEventArgs)


        ' When disabled the click is swallowed entirely, base handling included; when enabled the
        ' value is flipped after the base runs. CBool of a Nothing value gives False, so the first
        ' click on an empty cell sets True.
        If mEnabled Then

            MyBase.OnClick(e)

            Value = Not CBool(Value)

        End If

    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As DataGridViewCellEventArgs)


        ' Double-clicks are gated and toggled the same way as single clicks.
        If mEnabled Then

            MyBase.OnDoubleClick(e)

            Value = Not CBool(Value)

        End If

    End Sub


	Public Property Enabled() As Boolean
		Get
			Return mEnabled
		End Get

		Set(ByVal value As Boolean)

			mEnabled = value

			' A disposed grid is not asked to repaint; the flag still changes.
			If Not DataGridView Is Nothing Then
				If Not DataGridView.IsDisposed Then
					DataGridView.InvalidateCell(Me)
				End If
			End If
		End Set

	End Property

	Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal elementState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)

        ' Clearing ContentBackground and ContentForeground stops the base from drawing its own
        ' checkbox, while background and border still paint.
        paintParts = CType(paintParts And Not (DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ContentForeground), DataGridViewPaintParts)

        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

		' Example: a cell at X 100 with width 50 gives 100 + 25 − 6 = 119, so the 12-pixel box
		' starts at 119.
		mCheckRect.X = CInt(cellBounds.X + (cellBounds.Width / 2) - (mCheckRect.Width / 2))
		mCheckRect.Y = CInt(cellBounds.Y + (cellBounds.Height / 2) - (mCheckRect.Height / 2))

		Dim drawChecked() As Point = CType(mDrawCheckedPoints.Clone, Point())

		' Each template point becomes absolute; with the box at (119, 40), point (3, 6) becomes
		' (122, 46).
		For idx As Integer = 0 To drawChecked.Length - 1
			drawChecked(idx).X += mCheckRect.X
			drawChecked(idx).Y += mCheckRect.Y
		Next

		If mEnabled Then

			graphics.FillRectangle(Brushes.White, mCheckRect)

			graphics.DrawRectangle(Pens.Black, mCheckRect)

			' The tick follows the cell's own Value rather than formattedValue; a Nothing value
			' converts to False and draws no tick.
			If CBool(Me.Value) Then
				graphics.DrawLines(Pens.Black, drawChecked)
			End If

		Else

			graphics.FillRectangle(Brushes.Gainsboro, mCheckRect)

			graphics.DrawRectangle(Pens.DarkGray, mCheckRect)

			If CBool(Me.Value) Then
				graphics.DrawLines(Pens.DarkGray, drawChecked)
			End If

		End If

	End Sub

	Public Overrides Function Clone() As Object

		Dim cellCopy As DataGridViewFlatCheckBoxCell = CType(MyBase.Clone(), DataGridViewFlatCheckBoxCell)
		cellCopy.Enabled = Me.Enabled
		Return cellCopy

	End Function

End Class

Public Class DataGridViewFlatCheckBoxColumn
	Inherits DataGridViewCheckBoxColumn

	Public Sub New()
		MyBase.New()
        ' The grid builds each new row's cell from this template through Clone, so a new column's
        ' cells start enabled.
        MyBase.CellTemplate = New DataGridViewFlatCheckBoxCell
	End Sub

End Class

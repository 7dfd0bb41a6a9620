' Supplies a DataGridView checkbox column whose cells draw a custom box and tick centred in the
' cell, on top of the standard checkbox drawing, and whose Enabled flag drives the cell's ReadOnly
' state. The column installs one cell as its CellTemplate, and Clone carries Enabled over to the
' cells made from it. Paint shifts a copy of the shared tick points to the box position, then
' fills white with a black tick when enabled, or Gainsboro with a dark grey tick when disabled.
Imports System.Windows.Forms
Imports System.Drawing

Public Class DataGridViewCustomCheckBoxCell
	Inherits DataGridViewCheckBoxCell

    Private mDrawCheckedPoints() As Point
	Private mCheckRect As Rectangle

	Private mEnabled As Boolean

	''' <summary>
	''' mEnabled starts False, so every new cell is ReadOnly until Enabled is set to True.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.ReadOnly = Not mEnabled
	End Sub

	Public Property Enabled() As Boolean
		Get
			Return mEnabled
		End Get
		Set(ByVal value As Boolean)
			mEnabled = value
			' If the owning grid is already disposed, only the flag changes; ReadOnly and the
			' repaint are skipped.
			If Not DataGridView Is Nothing Then
				If DataGridView.IsDisposed Then
				Else
					DataGridView.InvalidateCell(Me)
					' ReadOnly follows Enabled whether or not the cell sits in a live grid.
					Me.ReadOnly = Not mEnabled
				End If
			Else
				Me.ReadOnly = Not mEnabled
			End If
		End Set
	End Property

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)

        ' All paint parts go to the base unchanged, so the stock checkbox is drawn first and the
        ' custom box is painted over it.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        ' Centres the box: cell left plus half the cell width, minus half the box width, rounded
        ' by CInt; Y uses the same rule with heights.
        mCheckRect.X = CInt(cellBounds.X + (cellBounds.Width / 2) - (mCheckRect.Width / 2))
        mCheckRect.Y = CInt(cellBounds.Y + (cellBounds.Height / 2) - (mCheckRect.Height / 2))

        ' Offsets are applied to a copy so the shared template points do not drift on each
        ' repaint.
        Dim drawChecked() As Point = CType(mDrawCheckedPoints.Clone, Point())

        For idx As Integer = 0 To drawChecked.Length - 1
            drawChecked(idx).X += mCheckRect.X
            drawChecked(idx).Y += mCheckRect.Y
        Next

        If mEnabled Then

            graphics.FillRectangle(Brushes.White, mCheckRect)

            If CBool(formattedValue) Then
                graphics.DrawLines(Pens.Black, drawChecked)
            End If

        Else

            graphics.FillRectangle(Brushes.Gainsboro, mCheckRect)

            If CBool(formattedValue) Then
                graphics.DrawLines(Pens.DarkGray, drawChecked)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enabled is copied explicitly so cells created from the column's template keep its setting.
    ''' </summary>
    Public Overrides Function Clone() As Object

        Dim cellCopy As DataGridViewCustomCheckBoxCell = CType(MyBase.Clone(), DataGridViewCustomCheckBoxCell)
        ' The copy is not yet in a grid; setting Enabled also sets its ReadOnly.
        cellCopy.Enabled = Me.Enabled
        Return cellCopy

    End Function

End Class

Public Class DataGridViewCustomCheckBoxColumn
	Inherits DataGridViewCheckBoxColumn

	Public Sub New()
		MyBase.New()
        ' The grid builds each new row's cell from this template through Clone.
        MyBase.CellTemplate = New DataGridViewCustomCheckBoxCell
	End Sub

End Class

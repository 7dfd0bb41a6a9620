' An IPv4 address is edited as four NumericTextBox fields, IPText0 to IPText3. The IPText property
' joins the trimmed fields with dots, and assigning it splits a parsed address back into the
' fields. The default indexer reads or writes one field by position. Enter moves focus to the next
' field, the enabled state sets the field backgrounds, a font change realigns the dot pictures,
' and any field edit raises IPTextChanged.
Imports System.ComponentModel
Public Class IPTextBox
    Inherits UserControl

    Public Event IPTextChanged(ByVal sender As Object)

    <Category("カスタム"), _
       Description("IPアドレスのテキストを設定、取得します。"), _
       DefaultValue("")> _
       Public Property IPText() As String
        Get
            Dim s0 As String = IPText0.Text.Trim()
            Dim s1 As String = IPText1.Text.Trim()
            Dim s2 As String = IPText2.Text.Trim()
            Dim s3 As String = IPText3.Text.Trim()

            ' Blank in every field gives an empty string rather than "..."; a single blank field
            ' among filled ones still yields text such as "192..1.5".
            If s0 + s1 + s2 + s3 = String.Empty Then
                Return String.Empty
            End If

            Return s0 & "." & s1 & "." & s2 & "." & s3
        End Get
        Set(value As String)
            SetIPText(value)
        End Set
    End Property

    Private Sub SetIPText(value As String)
        Dim ip As New System.Net.IPAddress(&H0)
        Dim values() As String
        If System.Net.IPAddress.TryParse(value, ip) Then
            values = Split(ip.ToString(), ".")
        Else
            ' Unparseable input becomes eleven empty strings, so all four fields are cleared.
            ReDim values(10)
            Dim i As Integer
            For i = 0 To values.Length - 1
                values(i) = String.Empty
            Next
        End If

        ' Fields are found by the key "IPText" & i, so this relies on each box's Name matching
        ' that pattern.
        Dim ht As New Hashtable()
        ht.Add(IPText0.Name, IPText0)
        ht.Add(IPText1.Name, IPText1)
        ht.Add(IPText2.Name, IPText2)
        ht.Add(IPText3.Name, IPText3)

        For i As Integer = 0 To 3
            Dim v As String = String.Empty
            ' Guards against fewer than four parts, for example an IPv6 address, which has no dots
            ' and so lands whole in IPText0.
            If i <= values.Length - 1 Then
                v = values(i).Trim()
            End If
            DirectCast(ht("IPText" & i.ToString()), NumericTextBox).Text = v
        Next

    End Sub

    <Browsable(False)> _
    Default Public Overloads Property IPArray(ByVal index As Integer) As String
        Get
            ' Indices outside 0 to 3 read as empty, and the setter ignores them.
            Select Case index
                Case 0
                    Return Me.IPText0.Text
                Case 1
                    Return Me.IPText1.Text
                Case 2
                    Return Me.IPText2.Text
                Case 3
                    Return Me.IPText3.Text
                Case Else
                    Return String.Empty
            End Select
        End Get
        Set(ByVal value As String)
            Select Case index
                Case 0
                    Me.IPText0.Text = value
                Case 1
                    Me.IPText1.Text = value
                Case 2
                    Me.IPText2.Text = value
                Case 3
                    Me.IPText3.Text = value
            End Select

        End Set
    End Property

    Private Sub IPText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles IPText0.KeyPress, IPText1.KeyPress, IPText2.KeyPress, IPText3.KeyPress
        ' Only Enter advances focus; IPText3 is the last field and keeps focus.
        If e.KeyChar <> Chr(Keys.Enter) Then
            Exit Sub
        End If
        Select Case DirectCast(sender, NumericTextBox).Name
            Case Me.IPText0.Name
                Me.IPText1.Focus()
            Case Me.IPText1.Name
                Me.IPText2.Focus()
            Case Me.IPText2.Name
                Me.IPText3.Focus()
            Case Me.IPText3.Name
        End Select

    End Sub

    Private Sub IPTextBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            Me.IPText0.BackColor = SystemColors.Window
            Me.IPText1.BackColor = SystemColors.Window
            Me.IPText2.BackColor = SystemColors.Window
            Me.IPText3.BackColor = SystemColors.Window
        Else
            Me.IPText0.BackColor = SystemColors.Control
            Me.IPText1.BackColor = SystemColors.Control
            Me.IPText2.BackColor = SystemColors.Control
            Me.IPText3.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub IPTextBox_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        ' Bottom-aligns the dot pictures with the first field, since a font change alters the box
        ' height.
        Me.dotPictureBox1.Top = Me.IPText0.Top + Me.IPText0.Height - Me.dotPictureBox1.Height
        Me.dotPictureBox2.Top = Me.dotPictureBox1.Top
        Me.dotPictureBox3.Top = Me.dotPictureBox1.Top
    End Sub


    Private Sub IPText0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IPText0.TextChanged, IPText1.TextChanged, IPText2.TextChanged, IPText3.TextChanged
        ' Fires once per changed field, so assigning IPText can raise it up to four times.
        RaiseEvent IPTextChanged(Me)
    End Sub
End Class

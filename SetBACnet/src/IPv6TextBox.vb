' A composite control that edits an IPv6 address as eight group boxes, IPText0 to IPText7, with
' dot picture boxes placed between them. Reading IPv6Text joins the trimmed boxes with colons.
' Writing it parses the text with IPAddress.TryParse, expands "::" and any dotted IPv4 tail into
' eight groups, and fills the boxes in lower case. The indexer reads or writes a single box by
' position. Enter moves focus forward, every box edit raises IPTextChanged, and the Enabled and
' Font handlers keep the colours and separators in step.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Net

''' <summary>
''' IPv6アドレス入力用テキストボックス類似
''' </summary>
''' <remarks></remarks>
Public Class IPv6TextBox

  ''' <summary>
  ''' IP文字列変更イベント
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <remarks></remarks>
  Public Event IPTextChanged(ByVal sender As Object)

  ''' <summary>
  ''' IPアドレス文字列
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <Description("IPアドレスのテキストを設定、取得します。")> _
   <DefaultValue("")> _
   <Category("カスタム")> _
  Public Property IPv6Text() As String
    Get
      Dim t0 As String = IPText0.Text.Trim
      Dim t1 As String = IPText1.Text.Trim
      Dim t2 As String = IPText2.Text.Trim
      Dim t3 As String = IPText3.Text.Trim
      Dim t4 As String = IPText4.Text.Trim
      Dim t5 As String = IPText5.Text.Trim
      Dim t6 As String = IPText6.Text.Trim
      Dim t7 As String = IPText7.Text.Trim

      ' If every box is blank, an empty string is returned instead of seven bare colons.
      If t0 & t1 & t2 & t3 & t4 & t5 & t6 & t7 = String.Empty Then
        Return String.Empty
      End If

      Dim adrs As New IPAddress(0)
      ' Groups are joined in order exactly as typed, with no "::" compression, so boxes holding
      ' 2001, db8 and six zeros give "2001:db8:0:0:0:0:0:0".
      Dim s As String = t0 & ":" & t1 & ":" & t2 & ":" & t3 & ":" & t4 & ":" & t5 & ":" & t6 & ":" & t7
      Dim result As Boolean = IPAddress.TryParse(s, adrs)

      If result Then
        Return s
      Else
        Return s
      End If

    End Get
    Set(ByVal value As String)
      SetIPv6Text(value)
    End Set
  End Property

  ''' <summary>
  ''' 値読み込み/書き込み
  ''' </summary>
  ''' <param name="index"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  <Browsable(False)> _
  Default Public Property IPv6Array(ByVal index As Integer) As String
    Get
      ' Returns the raw, untrimmed box text, unlike IPv6Text; any index outside 0 to 7 reads as an
      ' empty string, and the setter ignores it.
      Select Case index
        Case 0
          Return IPText0.Text
        Case 1
          Return IPText1.Text
        Case 2
          Return IPText2.Text
        Case 3
          Return IPText3.Text
        Case 4
          Return IPText4.Text
        Case 5
          Return IPText5.Text
        Case 6
          Return IPText6.Text
        Case 7
          Return IPText7.Text
        Case Else
          Return String.Empty
      End Select

    End Get
    Set(ByVal value As String)
      Select Case index
        Case 0
          IPText0.Text = value
        Case 1
          IPText1.Text = value
        Case 2
          IPText2.Text = value
        Case 3
          IPText3.Text = value
        Case 4
          IPText4.Text = value
        Case 5
          IPText5.Text = value
        Case 6
          IPText6.Text = value
        Case 7
          IPText7.Text = value
      End Select
    End Set
  End Property
  ''' <summary>
  ''' IPアドレス文字列による設定。
  ''' </summary>
  ''' <param name="value">X:X:X:X:X:X:X:X</param>
  ''' <remarks></remarks>
  Private Sub SetIPv6Text(ByVal value As String)

    Dim ip As New IPAddress(0)

    Dim splittedString() As String

    ' If the text does not parse, every box ends up cleared, because the loop below reads only
    ' empty strings.
    If System.Net.IPAddress.TryParse(value, ip) Then

      ' ToString gives the canonical, compressed form, so
      ' "2001:0db8:0000:0000:0000:0000:0000:0001" becomes "2001:db8::1".
      Dim ipv6 As String = ip.ToString()

      ' An IPv4 address (or one with an embedded dotted part) still prints in dotted form, so it
      ' is rewritten as two hex groups after its leading groups (or "::") before the split.
      If ipv6.Contains(".") Then
        ipv6 = ConvertToHex(ipv6)
      End If

      If ipv6.Contains("::") Then
        ' Groups that "::" leaves out default to "0".
        ReDim splittedString(7)
        For si As Integer = 0 To 7
          splittedString(si) = "0"
        Next
        ' Splitting on "::" gives the groups before and after the gap; "2001:db8::1" yields
        ' "2001:db8" and "1".
        Dim d() As String = Split(ipv6, "::")                  ' 2 :: 1

        For si As Integer = 0 To d.Length - 1
          Dim databuffer() As String = Split(d(si), ":")      ' 2 ::  1 -> n
          For dbi As Integer = 0 To databuffer.Length - 1
            If databuffer(dbi).Trim.Length > 0 Then
              If si > 0 Then
                ' Groups after the gap are right-aligned so the last one lands in slot 7; for "1",
                ' the length is 1 and dbi is 0, so 7 - 1 + 1 + 0 = 7.
                splittedString(7 - databuffer.Length + 1 + dbi) = databuffer(dbi)
              Else
                ' Groups before the gap fill the slots from 0 upward.
                splittedString(dbi) = databuffer(dbi)
              End If
            End If
          Next
        Next

      Else
        ' Without "::", the canonical form already lists all eight groups in order.
        splittedString = Split(ipv6, ":")
      End If
    Else
      ReDim splittedString(10)
      For i As Integer = 0 To splittedString.Length - 1
        splittedString(i) = String.Empty
      Next
    End If

    ' ホストテキスト書き込み
    Dim htbl As Hashtable = New Hashtable()
    ' Each box is keyed by its Name, so the loop below can find it as "IPText" & i; this depends
    ' on the designer names matching that pattern.
    htbl.Add(IPText0.Name, IPText0)
    htbl.Add(IPText1.Name, IPText1)
    htbl.Add(IPText2.Name, IPText2)
    htbl.Add(IPText3.Name, IPText3)
    htbl.Add(IPText4.Name, IPText4)
    htbl.Add(IPText5.Name, IPText5)
    htbl.Add(IPText6.Name, IPText6)
    htbl.Add(IPText7.Name, IPText7)

    For i As Integer = 0 To 7
      Dim s As String = String.Empty
      ' Guards against a split that yields fewer than eight parts, leaving the remaining boxes
      ' empty.
      If i <= splittedString.Length - 1 Then
        s = splittedString(i).Trim
      End If

      ' Lower-casing keeps hex digits consistent whatever case the caller passed in.
      DirectCast(htbl(("IPText") & i.ToString), NumericTextBox).Text = s.ToLower
    Next

  End Sub

  ''' <summary>
  ''' IPアドレス入力マス目キー入力時
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub IPText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles IPText0.KeyPress, IPText1.KeyPress, IPText2.KeyPress, IPText3.KeyPress, _
                                                                                                                  IPText4.KeyPress, IPText5.KeyPress, IPText6.KeyPress, IPText7.KeyPress

    ' Enter moves focus to the next box; in the last box, focus stays where it is.
    If e.KeyChar = ChrW(Keys.Enter) Then
      Dim text As NumericTextBox = sender
      Select Case text.Name
        Case IPText0.Name
          IPText1.Focus()
        Case IPText1.Name
          IPText2.Focus()
        Case IPText2.Name
          IPText3.Focus()
        Case IPText3.Name
          IPText4.Focus()
        Case IPText4.Name
          IPText5.Focus()
        Case IPText5.Name
          IPText6.Focus()
        Case IPText6.Name
          IPText7.Focus()
        Case IPText7.Name
      End Select
    End If

  End Sub

  ''' <summary>
  ''' 有効状態変更時
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub IPTextBox_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
    ' Uses the normal window colour when enabled and the control colour when disabled, so the
    ' disabled state is visible in every box.
    If Me.Enabled = True Then
      IPText0.BackColor = SystemColors.Window
      IPText1.BackColor = SystemColors.Window
      IPText2.BackColor = SystemColors.Window
      IPText3.BackColor = SystemColors.Window
      IPText4.BackColor = SystemColors.Window
      IPText5.BackColor = SystemColors.Window
      IPText6.BackColor = SystemColors.Window
      IPText7.BackColor = SystemColors.Window
    Else
      IPText0.BackColor = SystemColors.Control
      IPText1.BackColor = SystemColors.Control
      IPText2.BackColor = SystemColors.Control
      IPText3.BackColor = SystemColors.Control
      IPText4.BackColor = SystemColors.Control
      IPText5.BackColor = SystemColors.Control
      IPText6.BackColor = SystemColors.Control
      IPText7.BackColor = SystemColors.Control
    End If
  End Sub

  Private Sub IPTextBox_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
    ' A font change can resize the boxes, so the separators are bottom-aligned with IPText0 again
    ' and the others copy its Top.
    dotPictureBox1.Top = IPText0.Top + IPText0.Height - dotPictureBox1.Height
    dotPictureBox2.Top = dotPictureBox1.Top
    dotPictureBox3.Top = dotPictureBox1.Top
    dotPictureBox4.Top = dotPictureBox1.Top
    dotPictureBox5.Top = dotPictureBox1.Top
    dotPictureBox6.Top = dotPictureBox1.Top
    dotPictureBox7.Top = dotPictureBox1.Top
  End Sub

  Private Sub IPText0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles IPText0.TextChanged, IPText1.TextChanged, IPText2.TextChanged, IPText3.TextChanged, _
                                                                                               IPText4.TextChanged, IPText5.TextChanged, IPText6.TextChanged, IPText7.TextChanged
    ' One event covers all eight boxes, so SetIPv6Text can raise it up to eight times, once for
    ' each box whose text changes.
    RaiseEvent IPTextChanged(Me)
  End Sub

  Private Function ConvertToHex(ByVal adrs As String) As String
    Dim convedString As String = String.Empty
    Dim splittedString() As String

    Dim firstPart As Integer = 0
    Dim secondPart As Integer = 0

    ' Leading hex groups before the dotted part are kept as they are.
    Dim prefix As String = "::"
    Dim lastColon As Integer = adrs.LastIndexOf(":"c)
    If lastColon >= 0 Then
      prefix = adrs.Substring(0, lastColon + 1)
      adrs = adrs.Substring(lastColon + 1)
    End If

    splittedString = adrs.Split("."c)
    For i As Integer = 0 To splittedString.Length - 1
      Dim value As String = splittedString(i)
      ' Any remaining colons are stripped before the decimal parse.
      value = value.Replace(":", "")

      Dim n As Integer
      ' Octets that are empty or not numeric are skipped, so their part of the group stays 0.
      If value.Length > 0 AndAlso Int32.TryParse(value, n) Then
        Select Case i
          Case 0
            ' The first octet of each pair is the high byte: 192 * 256 + 168 = 49320, which is
            ' c0a8.
            firstPart = n * 256
          Case 1
            firstPart = firstPart + n
          Case 2
            secondPart = n * 256
          Case 3
            secondPart = secondPart + n
        End Select
      End If

    Next

    ' "{0:x}" writes lower-case hex with no leading zeros, so 1 * 256 + 1 = 257 becomes "101".
    convedString = prefix + String.Format("{0:x}", firstPart) + ":" + String.Format("{0:x}", secondPart)

    Return convedString
  End Function
End Class

Imports SetBACnet

Public Class NumericTextBoxTests
    Private Class Box
        Inherits NumericTextBox
        Function Press(ByVal c As Char) As Boolean
            Dim e As New KeyPressEventArgs(c)
            OnKeyPress(e)
            Return Not e.Handled
        End Function
    End Class

    <Theory>
    <InlineData(False, False, "1a.2-", "12")>
    <InlineData(True, False, "1aF.g", "1aF")>
    <InlineData(False, True, "1.5.2", "1.52")>
    Sub KeysFilteredByMode(ByVal hex As Boolean, ByVal dec As Boolean, ByVal typed As String, ByVal expected As String)
        Using b As New Box With {.EnableHexCode = hex, .EnableDecimalPlaces = dec}
            For Each c In typed
                If b.Press(c) Then b.SelectedText = c
            Next
            Assert.Equal(expected, b.Text)
        End Using
    End Sub
End Class

''' <summary>
''' 数値入力用テキストボックス。数字（EnableHexCodeでa-fも、EnableDecimalPlacesで小数点1つも）と制御キーだけ受け付ける。
''' </summary>
Public Class NumericTextBox
    Inherits TextBox

    Public Property EnableHexCode() As Boolean
    Public Property EnableDecimalPlaces() As Boolean

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim c As Char = e.KeyChar
        If Not (Char.IsControl(c) OrElse (c >= "0"c AndAlso c <= "9"c) OrElse
                (EnableHexCode AndAlso "abcdefABCDEF".IndexOf(c) >= 0) OrElse
                (EnableDecimalPlaces AndAlso c = "."c AndAlso Not Text.Remove(SelectionStart, SelectionLength).Contains("."))) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub
End Class

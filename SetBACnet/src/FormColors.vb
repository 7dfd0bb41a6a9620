' Holds the shared colour palette that the form helpers read when styling labels, panels, buttons
' and menus. Each field stays Color.Empty until SetDefaultColor assigns it, so that call must come
' before any styling.
Imports System.Drawing

Public Class FormColors

    Public Shared LMenuBackColor As Color
    Public Shared LMenuTextColor As Color
    Public Shared LMenuSelectedBackColor As Color
    Public Shared LMenuSelectedTextColor As Color
    Public Shared MMenuBackColor As Color
    Public Shared MMenuTextColor As Color
    Public Shared MMenuSelectedBackColor As Color
    Public Shared MMenuSelectedTextColor As Color
    Public Shared SMenuBackColor As Color
    Public Shared SMenuTextColor As Color
    Public Shared SMenuSelectedBackColor As Color
    Public Shared SMenuSelectedTextColor As Color
    Public Shared FormBack As Color
    Public Shared FormText As Color
    Public Shared FormTitleText As Color

    Public Shared ButtonBack As Color
    Public Shared ButtonText As Color
    Public Shared ButtonMouseDown As Color
    Public Shared ButtonBorderColor As Color
    Public Shared ButtonMouseOver As Color
    Public Shared PanelBack As Color
    Public Shared PanelText As Color
    Public Shared PanelBorder As Color
    Public Shared RectTitleBack As Color
    Public Shared RectTitleText As Color
    Public Shared InputBoxBack As Color
    Public Shared InputBoxText As Color
    Public Shared AddressSelectONColor As Color    '選択ON
    Public Shared AddressSelectOFFColor As Color   '選択OFF
    Public Shared AddressSelectERRColor As Color   '選択出来ないボタン
    Public Shared InputImpossibleColor As Color

    ''' <summary>
    ''' Each menu tier's selected background equals the background of the tier below it. The large
    ''' menu's selected colour is the medium menu's background, the medium menu's selected colour is
    ''' the small menu's background, and the small menu's selected colour is the form background, so
    ''' a chosen button blends with the level beneath.
    ''' </summary>
    Public Shared Sub SetDefaultColor()
        Dim darkBlue As Color = Color.FromArgb(53, 101, 160)          '青
        Dim lightGray As Color = Color.FromArgb(245, 246, 248)        '灰

        LMenuBackColor = darkBlue
        LMenuTextColor = Color.White
        LMenuSelectedBackColor = Color.DeepSkyBlue
        LMenuSelectedTextColor = Color.White

        MMenuBackColor = Color.DeepSkyBlue
        MMenuTextColor = Color.White
        MMenuSelectedBackColor = Color.LightSkyBlue
        MMenuSelectedTextColor = darkBlue

        SMenuBackColor = Color.LightSkyBlue
        SMenuTextColor = Color.White
        SMenuSelectedBackColor = lightGray
        SMenuSelectedTextColor = darkBlue

        FormBack = lightGray
        FormText = Color.Black
        FormTitleText = darkBlue

        PanelBack = Color.FromArgb(250, 245, 230)
        PanelText = Color.Black
        PanelBorder = Color.Black

        ' FormSettings.SetSelectBtn swaps ButtonBack and ButtonText for the selected button, so
        ' the pair must contrast in both directions.
        ButtonBack = Color.FromArgb(255, 233, 96)
        ButtonText = darkBlue
        ButtonMouseDown = Color.Yellow         ' MouseDown時の色。
        ButtonMouseOver = Color.Gold          ' MouseOver時の色。
        ButtonBorderColor = darkBlue

        RectTitleBack = Color.FromArgb(190, 210, 231)
        RectTitleText = Color.Black

        InputBoxBack = Color.White
        InputBoxText = Color.Black

        ' Three states for address selection buttons: on, off, and not selectable.
        AddressSelectONColor = Color.LightGreen
        AddressSelectOFFColor = Color.LightGray
        AddressSelectERRColor = Color.DarkGray

        InputImpossibleColor = Color.FromArgb(242, 242, 242) '入力不可項目の色
    End Sub

End Class

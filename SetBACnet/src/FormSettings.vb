' Applies the FormColors palette and fixed fonts to labels, panels and buttons, and marks which
' button of a group is selected. The selection helpers walk every Button directly inside the
' chosen button's parent. The chosen one gets the selected look and a Tag of SELECTEDTAG, and
' every other one is reset to the normal look with an empty Tag, so the Tag tells which button is
' current. All colours come from FormColors, so SetDefaultColor must have run first.
Imports System.Drawing
Imports System.Windows.Forms

Public Class FormSettings
    Public Const SELECTEDTAG As String = "1"

    ''' <summary>
    ''' Keeps the label's font family but forces 20pt bold, and places the label at x 5 and y 5 plus
    ''' offset, so an offset of 30 puts it at (5, 35).
    ''' </summary>
    Public Shared Sub SetTitle(ByVal setLabel As Label, Optional offset As Integer = 0)
        With setLabel
            .BackColor = Color.Transparent
            .TextAlign = ContentAlignment.MiddleLeft
            .Font = New Font(.Font.FontFamily, 20, FontStyle.Bold)
            .ForeColor = FormColors.FormTitleText
            .Location = New Point(5, 5 + offset)
        End With
    End Sub

    ''' <summary>
    ''' Same as SetTitle except for the 16pt size.
    ''' </summary>
    Public Shared Sub SetTitleSize16(ByVal setLabel As Label, Optional offset As Integer = 0)
        With setLabel
            .BackColor = Color.Transparent
            .TextAlign = ContentAlignment.MiddleLeft
            .Font = New Font(.Font.FontFamily, 16, FontStyle.Bold)
            .ForeColor = FormColors.FormTitleText
            .Location = New Point(5, 5 + offset)
        End With
    End Sub

    ''' <summary>
    ''' Here offset changes the font size, not the position: 0 gives 14pt and 2 gives 16pt, always
    ''' in the MS Gothic family whatever the label used before.
    ''' </summary>
    Public Shared Sub SetSubTitle(ByVal setLabel As Label, Optional ByVal offset As Integer = 0)

        With setLabel
            .BackColor = Color.Transparent
            .TextAlign = ContentAlignment.MiddleLeft
            .Font = New Font("MS Gothic", 14 + offset, FontStyle.Bold)
            .ForeColor = FormColors.FormTitleText
        End With

    End Sub

    ''' <summary>
    ''' Height grows by 3 on every call, so styling the same control twice makes it 6 pixels taller.
    ''' </summary>
    Public Shared Sub SetRectTitle(ByVal setLabel As Control)

        With setLabel
            .BackColor = FormColors.RectTitleBack
            .ForeColor = FormColors.RectTitleText
            .Font = New Font(.Font.FontFamily, 10, FontStyle.Regular)
            .Height += 3
        End With

    End Sub

    Public Shared Sub SetRectBase(ByVal setPanel As Control)

        With setPanel
            .BackColor = FormColors.PanelBack
            .ForeColor = FormColors.PanelText
        End With

    End Sub

    ''' <summary>
    ''' Flat style is set because FlatAppearance colours only take effect on flat buttons.
    ''' </summary>
    Public Shared Sub SetButtonDisp(ByVal setButton As Button)

        With setButton
            .FlatStyle = FlatStyle.Flat                     '境界線をフラットにする
            .FlatAppearance.BorderColor = FormColors.ButtonBorderColor
            .BackColor = FormColors.ButtonBack
            .ForeColor = FormColors.ButtonText
            .FlatAppearance.MouseDownBackColor = FormColors.ButtonMouseDown
            .FlatAppearance.MouseOverBackColor = FormColors.ButtonMouseOver

        End With
    End Sub

    ''' <summary>
    ''' Selection inverts the normal colours: the chosen button takes ButtonText as background and
    ''' ButtonBack as text, and its hover and press colours equal that background, so it does not
    ''' change under the mouse.
    ''' </summary>
    Public Shared Sub SetSelectBtn(ByVal selectedButton As Button)


        Dim ctl As Control                           ' コントロール

        ' Only direct children of the parent are visited, so buttons inside nested containers keep
        ' their look; a button with no parent raises an exception here.
        For Each ctl In selectedButton.Parent.Controls
            If TypeOf ctl Is Button Then

                Dim btn As Button
                'クリックされた場合色反転
                btn = CType(ctl, Button)
                If ctl Is selectedButton Then

                    btn.BackColor = FormColors.ButtonText
                    btn.ForeColor = FormColors.ButtonBack
                    ' This Font constructor replaces the whole style with Bold, dropping italic or
                    ' underline on the chosen button, while the unselected branch clears only the
                    ' Bold bit and keeps other styles.
                    btn.Font = New Font(btn.Font, FontStyle.Bold)
                    btn.FlatAppearance.MouseDownBackColor = FormColors.ButtonText
                    btn.FlatAppearance.MouseOverBackColor = FormColors.ButtonText
                    btn.Tag = SELECTEDTAG

                Else

                    btn.BackColor = FormColors.ButtonBack
                    btn.ForeColor = FormColors.ButtonText
                    btn.Font = New Font(btn.Font, btn.Font.Style And (Not FontStyle.Bold))
                    btn.FlatAppearance.MouseDownBackColor = FormColors.ButtonMouseDown
                    btn.FlatAppearance.MouseOverBackColor = FormColors.ButtonMouseOver
                    btn.Tag = String.Empty

                End If
                btn = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    ''' Unlike the medium and small menus, this keeps each button's font size. Borders are removed
    ''' on every button, and unselected buttons use the general ButtonMouseDown and ButtonMouseOver
    ''' colours for feedback.
    ''' </summary>
    Public Shared Sub SetSelectLargeMenuBtn(ByVal selectedButton As Button)
        '大メニュー選択メニュー処理

        Dim ctl As Control                           ' コントロール

        For Each ctl In selectedButton.Parent.Controls
            If TypeOf ctl Is Button Then

                Dim btn As Button
                'クリックされた場合色反転
                btn = CType(ctl, Button)
                If ctl Is selectedButton Then

                    btn.BackColor = FormColors.LMenuSelectedBackColor
                    btn.ForeColor = FormColors.LMenuSelectedTextColor
                    btn.Font = New Font(btn.Font, FontStyle.Bold)
                    btn.FlatAppearance.MouseDownBackColor = FormColors.LMenuSelectedBackColor
                    btn.FlatAppearance.MouseOverBackColor = FormColors.LMenuSelectedBackColor
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = SELECTEDTAG

                Else

                    btn.BackColor = FormColors.LMenuBackColor
                    btn.ForeColor = FormColors.LMenuTextColor
                    btn.Font = New Font(btn.Font, btn.Font.Style And (Not FontStyle.Bold))
                    btn.FlatAppearance.MouseDownBackColor = FormColors.ButtonMouseDown
                    btn.FlatAppearance.MouseOverBackColor = FormColors.ButtonMouseOver
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = String.Empty

                End If
                btn = Nothing
            End If
        Next

    End Sub

    Public Shared Sub SetSelectMediumMenuBtn(ByVal selectedButton As Button)
        '中メニュー選択メニュー処理

        Dim ctl As Control                           ' コントロール

        For Each ctl In selectedButton.Parent.Controls
            If TypeOf ctl Is Button Then

                Dim btn As Button
                'クリックされた場合色反転
                btn = CType(ctl, Button)
                If ctl Is selectedButton Then

                    btn.BackColor = FormColors.MMenuSelectedBackColor
                    btn.ForeColor = FormColors.MMenuSelectedTextColor
                    ' Medium and small menu buttons are forced to 9pt in their current family,
                    ' whether selected or not.
                    btn.Font = New Font(btn.Font.FontFamily, 9, FontStyle.Bold)
                    btn.FlatAppearance.MouseDownBackColor = FormColors.MMenuSelectedBackColor
                    btn.FlatAppearance.MouseOverBackColor = FormColors.MMenuSelectedBackColor
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = SELECTEDTAG

                Else

                    btn.BackColor = FormColors.MMenuBackColor
                    btn.ForeColor = FormColors.MMenuTextColor
                    btn.Font = New Font(btn.Font.FontFamily, 9, btn.Font.Style And (Not FontStyle.Bold))
                    btn.FlatAppearance.MouseDownBackColor = FormColors.ButtonMouseDown
                    btn.FlatAppearance.MouseOverBackColor = FormColors.ButtonMouseOver
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = String.Empty

                End If
                btn = Nothing
            End If
        Next

    End Sub

    Public Shared Sub SetSelectSmallMenuBtn(ByVal selectedButton As Button)
        '小メニュー選択メニュー処理

        Dim ctl As Control
        For Each ctl In selectedButton.Parent.Controls
            If TypeOf ctl Is Button Then

                Dim btn As Button
                'クリックされた場合色反転
                btn = CType(ctl, Button)
                If ctl Is selectedButton Then

                    btn.BackColor = FormColors.SMenuSelectedBackColor
                    btn.ForeColor = FormColors.SMenuSelectedTextColor
                    btn.Font = New Font(btn.Font.FontFamily, 9, FontStyle.Bold)
                    btn.FlatAppearance.MouseDownBackColor = FormColors.SMenuSelectedBackColor
                    btn.FlatAppearance.MouseOverBackColor = FormColors.SMenuSelectedBackColor
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = SELECTEDTAG

                Else

                    btn.BackColor = FormColors.SMenuBackColor
                    btn.ForeColor = FormColors.SMenuTextColor
                    btn.Font = New Font(btn.Font.FontFamily, 9, btn.Font.Style And (Not FontStyle.Bold))
                    btn.FlatAppearance.MouseDownBackColor = FormColors.ButtonMouseDown
                    btn.FlatAppearance.MouseOverBackColor = FormColors.ButtonMouseOver
                    btn.FlatAppearance.BorderSize = 0
                    btn.Tag = String.Empty

                End If
                btn = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sizes the parent so its client area ends 16 pixels to the right of and below the control: a
    ''' control at Left 300, Width 100, Top 400, Height 30 gives 416 by 446. The control passed must
    ''' be the one furthest to the bottom right, since no other child is checked.
    ''' </summary>
    Public Shared Sub SetFormClientSize(ByVal bottomRightControl As Control)
        With bottomRightControl
            .Parent.ClientSize = New Size(.Left + .Width + 16, .Top + .Height + 16)
        End With
    End Sub

End Class

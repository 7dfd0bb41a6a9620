''' <summary>
''' A dialog for adding or editing one COV number. The constructor fixes add or edit mode; on load,
''' edit mode shows the caller-set COVNo in the text box. OK runs TryParseCOVNo and writes the
''' normalized text back. It then rejects any value already in SelectedCOVNoList and only then
''' stores the text in COVNo and closes with OK. The other button closes with Cancel and leaves
''' COVNo unchanged.
''' </summary>
Public Class COVNoForm

#Region " 宣言 "
    Private mCOVNo As String
    ''' <summary>
    ''' Numbers already taken, used only for the duplicate check. Set this before OK is pressed,
    ''' because its Length is read and a Nothing list would throw.
    ''' </summary>
    Private mSelectedCOVNoList() As String
    Private mUseAdd As Boolean
#End Region

#Region " プロパティ "
    Public Property COVNo() As String
        Get
            Return mCOVNo
        End Get
        Set(ByVal value As String)
            mCOVNo = value
        End Set
    End Property

    Public Property SelectedCOVNoList() As String()
        Get
            Return mSelectedCOVNoList
        End Get
        Set(ByVal value As String())
            mSelectedCOVNoList = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal useAdd As Boolean)
        InitializeComponent()

        '表示形式
        With Me
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            .BackColor = FormColors.FormBack
            Call FormSettings.SetFormClientSize(NGButton)
        End With

        ' True means add mode: the box is not prefilled and every entry is checked for duplicates.
        mUseAdd = useAdd
    End Sub
    Private Sub Setdisp()
        '表示設定
        Me.SuspendLayout()

        Call FormSettings.SetButtonDisp(OKButton)
        Call FormSettings.SetButtonDisp(NGButton)
        Me.ResumeLayout(False)
    End Sub
    Private Sub LoadData()
        If mUseAdd = False Then
            COVNoText.Text = mCOVNo
        End If
    End Sub

    '---------------------------------------------------------------------------
    ' 機能:保存を行う 
    '
    ' 返り値:なし
    '
    '---------------------------------------------------------------------------
    Private Sub SaveData()
        ' Reached only after validation, so COVNo receives the normalized text written back by
        ' IsRightInputValues.
        mCOVNo = COVNoText.Text
    End Sub

#Region " OKボタンが押された時の処理 "
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If IsRightInputValues() = False Then Return

        SaveData()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region

#Region " NGボタンが押された時の処理 "
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " フォームがロードされる時の処理 "
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Setdisp()
        Call LoadData()
    End Sub
#End Region

#Region " 入力チェック "
    Private Function IsRightInputValues() As Boolean

        Dim wRemCOVNo As String = String.Empty
        Dim wNewText As String

        If CheckValue.SubscribeCOVList.TryParseCOVNo(COVNoText.Text, wRemCOVNo) = False Then
            COVNoText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000018, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        ' Replacing the input with the parsed form means the duplicate comparison and the saved
        ' value both use the normalized text.
        COVNoText.Text = wRemCOVNo
        wNewText = COVNoText.Text

        ' When editing and the number is unchanged, the duplicate check is skipped. For example,
        ' keeping "5" as "5" passes even if "5" is in the list.
        If mUseAdd = False AndAlso mCOVNo = wNewText Then
        Else
            For i As Integer = 0 To mSelectedCOVNoList.Length - 1
                If mSelectedCOVNoList(i) = wNewText Then
                    COVNoText.Focus()
                    MessageBox.Show(Def.AddMsgID("MSG33100001", 1), My.Resources.MSG90000018, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Next

        End If


        Return True
    End Function

#End Region
End Class

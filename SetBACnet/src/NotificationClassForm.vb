' A modal dialog for entering or editing one notification class entry: a class ID and three
' priority values (off-normal, fault and normal). The caller chooses add or edit mode in the
' constructor. In edit mode, the caller sets the properties before showing the dialog, and the
' Load handler copies them into the text boxes. On OK, every field is validated and normalized and
' the ID is checked for duplicates. Only then are the text boxes saved back to the properties, and
' the dialog closes with DialogResult.OK.
Option Strict On
Option Explicit On

Public Class NotificationClassForm

    Private mClassID As String
    Public Property ClassID() As String
        Get
            Return mClassID
        End Get
        Set(ByVal Value As String)
            mClassID = Value
        End Set
    End Property

    Private mPOffNormal As String
    Public Property POffNormal() As String
        Get
            Return mPOffNormal
        End Get
        Set(ByVal Value As String)
            mPOffNormal = Value
        End Set
    End Property

    Private mPNormal As String
    Public Property PNormal() As String
        Get
            Return mPNormal
        End Get
        Set(ByVal Value As String)
            mPNormal = Value
        End Set
    End Property

    Private mPFault As String
    Public Property PFault() As String
        Get
            Return mPFault
        End Get
        Set(ByVal Value As String)
            mPFault = Value
        End Set
    End Property

    ''' <summary>
    ''' IDs already in use, checked for duplicates when OK is clicked; the caller must assign it
    ''' before then, because the check reads its Length.
    ''' </summary>
    Private mSelectedClassIDList() As String
    Public Property SelectedClassIDList() As String()
        Get
            Return mSelectedClassIDList
        End Get
        Set(ByVal Value As String())
            mSelectedClassIDList = Value
        End Set
    End Property

    ''' <summary>
    ''' True when adding a new entry; False when editing, which both prefills the boxes on Load and
    ''' lets an unchanged ID pass the duplicate check.
    ''' </summary>
    Private mUseAdd As Boolean


    Public Sub New(ByVal useAdd As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .TopLevel = True
            .FormBorderStyle = FormBorderStyle.FixedDialog
            .BackColor = FormColors.FormBack
            FormSettings.SetFormClientSize(Me.NGButton)
        End With

        Me.mUseAdd = useAdd
    End Sub

    Private Sub Setdisp()
        SuspendLayout()
        FormSettings.SetButtonDisp(Me.OKButton)
        FormSettings.SetButtonDisp(Me.NGButton)
        ResumeLayout(False)
    End Sub

    Private Sub LoadData()
        ' In add mode the boxes keep whatever the designer gave them.
        If Not mUseAdd Then
            ClassIDText.Text = mClassID
            POffnormalText.Text = mPOffNormal
            PFaultText.Text = mPFault
            PNormalText.Text = mPNormal
        End If
    End Sub

    ''' <summary>
    ''' Called only after IsRightInputValues succeeds, so the properties receive the normalized text
    ''' the parsers wrote back into the boxes.
    ''' </summary>
    Private Sub SaveData()
        mClassID = ClassIDText.Text
        mPOffNormal = POffnormalText.Text
        mPFault = PFaultText.Text
        mPNormal = PNormalText.Text
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If IsRightInputValues() Then
            SaveData()
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub NGButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NotificationClassForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Setdisp()
        LoadData()
    End Sub

    ''' <summary>
    ''' Fields are checked in a fixed order: ID, off-normal, fault, normal. The first failure gets
    ''' focus and a message, and the later fields are left unchecked. Each field that passes is
    ''' overwritten with the parser's output, even if a later field then fails.
    ''' </summary>
    Private Function IsRightInputValues() As Boolean
        Dim classID As String
        Dim outputValue As String = String.Empty


        If Not CheckValue.NotificationClassList.TryParseObjectIdentifier(Me.ClassIDText.Text, outputValue) Then
            Me.ClassIDText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000054, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.ClassIDText.Text = outputValue
        End If

        If Not CheckValue.NotificationClassList.TryParsePriorityOffNormal(Me.POffnormalText.Text, outputValue) Then
            Me.POffnormalText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000055, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.POffnormalText.Text = outputValue
        End If

        If Not CheckValue.NotificationClassList.TryParsePriorityFault(Me.PFaultText.Text, outputValue) Then
            Me.PFaultText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000056, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.PFaultText.Text = outputValue
        End If

        If Not CheckValue.NotificationClassList.TryParsePriorityNormal(Me.PNormalText.Text, outputValue) Then
            Me.PNormalText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.MSG90000057, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.PNormalText.Text = outputValue
        End If

        classID = Me.ClassIDText.Text
        ' mClassID still holds the ID loaded for editing, so editing an entry whose ID stays "5"
        ' would otherwise match its own "5" in the list and be rejected.
        If Not (Me.mUseAdd) AndAlso (Me.mClassID = classID) Then
            '変更されていない場合はエラーにしない
            Return True
        End If

        '重複チェック
        Dim i As Integer
        ' Exact string comparison against the normalized ID; an empty list means no duplicate.
        For i = 0 To Me.mSelectedClassIDList.Length - 1
            If (Me.mSelectedClassIDList(i) = classID) Then
                Me.ClassIDText.Focus()
                MessageBox.Show(Def.AddMsgID("MSG34100001", 1), My.Resources.MSG90000054, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Next

        Return True
    End Function

End Class

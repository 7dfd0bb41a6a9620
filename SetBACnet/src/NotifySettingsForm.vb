' Provides a modal dialog for editing one object's COV subscription and event-notification
' settings. The caller sets the public properties and then shows the form. The constructor
' snapshots the available COV numbers and notification class IDs through the data access object.
' On Load, SetDisp fills the combos and locks controls by object type and name, then LoadData
' copies the properties into the controls. OK runs IsRightInputValues and then SaveData, and sets
' DialogResult to OK so the caller can read the updated properties; Cancel leaves every property
' as the caller set it.
Imports SetBACnet.Def
Imports System.Collections.Generic
Public Class NotifySettingsForm

    ''' <summary>
    ''' Backing fields are written only by the property setters and by SaveData, so their values
    ''' change only when OK succeeds.
    ''' </summary>
    Private mUseCOV As Boolean
    Private mCOVNo As String
    Private mCOVIncrement As String
    Private mUseEvent As Boolean
    Private mNClassID As String
    Private mUseOffNormal As Boolean
    Private mUseFault As Boolean
    Private mUseNormal As Boolean
    Private mNotifyType As String
    ''' <summary>
    ''' When True, SetDisp leaves the event controls enabled for object types it would otherwise
    ''' lock.
    ''' </summary>
    Private mUseEventExcepted As Boolean

    Private mObjectName As String
    Private mObjectType As String
    ''' <summary>
    ''' These arrays are filled once in the constructor, and SetDisp rebuilds the combos from them.
    ''' </summary>
    Private mClassIDList() As String
    Private mCOVList() As String
    ''' <summary>
    ''' This unit text is shown beside the COV increment for AI and AV objects.
    ''' </summary>
    Private mTempUnit As String
    Private mIFDatAcc As IFDataAccess

    Public Property UseEventExcepted() As Boolean
        Get
            Return mUseEventExcepted
        End Get
        Set(ByVal value As Boolean)
            mUseEventExcepted = value
        End Set
    End Property

    Public Property ObjectName() As String
        Get
            Return mObjectName
        End Get
        Set(ByVal value As String)
            mObjectName = value
        End Set
    End Property

    Public Property ObjectType() As String
        Get
            Return mObjectType
        End Get
        Set(ByVal value As String)
            mObjectType = value
        End Set
    End Property

    Public Property UseCOV() As Boolean
        Get
            Return mUseCOV
        End Get
        Set(ByVal value As Boolean)
            mUseCOV = value
        End Set
    End Property
    Public Property COVNo() As String
        Get
            Return mCOVNo
        End Get
        Set(ByVal value As String)
            mCOVNo = value
        End Set
    End Property
    Public Property COVIncrement() As String
        Get
            Return mCOVIncrement
        End Get
        Set(ByVal value As String)
            mCOVIncrement = value
        End Set
    End Property
    Public Property UseEvent() As Boolean
        Get
            Return mUseEvent
        End Get
        Set(ByVal value As Boolean)
            mUseEvent = value
        End Set
    End Property
    Public Property NClassID() As String
        Get
            Return mNClassID
        End Get
        Set(ByVal value As String)
            mNClassID = value
        End Set
    End Property
    Public Property UseOffNormal() As Boolean
        Get
            Return mUseOffNormal
        End Get
        Set(ByVal value As Boolean)
            mUseOffNormal = value
        End Set
    End Property
    Public Property UseFault() As Boolean
        Get
            Return mUseFault
        End Get
        Set(ByVal value As Boolean)
            mUseFault = value
        End Set
    End Property
    Public Property UseNormal() As Boolean
        Get
            Return mUseNormal
        End Get
        Set(ByVal value As Boolean)
            mUseNormal = value
        End Set
    End Property
    Public Property NotifyType() As String
        Get
            Return mNotifyType
        End Get
        Set(ByVal value As String)
            mNotifyType = value
        End Set
    End Property

    ''' <summary>
    ''' The lists are read here, before Load, so the combos show the data access contents as they
    ''' were when the form was constructed.
    ''' </summary>
    Public Sub New(ByVal tempUnit As String, ByVal ifdatAcc As IFDataAccess)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します
        Me.BackColor = FormColors.FormBack
        Me.TopLevel = True
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        FormSettings.SetFormClientSize(NGButton)

        mTempUnit = tempUnit
        mIFDatAcc = ifdatAcc

        Dim classIDTempList As New List(Of String)
        Dim COVTempList As New List(Of String)

        ' Each element contributes its ObjectIdentifier value in the returned order, and
        ' duplicates are kept.
        Dim notiList() As NotificationClassListElement = mIFDatAcc.GetNotificationClassLists()
        For Each notiListElement As NotificationClassListElement In notiList
            classIDTempList.Add(notiListElement.ObjectIdentifier.Value)
        Next
        mClassIDList = classIDTempList.ToArray

        ' COV numbers are gathered the same way from the subscribe list, one entry per element.
        Dim subscribeList() As SubscribeCOVListElement = mIFDatAcc.GetSubscribeCOVLists()
        For Each subscribeListElement As SubscribeCOVListElement In subscribeList
            COVTempList.Add(subscribeListElement.COVNo.Value)
        Next
        mCOVList = COVTempList.ToArray

    End Sub

    ''' <summary>
    ''' SetDisp must run before LoadData, because LoadData selects combo items that are added here
    ''' and reads the UseEventCheck.Enabled state that is decided here.
    ''' </summary>
    Private Sub SetDisp()
        FormSettings.SetButtonDisp(COVSelectButton)
        FormSettings.SetButtonDisp(ClassIDSelectButton)
        FormSettings.SetButtonDisp(OKButton)
        FormSettings.SetButtonDisp(NGButton)

        FormSettings.SetRectBase(EventPanel)
        FormSettings.SetRectBase(COVPanel)
        FormSettings.SetRectBase(Event_EnablePanel)
        FormSettings.SetRectBase(NotifyTypePanel)
        FormSettings.SetRectTitle(UseCOVCheck)
        FormSettings.SetRectTitle(UseEventCheck)
        FormSettings.SetRectTitle(Event_EnableLabel)
        FormSettings.SetRectTitle(NotifyTypeLabel)
        FormSettings.SetSubTitle(ObjectNameLabel, 0)

        Dim tempUnit As String = mTempUnit
        Dim i As Integer
        With UnitLabel
            .Font = New Font("MS Sans Self", .Font.Size)

            ' For AI and AV the increment unit is the temperature unit. When the object name
            ' equals the MSG93000714 resource text, it is "%" and the picture is hidden instead.
            ' Every other type shows no unit and hides the picture.
            If IsUseCOVIncrement(mObjectType) Then
                If My.Resources.ResourceManager.GetString("MSG93000714") = mObjectName Then
                    .Text = "%"
                    PictureBox1.Visible = False
                Else
                    .Text = tempUnit
                End If
            Else
                PictureBox1.Visible = False
                .Text = ""
            End If
        End With

        With COVNoCombo
            .Items.Clear()
            For i = 0 To mCOVList.Length - 1
                .Items.Add(mCOVList(i))
            Next
            ' The first item is selected by default, so the combo text is not empty whenever a
            ' list exists. If LoadData finds no item equal to the stored COVNo, this first item
            ' stays selected, and OK will save it.
            If 0 < .Items.Count Then
                .SelectedIndex = 0
            End If
        End With

        With NotificationClassIDCombo
            .Items.Clear()
            For i = 0 To mClassIDList.Length - 1
                .Items.Add(mClassIDList(i))
            Next
            If 0 < .Items.Count Then
                .SelectedIndex = 0
            End If
        End With
        ' Event locking works as follows. The MSG93000049 object name is always locked. AI, BI, BO
        ' and AC stay enabled. Any other type stays enabled only when UseEventExcepted is True, so
        ' an "AV" object with UseEventExcepted False is locked.
        If ObjectName = My.Resources.MSG93000049 Then
            UseEventCheck.Checked = False
            UseEventCheck.Enabled = False
            NotificationClassIDCombo.Enabled = False
            ClassIDSelectButton.Enabled = False
        ElseIf ObjectType = "AI" OrElse ObjectType = "BI" OrElse ObjectType = "BO" OrElse ObjectType = "AC" Then
        ElseIf mUseEventExcepted = True Then
        Else
            UseEventCheck.Checked = False
            UseEventCheck.Enabled = False
            NotificationClassIDCombo.Enabled = False
            ClassIDSelectButton.Enabled = False
        End If
        ' AC objects cannot use COV. LoadData also masks the stored UseCOV for AC, so the check
        ' stays cleared.
        If ObjectType = "AC" Then
            UseCOVCheck.Checked = False
            UseCOVCheck.Enabled = False
        End If
        ' Check box captions come from resources.
        UseCOVCheck.myText = My.Resources.MSG91000008
        UseEventCheck.myText = My.Resources.MSG91000009
        To_OffnormalCheck.myText = My.Resources.MSG91000010
        To_FaultCheck.myText = My.Resources.MSG91000011
        To_NormalCheck.myText = My.Resources.MSG91000012

    End Sub

    ''' <summary>
    ''' Layout and locking are applied first, then the stored values, for the reasons given on
    ''' SetDisp.
    ''' </summary>
    Private Sub NotifySettingsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetDisp()
        LoadData()
    End Sub


    Private Sub LoadData()
        Dim i As Integer
        ObjectNameLabel.Text = mObjectName
        ' For AC this stays False even when UseCOV is True, matching the lock applied in SetDisp.
        UseCOVCheck.Checked = mUseCOV AndAlso ObjectType <> "AC"
        ' This selects the item whose text equals the stored COV number. With no match, the
        ' default chosen in SetDisp remains.
        For i = 0 To COVNoCombo.Items.Count - 1
            If CStr(COVNoCombo.Items(i)) = mCOVNo Then
                COVNoCombo.SelectedIndex = i
                Exit For
            End If
        Next
        COVIncrementText.Text = mCOVIncrement

        ' Reading Enabled lets the locks from SetDisp win. A stored True on a locked object shows
        ' as False, and OK then saves False.
        UseEventCheck.Checked = mUseEvent AndAlso UseEventCheck.Enabled
        For i = 0 To NotificationClassIDCombo.Items.Count - 1
            If CStr(NotificationClassIDCombo.Items(i)) = mNClassID Then
                NotificationClassIDCombo.SelectedIndex = i
                Exit For
            End If
        Next

        ' These assignments run after UseEventCheck is set, so the stored transition flags replace
        ' any defaults that UseEventCheck_CheckedChanged applies.
        To_OffnormalCheck.Checked = mUseOffNormal
        To_FaultCheck.Checked = mUseFault
        To_NormalCheck.Checked = mUseNormal

        ' Any value other than "ALARM", including an empty or unset one, selects the EVENT radio.
        If mNotifyType = "ALARM" Then
            AlarmRadio.Checked = True
            EventRadio.Checked = False
        Else
            AlarmRadio.Checked = False
            EventRadio.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' Values are copied even from disabled controls. Combos are read through Text, so the visible
    ''' text is what gets saved. NotifyType always becomes either "ALARM" or "EVENT".
    ''' </summary>
    Private Sub SaveData()
        mUseCOV = UseCOVCheck.Checked
        mCOVNo = COVNoCombo.Text
        mCOVIncrement = COVIncrementText.Text

        mUseEvent = UseEventCheck.Checked
        mNClassID = NotificationClassIDCombo.Text

        mUseOffNormal = To_OffnormalCheck.Checked
        mUseFault = To_FaultCheck.Checked
        mUseNormal = To_NormalCheck.Checked

        If AlarmRadio.Checked Then
            mNotifyType = "ALARM"
        Else
            mNotifyType = "EVENT"
        End If

    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure focuses the offending control, shows a
    ''' warning and returns False.
    ''' </summary>
    Private Function IsRightInputValues() As Boolean
        Dim readValue As String = String.Empty
        ' Because of the ElseIf, the increment is parsed only after the COV number check passes.
        ' For AI and AV it is parsed even when COV is unchecked.
        If UseCOVCheck.Checked AndAlso COVNoCombo.Text = String.Empty Then
            COVNoCombo.Focus()
            MessageBox.Show(AddMsgID("MSG35100001", 1), My.Resources.MSG90000018, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        ElseIf IsUseCOVIncrement(mObjectType) Then
            If Not CheckValue.ObjectRecord.TryParseCOVIncrement(COVIncrementText.Text, readValue) Then
                COVIncrementText.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000058, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                ' The parsed value is written back to the text box, so SaveData stores the value
                ' as TryParseCOVIncrement returned it rather than the raw input.
                COVIncrementText.Text = readValue
            End If
        End If

        ' A class ID is required only when event notification is checked.
        If UseEventCheck.Checked AndAlso NotificationClassIDCombo.Text = String.Empty Then
            NotificationClassIDCombo.Focus()
            MessageBox.Show(AddMsgID("MSG35100002", 1), My.Resources.MSG90000059, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Return True

    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' On failure the dialog stays open and no field changes.
        If Not IsRightInputValues() Then
            Exit Sub
        End If
        SaveData()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' SaveData is skipped here, so the caller's values survive a cancel.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The COV number and picker follow the check. The increment box is editable only for types
    ''' that IsUseCOVIncrement accepts.
    ''' </summary>
    Private Sub UseCOVCheck_CheckedChanged(ByVal sender As Object) Handles UseCOVCheck.CheckedChanged
        COVNoCombo.Enabled = UseCOVCheck.Checked
        COVSelectButton.Enabled = UseCOVCheck.Checked
        If IsUseCOVIncrement(mObjectType) = True Then
            COVIncrementText.Enabled = UseCOVCheck.Checked
        Else
            COVIncrementText.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for "AI" or "AV", and never for the MSG93000049 object name. The name test
    ''' reads the ObjectName property, not objType.
    ''' </summary>
    Private Function IsUseCOVIncrement(ByVal objType As String) As Boolean
        If ObjectName = My.Resources.MSG93000049 Then
            Return False
        End If

        Select Case objType
            Case "AI", "AV"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Checking the box enables the event controls and ticks all three transition checks.
    ''' Unchecking disables them but keeps their ticks.
    ''' </summary>
    Private Sub UseEventCheck_CheckedChanged(ByVal sender As Object) Handles UseEventCheck.CheckedChanged
        NotificationClassIDCombo.Enabled = UseEventCheck.Checked
        ClassIDSelectButton.Enabled = UseEventCheck.Checked
        AlarmRadio.Enabled = UseEventCheck.Checked
        EventRadio.Enabled = UseEventCheck.Checked
        To_OffnormalCheck.Enabled = UseEventCheck.Checked
        To_FaultCheck.Enabled = UseEventCheck.Checked
        To_NormalCheck.Enabled = UseEventCheck.Checked
        If UseEventCheck.Checked Then
            To_OffnormalCheck.Checked = UseEventCheck.Checked
            To_FaultCheck.Checked = UseEventCheck.Checked
            To_NormalCheck.Checked = UseEventCheck.Checked
        End If
    End Sub

    ''' <summary>
    ''' The picker receives the same data access object. On OK, its SelectedCOVNo selects the equal
    ''' combo item, and a value with no equal item leaves the selection unchanged.
    ''' </summary>
    Private Sub COVSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COVSelectButton.Click
        Dim myCOVForm As New COVForm(True, mIFDatAcc)
        myCOVForm.ShowDialog()

        If myCOVForm.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim i As Integer
            For i = 0 To COVNoCombo.Items.Count - 1
                If CStr(COVNoCombo.Items(i)) = myCOVForm.SelectedCOVNo Then
                    COVNoCombo.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its result has been read.
        myCOVForm.Dispose()
    End Sub

    ''' <summary>
    ''' This mirrors the COV picker: on OK, SelectClassID selects the equal class ID item, and with
    ''' no match the selection is kept.
    ''' </summary>
    Private Sub ClassIDSelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClassIDSelectButton.Click
        Dim myEventForm As New EventForm(True, mIFDatAcc)
        myEventForm.ShowDialog()

        If myEventForm.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim i As Integer
            For i = 0 To NotificationClassIDCombo.Items.Count - 1
                If CStr(NotificationClassIDCombo.Items(i)) = myEventForm.SelectClassID Then
                    NotificationClassIDCombo.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
        ' The picker is disposed here after its result has been read, as with the COV picker.
        myEventForm.Dispose()
    End Sub

End Class

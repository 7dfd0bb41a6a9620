''' <summary>
''' Lets the user edit an IP address and a port number as a modal dialog that returns OK or Cancel.
''' The caller sets IP and Port first. The Load handler styles the form and copies those values into
''' the two input controls. OK checks both inputs with CheckValue.AppSettings, writes the normalised
''' text back into the controls, copies it into IP and Port, and then sets DialogResult. Cancel
''' leaves both properties as the caller set them. Holding Ctrl while double-clicking the port label
''' makes the port text box editable.
''' </summary>
Public Class PropertyForm

    Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .BackColor = FormColors.FormBack
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Call FormSettings.SetFormClientSize(Me.NGButton)
        End With
    End Sub

#Region "SetDisp"
    Private Sub SetDisp()
        Call FormSettings.SetTitle(Me.TitleLabel, 0)
        Call FormSettings.SetButtonDisp(Me.OKButton)
        Call FormSettings.SetButtonDisp(Me.NGButton)
        Call FormSettings.SetRectBase(Me.NetworkSettingsPanel)
        Call FormSettings.SetRectTitle(Me.NetworkSettingsLabel)
    End Sub
#End Region

#Region "LoadData, SaveData"
    Private Sub LoadData()
        ' Port is shown as its decimal text, so a Port that was never set appears as "0".
        Me.IpText.IPText = Me.IP
        Me.PortText.Text = Me.Port.ToString
    End Sub
    Private Sub SaveData()
        Me.IP = Me.IpText.IPText
        ' This only runs after IsRightInputValues has succeeded, so CInt converts the text that
        ' TryParsePortNo put into the box.
        Me.Port = CInt(Me.PortText.Text)
    End Sub
#End Region

#Region "Check"
    Private Function IsRightInputValues() As Boolean
        Dim sv As String = String.Empty
        ' sv is the output for both checks. On a failure the message comes from
        ' CheckValue.GetErrorMessage, focus moves to the field at fault, and False makes the OK
        ' handler stop before anything is saved.
        If Not CheckValue.AppSettings.TryParseIP(Me.IpText.IPText, sv) Then
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000031, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.IpText.Focus()
            Return False
        End If
        ' The parsed form replaces what was typed, so SaveData stores the normalised value and not
        ' the raw input.
        Me.IpText.IPText = sv

        If Not CheckValue.AppSettings.TryParsePortNo(Me.PortText.Text, sv) Then
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000032, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.PortText.Focus()
            Return False
        End If
        Me.PortText.Text = sv

        Return True
    End Function
#End Region

    Private Sub PropertyForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call SetDisp()
        Call LoadData()
    End Sub
    Private Sub OKButton_Click(sender As System.Object, e As System.EventArgs) Handles OKButton.Click
        ' The properties are written before DialogResult is set, so the caller reads the new
        ' values once the dialog closes.
        If Not IsRightInputValues() Then Exit Sub
        Call SaveData()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub NGButton_Click(sender As System.Object, e As System.EventArgs) Handles NGButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

#Region "Property"
    Private mIP As String
    Public Property IP() As String
        Get
            Return mIP
        End Get
        Set(ByVal value As String)
            mIP = value
        End Set
    End Property
    Private mPort As Integer
    Public Property Port() As Integer
        Get
            Return mPort
        End Get
        Set(ByVal value As Integer)
            mPort = value
        End Set
    End Property
#End Region

    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortNoLabel.DoubleClick
        ' A plain double-click does nothing; the Ctrl key must be held down.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            PortText.ReadOnly = False
        End If
    End Sub
End Class

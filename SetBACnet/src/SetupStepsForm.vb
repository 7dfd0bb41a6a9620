''' <summary>
''' Keeps a single window at a given screen position. Instance creates a new form when none exists
''' or the last one was disposed, and otherwise just moves the existing one to the new coordinates.
''' A new form applies its stored position on Load, and its close button disposes it so the next
''' Instance call builds a fresh one.
''' </summary>
Public Class SetupStepsForm

#Region " Fields "
    Private XX As Integer
    Private YY As Integer

    Protected Shared m_instance As SetupStepsForm = Nothing
    Public Shared ReadOnly Property Instance(ByVal px As Integer, ByVal py As Integer) As SetupStepsForm
        Get
            If m_instance Is Nothing OrElse m_instance.IsDisposed Then
                m_instance = New SetupStepsForm(px, py)
            Else
                Dim p As New Point
                p.X = px
                p.Y = py
                m_instance.DesktopLocation = p
            End If
            Return m_instance
        End Get
    End Property


    ''' <summary>
    ''' Private, so Instance is the only way to obtain the form.
    ''' </summary>
    Private Sub New(ByVal posx As Integer, ByVal posy As Integer)
        InitializeComponent()
        XX = posx
        YY = posy
    End Sub
#End Region

#Region " Methods "
    '初期表示
    Private Sub SetDisp()
        Me.SuspendLayout()
        FormSettings.SetButtonDisp(Me.NGButton)
        Dim p As New Point
        p.X = XX
        p.Y = YY
        ' Applies the coordinates kept by the constructor; later Instance calls move the window
        ' directly instead.
        Me.DesktopLocation = p
        Me.ResumeLayout(False)
    End Sub

    '-----------------------
    'フォームの設定
    '-----------------------
    Private Sub SetupStepsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()
    End Sub
#End Region

#Region " Control Events "
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.Close()
        ' Leaves IsDisposed true, so Instance creates a new form on its next call.
        Me.Dispose()
    End Sub
#End Region

End Class

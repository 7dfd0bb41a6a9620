''' <summary>
''' 通信中表示。SetSendStringsで別スレッドから送信し、終了時(成功・失敗とも)にMainForm.ManualEventをセットする。
''' </summary>
Public Class WaitForm
    Inherits Form

    Private mHttp As Http
    Private mSuccess As Boolean
    Private mReceivedStrings() As String = {}

    Public Sub New(ByVal http As Http, ByVal sendStrings() As String, ByVal owner As Form)
        mHttp = http
        Me.Owner = owner
        Text = Def.APPNAME
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(280, 60)
        Controls.Add(New Label With {.Text = "Communicating. Please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

    Public ReadOnly Property Success() As Boolean
        Get
            Return mSuccess
        End Get
    End Property

    Public ReadOnly Property ReceivedStrings() As String()
        Get
            Return mReceivedStrings
        End Get
    End Property

    Public Sub SetSendStrings(ByVal sendStrings() As String)
        mSuccess = False
        mReceivedStrings = New String() {}
        Refresh()
        Dim t As New Threading.Thread(Sub() Send(sendStrings))
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Send(ByVal sendStrings() As String)
        Try
            ' 未使用(Nothing)の枠は送らない
            mSuccess = mHttp.SendHttpRequests(Array.FindAll(sendStrings, Function(s) s IsNot Nothing))
            If mSuccess Then mReceivedStrings = mHttp.ReceivedStrings
        Catch ex As Exception
            mSuccess = False
        Finally
            MainForm.ManualEvent.Set()
        End Try
    End Sub
End Class

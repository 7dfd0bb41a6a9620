Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports SetBACnet

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The Device jobs against the controller stand-in (stubs/Controller), started per test on 127.0.0.81 and a free port,
''' which the tests give the program through its own Settings.xml.
''' </summary>
Public Class ControllerJobTests
    Implements IDisposable

    Private Const IP As String = "127.0.0.81"
    Private mStub As Process
    Private mPort As Integer

    Private Sub Start(Optional ByVal fail As String = "")
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        mPort = DirectCast(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(dir, "stubs/Controller/bin/ControllerStub.dll"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        End While
        mStub = Process.Start(New ProcessStartInfo("dotnet", String.Format("""{0}"" --http-port {1} --https-port 0 --ip {2}{3}",
            Path.Combine(dir, "stubs/Controller/bin/ControllerStub.dll"), mPort, IP, If(fail = "", "", " --fail " & fail))) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim t = Now
        Do
            Try
                Using c As New TcpClient(IP, mPort)
                End Using
                Exit Do
            Catch ex As SocketException When (Now - t).TotalSeconds < 30
                Threading.Thread.Sleep(100)
            End Try
        Loop
        Dim s As New XmlSettingsAccesser With {.IP = IP, .Port = mPort}
        s.WriteXml()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mStub IsNot Nothing Then mStub.Kill()
        Application.Exit()
        Application.DoEvents()
    End Sub

    Private Shared Function Main() As MainForm
        Dim f As New MainForm
        f.Show()
        Invoke(f, "NewSettingsToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Return f
    End Function

    Private Shared Function Menu(ByVal f As Form, ByVal name As String, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Return Ui.Answer(answer, Sub() Invoke(f, name, Nothing, EventArgs.Empty))
    End Function

    <Fact>
    Sub GetSettingsReplacesDataAndScreensShowIt()
        Start()
        Dim f = Main()
        Assert.Empty(Menu(f, "GetSettingsToolStripMenuItem_Click"))
        Assert.Equal("3", f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value)
        Assert.Equal("127.0.0.2", DirectCast(Assert.Single(f.Controls.Find("IPText", True)), IPTextBox).IPText)
        f.Dispose()
    End Sub

    <Fact>
    Sub PutSettingsStoredInControllerThenGetShowsIt()
        Start()
        Dim f = Main()
        Menu(f, "GetSettingsToolStripMenuItem_Click")
        f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value = "1234"
        Dim mnet = f.GetIFDatAcc.SystemData
        mnet.MnetAdrs.Value = "201" : mnet.KaAdrs.Value = "202" : mnet.Prohibit.Value = "RC_ONLY"
        Assert.Empty(Menu(f, "PutSettingsToolStripMenuItem_Click"))
        f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value = "7"
        mnet.MnetAdrs.Value = "0" : mnet.KaAdrs.Value = "" : mnet.Prohibit.Value = "SC_ALL"
        Assert.Empty(Menu(f, "GetSettingsToolStripMenuItem_Click"))
        Assert.Equal("1234", f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value)
        mnet = f.GetIFDatAcc.SystemData
        Assert.Equal({"201", "202", "RC_ONLY"}, {mnet.MnetAdrs.Value, mnet.KaAdrs.Value, mnet.Prohibit.Value})
        f.Dispose()
    End Sub

    <Fact>
    Sub SystemModeShownAndSetAndPutRefusedUnlessOffline()
        Start()
        Using m As New SystemModeForm With {.IP = IP, .Port = mPort}
            Dim combo = m.Controls.OfType(Of ComboBox).First
            Assert.Empty(Ui.Answer(DialogResult.OK, Sub() m.Show()))
            Assert.Equal("OFFLINE", combo.SelectedItem)
            combo.SelectedItem = "ONLINE"
            Assert.Empty(Menu(m, "SetButton_Click"))
            combo.SelectedIndex = -1
            Invoke(m, "SystemModeForm_Shown", Nothing, EventArgs.Empty)
            Assert.Equal("ONLINE", combo.SelectedItem)
        End Using
        Dim f = Main()
        Assert.Equal({Res("MSG51000009")}, Menu(f, "PutSettingsToolStripMenuItem_Click"))
        f.Dispose()
    End Sub

    <Fact>
    Sub DateAndTimeReadAndSet()
        Start()
        Using d As New DateTimeForm With {.IP = IP, .Port = mPort}
            Dim year = d.Controls.Find("YearText", True)(0)
            Assert.Empty(Ui.Answer(DialogResult.OK, Sub() d.Show()))
            Assert.Equal(Now.Year.ToString, year.Text)
            year.Text = "2030"
            Assert.Empty(Menu(d, "SaveSettingsButton_Click"))
            year.Text = ""
            Invoke(d, "RefreshButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal("2030", year.Text)
        End Using
    End Sub

    <Fact>
    Sub ForcedOffResetSent()
        Start()
        Dim f = Main()
        Invoke(f, "SelectForm", GetType(MainForm).GetProperty("MForcedOffButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
        Dim r = DirectCast(GetType(MainForm).GetField("mSelectedForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Form)
        Assert.Equal({Res("MSG38000001")}, Menu(r, "ForcedOffResetButton_Click", DialogResult.Yes))
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("500", "MSG43000002")>
    <InlineData("close", "MSG43000003")>
    Sub ControllerFailureShowsMessage(ByVal fail As String, ByVal msg As String)
        Start(fail)
        Dim f = Main()
        f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value = "1234"
        Assert.StartsWith(Res(msg), Assert.Single(Menu(f, "GetSettingsToolStripMenuItem_Click")))
        Assert.Equal("1234", f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value)
        f.Dispose()
    End Sub
End Class

Imports System.IO
Imports System.Net
Imports SetBACnet

''' <summary>
''' One test a job of the program, run through its own classes (MainForm's handlers by reflection).
''' </summary>
Public Class JobTests
    Implements IDisposable

    ' Mono keeps the test host alive after a form was shown unless the forms are ended.
    Public Sub Dispose() Implements IDisposable.Dispose
        Application.Exit()
        Application.DoEvents()
    End Sub

    Private Shared Function NewMain() As MainForm
        Dim f As New MainForm
        f.Show()
        Invoke(f, "NewSettingsToolStripMenuItem_Click", Nothing, EventArgs.Empty)
        Return f
    End Function

    Private Shared Function Shown(ByVal f As MainForm) As Form
        Return DirectCast(GetType(MainForm).GetField("mSelectedForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Form)
    End Function

    <Fact>
    Sub NewSaveAsOpenKeepsData()
        Dim f = NewMain()
        Assert.IsType(Of BasicSystemForm)(Shown(f))
        Assert.Equal(69, f.GetIFDatAcc.GetObjectRecords.Length)
        f.GetIFDatAcc.BACnet.DeviceObjectIdentifier.Value = "1234"
        With f.GetIFDatAcc.SystemData
            .MnetAdrs.Value = "201" : .KaAdrs.Value = "202" : .Prohibit.Value = "RC_ONLY"
        End With
        Dim path = IO.Path.GetTempFileName
        Invoke(f, "SaveSettings", path, True)
        Dim major As String = "", minor As String = ""
        Assert.True(New XMLFileConversion().GetXMLVersion(path, major, minor))
        Assert.Equal({"3", "3"}, {major, minor})
        Dim opened As New IFDataAccess
        Assert.True(opened.SetXml(File.ReadAllText(path)))
        Assert.Equal("1234", opened.BACnet.DeviceObjectIdentifier.Value)
        Assert.Equal({"201", "202", "RC_ONLY"}, {opened.SystemData.MnetAdrs.Value, opened.SystemData.KaAdrs.Value, opened.SystemData.Prohibit.Value})
        Assert.Equal(New IFDataXml(f.GetIFDatAcc).GetSaveXml, New IFDataXml(opened).GetSaveXml)
        f.Dispose()
    End Sub

    <Fact>
    Sub SaveAsRefusesLan1Lan2InOneSubnet()
        Dim f = NewMain()
        f.GetIFDatAcc.SystemData.IPAdrsLan2.Value = "192.168.1.2"
        Dim path = IO.Path.GetTempPath & Guid.NewGuid.ToString & ".xml"
        Dim texts = Answer(DialogResult.OK, Sub() Invoke(f, "SaveSettings", path, True))
        Assert.Equal({Res("MSG51000005")}, texts)
        Assert.False(File.Exists(path))
        f.Dispose()
    End Sub

    <Fact>
    Sub ExitAsksAboutUnsavedChanges()
        Dim f = NewMain()
        GetType(MainForm).GetField("mFormModified", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, True)
        Assert.Equal({Res("MSG51000007")}, Answer(DialogResult.No, Sub() f.Close()))
        Assert.False(f.IsDisposed)
        Answer(DialogResult.Yes, Sub() f.Close())
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Sub PropertyWrittenToSettingsXmlBesideProgram()
        Dim s As New XmlSettingsAccesser
        s.IP = "127.0.0.5"
        s.Port = 8080
        Assert.True(s.WriteXml)
        Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(GetType(Def).Assembly.Location), "Settings.xml")))
        Dim back As New XmlSettingsAccesser
        Assert.Equal("127.0.0.5:8080", back.IP & ":" & back.Port)
        Assert.False(CheckValue.AppSettings.TryParseIP("256.1.1.1", ""))
    End Sub

    <Fact>
    Sub AboutShowsCopyright()
        Using a As New AboutForm
            a.Show()
            Assert.Contains(a.Controls.Cast(Of Control), Function(c) c.Text.Contains(Res("COPYRIGHT")))
        End Using
    End Sub

    <Fact>
    Sub BadXmlKeepsOldData()
        Dim d As New IFDataAccess
        d.BACnet.DeviceObjectIdentifier.Value = "1234"
        Dim texts = Answer(DialogResult.OK, Sub() Assert.False(d.SetXml("<Packet><Command>setRequest</Command><DatabaseManager><BACnet DeviceObjectIdentifier=""x""/></DatabaseManager></Packet>")))
        Assert.Single(texts)
        Assert.Equal("1234", d.BACnet.DeviceObjectIdentifier.Value)
        Assert.Throws(Of ArgumentException)(Sub() d.BACnet.DeviceObjectIdentifier.Value = "x")
        texts = Answer(DialogResult.OK, Sub() Assert.False(d.SetXml("<Packet><Command>setRequest</Command><DatabaseManager><BACnet DeviceObjectIdentifier=""7""/><ControlGroup><MnetGroupRecord Group=""1"" Model=""UC"" Address=""1""/></ControlGroup></DatabaseManager></Packet>")))
        Assert.Single(texts)
        Assert.Equal("1234", d.BACnet.DeviceObjectIdentifier.Value)
    End Sub

    ''' <summary>
    ''' Records of the lists with Ec 0 and Ec 1 share slot 1; loading again must not copy them twice.
    ''' </summary>
    <Fact>
    Sub MnetGroupRecordsNotDoubledByLoading()
        Dim d As New IFDataAccess
        Assert.True(d.SetXml("<Packet><Command>setRequest</Command><DatabaseManager><ControlGroup>" &
                             "<MnetGroupList Ec=""1""><MnetGroupRecord Group=""1"" Model=""UC"" Address=""1""/></MnetGroupList>" &
                             "<MnetGroupList Ec=""0""><MnetGroupRecord Group=""2"" Model=""UC"" Address=""2""/></MnetGroupList>" &
                             "</ControlGroup></DatabaseManager></Packet>"))
        Assert.Equal(2, d.GetMnetGroupRecords(1).Length)
        Assert.True(d.SetXml("<Packet><Command>setRequest</Command><DatabaseManager><BACnet DeviceObjectIdentifier=""1234""/></DatabaseManager></Packet>"))
        Assert.Equal(2, d.GetMnetGroupRecords(1).Length)
    End Sub

    ''' <summary>
    ''' Each screen of the menu opens; where named, a bad value gets the code's message and a good one reaches Save As.
    ''' </summary>
    <Theory>
    <InlineData("MGroupButton", "GroupForm", "", "", "", "")>
    <InlineData("MBasicSystemButton", "BasicSystemForm", "IP2Text", "0.1.2.3", "192.168.3.10", "IPAdrsLan2=""192.168.3.10""")>
    <InlineData("MMNETButton", "MNETForm", "MNETAdrsText", "300", "201", "MnetAdrs=""201""")>
    <InlineData("MBACnetButton", "BACnetForm", "DeviceIDText", "9999999", "1234", "DeviceObjectIdentifier=""1234""")>
    <InlineData("MDeviceButton", "DeviceAddressForm", "", "", "", "")>
    <InlineData("MCOVButton", "COVForm", "", "", "", "")>
    <InlineData("MEventButton", "EventForm", "", "", "", "")>
    <InlineData("MObjectSettingButton", "ObjectSettingsForm", "", "", "", "")>
    <InlineData("MOtherButton", "OtherForm", "", "", "", "")>
    <InlineData("MForcedOffButton", "ForcedOffReset", "", "", "", "")>
    Sub ScreenOpensAndTakesEdit(ByVal button As String, ByVal form As String, ByVal field As String, ByVal bad As String, ByVal good As String, ByVal saved As String)
        Dim f = NewMain()
        Invoke(f, "SelectForm", GetType(MainForm).GetProperty(button, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
        Dim scr = Shown(f)
        Assert.Equal(form, scr.GetType.Name)
        Assert.True(scr.Visible)
        If field <> "" Then
            Dim box = scr.Controls.Find(field, True)(0)
            Dim setText As Action(Of String) = Sub(v) If TypeOf box Is IPTextBox Then DirectCast(box, IPTextBox).IPText = v Else box.Text = v
            Dim screen = DirectCast(scr, Def.IFormAccess)
            setText(bad)
            Assert.Single(Answer(DialogResult.OK, Sub() Assert.False(screen.IsRightInputValues)))
            setText(good)
            Assert.Empty(Answer(DialogResult.OK, Sub() Assert.True(screen.IsRightInputValues AndAlso screen.SaveData)))
            If saved <> "" Then Assert.Contains(saved, New IFDataXml(f.GetIFDatAcc).GetSaveXml)
        End If
        f.Dispose()
    End Sub

    ''' <summary>
    ''' A menu button with no screen of its own closes the shown screen and opens nothing.
    ''' </summary>
    <Fact>
    Sub ButtonWithoutScreenOpensNothing()
        Dim f = NewMain()
        Invoke(f, "SelectForm", GetType(MainForm).GetProperty("LOtherSettingsButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
        Assert.True(Shown(f).IsDisposed)
        f.Dispose()
    End Sub

    <Fact>
    Sub BasicSystemModifiedByUseEcCheck()
        Dim f = NewMain()
        Dim check = DirectCast(Shown(f).Controls.Find("UseECCheck", True)(0), FlatCheckBox)
        check.Checked = Not check.Checked
        Assert.True(DirectCast(Shown(f), Def.IFormAccess).Modified)
        f.Dispose()
    End Sub

    <Fact>
    Sub MnetOkKeepsStoredAddressWhenEcUsed()
        Using f = NewMain()
            f.GetIFDatAcc.SystemData.UseEc.Value = "USE"
            f.GetIFDatAcc.SystemData.MnetAdrs.Value = "201"
            Invoke(f, "SelectForm", GetType(MainForm).GetProperty("MMNETButton", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
            Invoke(Shown(f), "OKButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal("201", f.GetIFDatAcc.SystemData.MnetAdrs.Value)
        End Using
    End Sub

    <Fact>
    Sub NotificationAddressEditOpensWithoutDeviceLists()
        Dim d As New IFDataAccess
        d.ClearDeviceAddressLists()
        Using n As New NotificationAddressForm(NotificationAddressForm.EnumSelectedForm.SelectCOV, "1", False, d) With {.NetworkNo = "0", .DeviceID = "1", .ProcessID = "1", .NType = "UNCONFIRMED"}
            n.Show()
            Assert.Equal("1", n.Controls.Find("ProcessIdentifierText", True)(0).Text)
        End Using
    End Sub

    <Fact>
    Sub WaitFormSendsOnWorkerAndSkipsEmptySlots()
        Using l As New HttpListener
            l.Prefixes.Add("http://127.0.0.1:18081/")
            l.Start()
            l.BeginGetContext(Sub(ar)
                                  Dim c = l.EndGetContext(ar)
                                  Dim b = Text.Encoding.UTF8.GetBytes("reply")
                                  c.Response.OutputStream.Write(b, 0, b.Length)
                                  c.Response.Close()
                              End Sub, Nothing)
            Dim h As New Http With {.IP = "127.0.0.1", .PortNo = 18081}
            Dim strs() As String = {"<x/>", Nothing}
            Using w As New WaitForm(h, strs, Nothing)
                MainForm.ManualEvent.Reset()
                w.SetSendStrings(strs)
                Assert.True(MainForm.ManualEvent.WaitOne(10000))
                Assert.True(w.Success)
                Assert.Equal({"reply"}, w.ReceivedStrings)
                MainForm.ManualEvent.Reset()
                h.PortNo = 18082
                w.SetSendStrings(strs)
                Assert.True(MainForm.ManualEvent.WaitOne(40000))
                Assert.False(w.Success)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The IP property takes an IPv6 address; with nothing listening on ::1 the send fails as a send.
    ''' </summary>
    <Fact>
    Sub HttpSendsToIPv6Address()
        Dim h As New Http With {.IP = "::1", .PortNo = 1}
        Assert.False(h.SendHttpRequests({"<x/>"}))
        Assert.NotEmpty(h.ErrorMessage)
    End Sub

    <Fact>
    Sub SystemModeReadFromController()
        Using l As New HttpListener
            l.Prefixes.Add("http://127.0.0.1:18083/")
            l.Start()
            l.BeginGetContext(Sub(ar)
                                  Dim c = l.EndGetContext(ar)
                                  Dim req = New StreamReader(c.Request.InputStream).ReadToEnd
                                  Dim b = Text.Encoding.UTF8.GetBytes(req.Replace("getRequest", "getResponse").Replace("SystemMode=""*""", "SystemMode=""OFFLINE"""))
                                  c.Response.OutputStream.Write(b, 0, b.Length)
                                  c.Response.Close()
                              End Sub, Nothing)
            Using f As New SystemModeForm With {.IP = "127.0.0.1", .Port = 18083}
                Dim combo = f.Controls.OfType(Of ComboBox).First
                Assert.Empty(Answer(DialogResult.OK, Sub()
                                                         f.Show()
                                                         Dim t = Now
                                                         While combo.SelectedItem Is Nothing AndAlso (Now - t).TotalSeconds < 10
                                                             Application.DoEvents()
                                                         End While
                                                     End Sub))
                Assert.Equal("OFFLINE", combo.SelectedItem)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The Group screen's Read File: Tag1+0 in the chosen folder (50 records of 18 bytes after the version byte).
    ''' </summary>
    <Fact>
    Sub GroupImportReadsTag1FromTheChosenFolder()
        Dim folder = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString)
        Directory.CreateDirectory(folder)
        Dim data(900) As Byte
        For rec = 0 To 49
            data(rec * 18 + 1) = 101 : data(rec * 18 + 2) = 254 : data(rec * 18 + 3) = 254 : data(rec * 18 + 4) = 254
            data(rec * 18 + 17) = CByte(rec + 1)
        Next
        File.WriteAllBytes(Path.Combine(folder, "Tag1+0"), data)
        Dim tag1 As New Tag1File(folder)
        Assert.True(tag1.checkfile AndAlso tag1.readfile AndAlso tag1.checkFileData, tag1.ErrMsg)
        Assert.Equal(New Byte() {101, 254, 50}, {tag1.getRCSC(0, 0), tag1.getRCSC(0, 1), tag1(49)})
        data(17) = 0
        File.WriteAllBytes(Path.Combine(folder, "Tag1+0"), data)
        tag1 = New Tag1File(folder)
        Assert.True(tag1.checkfile AndAlso tag1.readfile)
        Assert.False(tag1.checkFileData)
        Assert.StartsWith("Group No. Error.", tag1.ErrMsg)
        Directory.Delete(folder, True)
    End Sub
End Class

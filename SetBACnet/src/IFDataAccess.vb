' Keeps an in-memory model of one request/response packet covering BACnet and group settings. It
' fills that model from received XML and writes it back out as setRequest or getRequest XML.
' SetXml clones the tree as a rollback point, LoadXml checks the command text, and
' RecursiveLoadxml walks the document, reading each element into the matching tree element or
' record. GetSetRequestXml and GetGetRequestXml set the command and the UseGetRequest mode;
' GetTreeNode then links the stored elements under Packet, RecursiveCreateXml writes the nodes
' marked Use, and ClearChildren removes those links again. Records are kept apart from their list
' elements in numbered slots chosen by the list's EC or Index value minus one, and the mUse flags
' decide whether the indexed lists appear in output at all.
Option Explicit On 

Imports System.Text
Imports System.Xml
''' <summary>
''' Every element object lives in the single IFData held by mTree. Callers reach it only through the
''' properties and the Get, Add and Clear methods below, so replacing mTree swaps the whole
''' configuration at once.
''' </summary>
Public Class IFDataAccess

#Region "Initialize"
    ' construct
    Public Sub New()
        ' A new instance is therefore never empty: it starts with the defaults that SetInitialData
        ' adds.
        Initial()
    End Sub

    ''' <summary>
    ''' Replaces the tree with a fresh IFData, so any element object a caller got earlier from a
    ''' property no longer belongs to the tree. It then re-adds the defaults, leaves get-request
    ''' mode and clears the list flags. It always returns True.
    ''' </summary>
    Public Function Initial() As Boolean
        mTree = New IFData

        ' Must run after mTree is replaced, because every Add method writes into whatever Tree
        ' currently returns.
        SetInitialData()

        UseGetRequest = False
        ' With the flags off, GetTreeNode leaves out the group class, notification class, COV and
        ' device address lists until a load or a Use property turns them on again.
        ResetListUse()

        Return True
    End Function

    ''' <summary>
    ''' Only the restart notification recipient records are cleared. RecursiveLoadxml merges
    ''' incoming records into existing ones through FindElement, so without this call the default
    ''' broadcast recipient would survive next to the received recipients.
    ''' </summary>
    Public Sub ClearBeforeRead()
        ' Runs against the current tree, so it must be called before SetXml clones that tree for
        ' loading.
        ClearRestartNotificationRecipientRecords()
    End Sub

#End Region

#Region "Data"
    ' Data
    Private Sub SetInitialData()
        ' DeviceAddressList
        Dim deviceAddressList As DeviceAddressListElement
        ' The default list uses Index "1", so its records live in DeviceAddressRecords slot 0.
        deviceAddressList = New DeviceAddressListElement
        deviceAddressList.Index.Value = "1"
        deviceAddressList.NetworkNo.Value = "0"
        deviceAddressList.NetworkType.Value = "IP"
        deviceAddressList.BACnetRouterAddress.Value = ""
        deviceAddressList.BACnetRouterPortNo.Value = ""
        ' Goes through AddDeviceAddressList, where Index "1" passes the non-empty and at-most-5
        ' check and is stored.
        AddDeviceAddressList(deviceAddressList)

        ' DeviceAddressRecord
        Dim deviceAddressRecord As DeviceAddressRecordElement
        deviceAddressRecord = New DeviceAddressRecordElement
        ' BROADCAST_DEVICEID is 4194304 (&H400000), and CStr stores that decimal text.
        deviceAddressRecord.DeviceIdentifier.Value = CStr(Def.BROADCAST_DEVICEID)
        deviceAddressRecord.DeviceAddress.Value = ""
        deviceAddressRecord.DeviceAddress_V6.Value = ""
        deviceAddressRecord.PortNo.Value = "47808"
        ' No networkNo is passed, so the optional -1 skips the per-slot record limit that
        ' AddDeviceAddressRecord applies during loading.
        AddDeviceAddressRecord(1, deviceAddressRecord)

        ' RestartNotificationRecipient
        Dim restartNotificationRecipientRecord As RestartNotificationRecipientRecordElement
        restartNotificationRecipientRecord = New RestartNotificationRecipientRecordElement
        ' The same broadcast identifier text as the device address record above.
        restartNotificationRecipientRecord.DeviceIdentifier.Value = CStr(Def.BROADCAST_DEVICEID)
        ' ClearBeforeRead removes this record again before a load.
        AddRestartNotificationRecipientRecord(restartNotificationRecipientRecord)

        ' point object
        Dim retval As Boolean = True
        ' Arguments are type code, member number as two-digit text, name and an optional class
        ' that defaults to 0.
        retval = AddObjectRecord(CreateNewObjectRecord("BO", "01", "OnOffSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "02", "OnOffState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "03", "AlarmSignal")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "04", "ErrorCode")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "05", "OperationModeSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "06", "OperationModeState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "07", "FanSpeedSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "08", "FanSpeedState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AI", "09", "RoomTemp")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "10", "SetTemp")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "11", "FilterSign")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "12", "FilterSignReset")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "13", "ProhibitionOnOff")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "14", "ProhibitionMode")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "15", "ProhibitionFilterSignReset")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "16", "ProhibitionSetTemp")) And retval
        ' The name comes from the resource text, so the stored ObjectName follows the current
        ' resource culture rather than a fixed literal.
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "17", My.Resources.MSG93000017)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "20", "CommunicationState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "21", "SystemForcedOff")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "22", "AirDirectionSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "23", "AirDirectionState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "24", "SetTempCool")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "25", "SetTempHeat")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "26", "SetTempAuto")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "27", "SetHighLimitSetbackTemp")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "28", "SetLowLimitSetbackTemp")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "35", "VentilationModeSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "36", "VentilationModeState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "37", "AirToWaterModeSetup")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "38", "AirToWaterModeState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "39", "DividedEnergyGr")) And retval
        ' Same type and member "39" as the previous record and differs only in class 6. Both
        ' survive only if IsEqualElement treats the class as part of a record's identity;
        ' otherwise this add returns False and retval turns False.
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "39", "DividedEnergyInterlock", 6)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "40", "ElectricEnergy1", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "41", "ElectricEnergy2", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "42", "ElectricEnergy3", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "43", "ElectricEnergy4", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "44", "DividedParameterGr")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AC", "44", "DividedParameterInterlock", 6)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "46", "NightPurgeState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "47", "ThermoOnOffState")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "48", "SystemAlarmSignal")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AI", "49", My.Resources.MSG93000049)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "50", My.Resources.MSG93000050)) And retval
        ' Reuses member "03" of the class-0 AlarmSignal record above with class 4, so it also
        ' relies on the class to stay distinct.
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "03", "PI_ControllerAlarmSignal", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "80", "LogRoomTemp")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "83", "LogDividedEnergyGr")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "83", "LogDividedEnergyInterlock", 6)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "84", "LogElectricEnergy1", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "85", "LogElectricEnergy2", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "86", "LogElectricEnergy3", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "87", "LogElectricEnergy4", 4)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "88", "LogDivParameterGr")) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("LOG", "88", "LogDivParameterInterlock", 6)) And retval
        ' point object - Channel
        retval = AddObjectRecord(CreateNewObjectRecord("BO", "01", "CH_OnOffSetup", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "02", "CH_OnOffState", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "03", "CH_OperationModeSetup", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "04", "CH_OperationModeState", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MO", "05", "CH_FanModeSetup", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("MI", "06", "CH_FanModeState", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "07", "CH_SetTempCool", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AV", "08", "CH_SetTempHeat", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AI", "09", "CH_ReprInletWaterTemp", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("AI", "10", "CH_ReprOutletWaterTemp", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "11", "CH_ReprAlarmSignal", 7)) And retval
        ' Shares type BI and member "11" with the previous record and differs only in class, 9
        ' instead of 7.
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "11", "CH_UnitAlarmSignal", 9)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BI", "12", "CH_CommunicationState", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "15", "CH_ProhibitionOnOff", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "16", "CH_ProhibitionMode", 7)) And retval
        retval = AddObjectRecord(CreateNewObjectRecord("BV", "17", "CH_ProhibitionSetTemp", 7)) And retval
    End Sub
    ''' <summary>
    ''' Fills only the values of a new record and never touches its Use flags. The class integer is
    ''' written as text, so 7 becomes "7" and the default becomes "0".
    ''' </summary>
    Private Function CreateNewObjectRecord(ByVal objectType As String,
                                           ByVal memberNo As String,
                                           ByVal objectName As String,
                                           Optional ByVal objcls As Integer = 0) As ObjectRecordElement

        ' Assigning to the function name creates the return value, which the With block then fills
        ' in place.
        CreateNewObjectRecord = New ObjectRecordElement
        With CreateNewObjectRecord
            .Type.Value = objectType
            .ObjectClass.Value = objcls.ToString
            .MemberNo.Value = memberNo
            .ObjectName.Value = objectName
        End With

    End Function
    ' Data
    Private mTree As IFData
    ''' <summary>
    ''' Reads mTree at each call, so once SetXml swaps mTree to the loaded clone or back to the
    ''' backup, every later access sees the swapped tree.
    ''' </summary>
    Private ReadOnly Property Tree() As IFData
        Get
            Return mTree
        End Get
    End Property
#End Region

#Region "Control"
    ' Control
    Private mGetReq As Boolean = False
    ''' <summary>
    ''' True only while GetGetRequestXml builds its XML. It switches GetTreeNode to placeholder
    ''' lists and makes RecursiveCreateXml skip or mask nodes.
    ''' </summary>
    Private Property UseGetRequest() As Boolean
        Get
            Return mGetReq
        End Get
        Set(ByVal value As Boolean)
            mGetReq = value
        End Set
    End Property
#End Region


#Region "GetXmlData"
    ' GENERAL
    Private Sub SetNodeValue(ByVal destinationDataNode As DataNode, ByVal setValue As String)
        ' Any read value, even an empty one, marks the node as used, so everything present in
        ' received XML is written in the next request.
        With destinationDataNode
            .Use = True
            .Value = setValue
        End With
    End Sub
    ''' <summary>
    ''' Collects only the direct Text children, so nested elements and CDATA sections add nothing.
    ''' For example, &lt;A&gt;1&lt;B/&gt;2&lt;/A&gt; yields "12". Source attributes without a
    ''' same-named destination attribute are ignored, and destination attributes absent from the
    ''' source keep their earlier Value and Use. The same destination object is returned so callers
    ''' can chain or reassign it.
    ''' </summary>
    Private Function ReadElement(ByVal destinationElement As ElementNode, ByVal sourceXmlNode As XmlNode) As ElementNode
        ' get element value
        Dim value As String = String.Empty
        For Each childNode As XmlNode In sourceXmlNode.ChildNodes
            ' Whitespace nodes have their own node types, so indentation between child elements is
            ' never added to the value.
            If childNode.NodeType = XmlNodeType.Text Then
                value += childNode.Value
            End If
        Next
        ' The value is set even when empty, which clears any earlier value and still marks the
        ' element used.
        SetNodeValue(destinationElement, value)
        ' get element attributes
        If 0 < sourceXmlNode.Attributes.Count Then
            ' For each source attribute, the destination attributes are scanned linearly for a
            ' matching name.
            For Each sourceAttribute As XmlAttribute In sourceXmlNode.Attributes
                For Each destinationAttribute As AttributeNode In destinationElement.Attributes
                    If sourceAttribute.Name = destinationAttribute.Name Then
                        SetNodeValue(destinationAttribute, sourceAttribute.Value)
                        ' Stops after the first destination attribute with the same name, so at
                        ' most one is updated per source attribute.
                        Exit For
                    End If
                Next
            Next
        End If

        ' The result is the same object that came in.
        Return destinationElement
    End Function
    ''' <summary>
    ''' Applies to the element and its attributes only, not to its child elements.
    ''' </summary>
    Private Sub SetUse(ByVal element As ElementNode, ByVal use As Boolean)
        element.Use = use
        If element.HasAttributes Then
            For Each attribute As AttributeNode In element.Attributes
                attribute.Use = use
            Next
        End If
    End Sub
    ''' <summary>
    ''' Flat loop over the given array; records that hang below these elements are handled by
    ''' separate calls.
    ''' </summary>
    Private Sub SetAllChildUse(ByVal elements() As ElementNode, ByVal use As Boolean)
        For Each element As ElementNode In elements
            SetUse(element, use)
        Next
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text returns False without touching the tree. Otherwise the load
    ''' writes into a clone, and every handled failure restores the untouched original, so a
    ''' rejected message never leaves a half-loaded tree. Errors are reported in a message box
    ''' rather than thrown to the caller.
    ''' </summary>
    Public Function SetXml(ByVal xmlString As String) As Boolean
        If xmlString.Trim = String.Empty Then
            Return False
        End If

        Dim retval As Boolean = True
        ' Keeps a reference to the current tree; it stays unchanged because all load steps write
        ' into the clone made next.
        Dim backupData As IFData = Tree
        ' From here on, Tree returns the clone, so every ReadElement and Add call during the load
        ' lands in the copy.
        mTree = Tree.CloneCopy

        Try
            ' LoadXml returns False for an unaccepted command or an ErrorInfo element.
            If Not LoadXml(xmlString) Then
                System.Windows.Forms.MessageBox.Show("XML data error.", "SetXml",
                                                     System.Windows.Forms.MessageBoxButtons.OK,
                                                     System.Windows.Forms.MessageBoxIcon.Exclamation)
                ' Rolls back to the original tree; the partly filled clone is dropped.
                mTree = backupData
                retval = False
            End If
        Catch ex As XmlException
            System.Windows.Forms.MessageBox.Show("XML format error." + vbCrLf + ex.Message, "SetXml",
                                                 System.Windows.Forms.MessageBoxButtons.OK,
                                                 System.Windows.Forms.MessageBoxIcon.Exclamation)
            mTree = backupData
            retval = False
        Catch ex As ArgumentException
            ' Extends the exception text with the message, value and call point that CheckValue
            ' reports, joined with line breaks.
            Dim checkMessage As String = String.Format("{0} {1} {2}",
                                                       CheckValue.GetErrorMessage() + vbCrLf,
                                                       CheckValue.GetErrorValue() + vbCrLf,
                                                       CheckValue.GetErrorCallPoint() + vbCrLf)
            System.Windows.Forms.MessageBox.Show(ex.Message + vbCrLf + checkMessage, "SetXml",
                                                 System.Windows.Forms.MessageBoxButtons.OK,
                                                 System.Windows.Forms.MessageBoxIcon.Exclamation)
            mTree = backupData
            retval = False
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is NullReferenceException
            System.Windows.Forms.MessageBox.Show("XML data error." + vbCrLf + ex.Message, "SetXml",
                                                 System.Windows.Forms.MessageBoxButtons.OK,
                                                 System.Windows.Forms.MessageBoxIcon.Exclamation)
            mTree = backupData
            retval = False
        End Try

        ' Runs on every path, so the instance always leaves SetXml in set-request mode.
        UseGetRequest = False

        Return retval
    End Function
    ''' <summary>
    ''' Parses the text, accepts only getResponse, setResponse or setRequest as the command, and
    ''' then walks every top-level node with no parent. A message whose Command reads getRequest, or
    ''' that has no Command element at all, returns False before anything is read into the tree.
    ''' </summary>
    Private Function LoadXml(ByVal xmlString As String) As Boolean
        Dim commandText As String = String.Empty
        Dim xmlDoc As New XmlDocument
        ' With no resolver, external DTDs and entities are not fetched while parsing.
        xmlDoc.XmlResolver = Nothing
        With xmlDoc
            ' Malformed text throws XmlException here, which SetXml catches and reports.
            .LoadXml(xmlString)

            UseGetRequest = False

            ' The command is searched for across the whole document before any element is read.
            commandText = GetCommandType(xmlDoc)
            Select Case commandText
                ' Accepted commands have no handling of their own and fall through to the walk
                ' below.
                Case "getResponse"

                Case "setResponse"

                Case "setRequest"

                ' Any other command text, including an empty one, rejects the message.
                Case Else
                    Return False
            End Select

            ' Top-level nodes include the XML declaration, whose Name is "xml", as well as
            ' comments; names that match no case leave nothing read.
            If .HasChildNodes Then
                For Each childNode As XmlNode In .ChildNodes
                    ' A False result from any node stops the load at once.
                    If Not RecursiveLoadxml(childNode, Nothing) Then
                        Return False
                    End If
                Next
            End If
        End With

        Return True
    End Function
    ''' <summary>
    ''' Maps each XML element by name onto the tree. Singleton elements are read straight into the
    ''' existing element. Record elements are first read into a fresh element and looked up with
    ''' FindElement: a match gets the XML read again into the stored element, otherwise the fresh
    ''' one is added. The resulting destinationNode becomes parentNode for the child elements, which
    ''' is how record cases learn their list's index. Unknown names leave destinationNode Nothing,
    ''' but their children are still visited.
    ''' </summary>
    Private Function RecursiveLoadxml(ByVal sourceXmlNode As XmlNode, ByVal parentNode As ElementNode) As Boolean
        Dim destinationNode As ElementNode = Nothing

        Select Case sourceXmlNode.Name
            ' The XML declaration carries no data for the tree.
            Case "xml"

            ' Singleton elements keep their object identity; only their values and Use flags
            ' change.
            Case PacketElement.Name
                destinationNode = ReadElement(Me.Packet, sourceXmlNode)

            Case CommandElement.Name
                destinationNode = ReadElement(Me.Command, sourceXmlNode)

            Case DatabaseManagerElement.Name
                destinationNode = ReadElement(Me.DatabaseManager, sourceXmlNode)

            Case ControlGroupElement.Name
                destinationNode = ReadElement(Me.ControlGroup, sourceXmlNode)

            ' The list is read into a new element and then matched against the stored lists. After
            ' that, the record slot for its EC is cleared, so the records that follow in this XML
            ' replace the stored ones.
            Case MnetGroupListElement.Name
                Dim setEnd As Boolean = False
                Dim MnetGroupClassList As New MnetGroupListElement
                MnetGroupClassList = ReadElement(MnetGroupClassList, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(MnetGroupClassList, GetMnetGroupClassLists)
                If findElementNode Is Nothing Then
                    AddMnetGroupClassList(MnetGroupClassList)
                    destinationNode = MnetGroupClassList
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If
                Dim MNETSettingGroupClass As Integer
                ' An empty or non-numeric EC raises FormatException. For example, EC "2" parses to
                ' 2, so the clear below empties slot index 1.
                MNETSettingGroupClass = Integer.Parse(DirectCast(destinationNode, MnetGroupListElement).EC.Value)
                ' EC "0" is ignored by the clear's 1-to-3 guard, so slot index 0 is not emptied
                ' and records read below with EC "0" merge with those already stored there.
                ClearMnetGroupClassRecords(MNETSettingGroupClass)
                ' Turns on output of group class lists in later requests.
                mUseMnetGroupClassList = True
                If setEnd Then
                    Return True
                End If

            Case MnetGroupRecordElement.Name
                Dim MNETSettingGroupClass As Integer
                ' The record's class comes from its parent list, so a record element must sit
                ' inside a group list element. EC values must lie from 0 to 3 because slots exist
                ' only for classes 1 to 3.
                MNETSettingGroupClass = Integer.Parse(DirectCast(parentNode, MnetGroupListElement).EC.Value)
                ' EC "0" shares slot 1 with EC "1", the same mapping that UseMnetGroupClassList
                ' and the clone use.
                If MNETSettingGroupClass = 0 Then
                    MNETSettingGroupClass = 1
                End If
                Dim MnetGroupClassRecord As New MnetGroupRecordElement
                MnetGroupClassRecord = ReadElement(MnetGroupClassRecord, sourceXmlNode)
                ' Compares only with records in this class's slot, so an equal record in another
                ' class is not matched.
                Dim findElementNode As ElementNode = FindElement(MnetGroupClassRecord, GetMnetGroupRecords(MNETSettingGroupClass))
                If findElementNode Is Nothing Then
                    AddMnetGroupClassRecord(MNETSettingGroupClass, MnetGroupClassRecord)
                    destinationNode = MnetGroupClassRecord
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If

            Case BACnetElement.Name
                destinationNode = ReadElement(Me.BACnet, sourceXmlNode)

            Case ObjectListElement.Name
                destinationNode = ReadElement(Me.ObjectList, sourceXmlNode)

            ' Object records have no slot. A record equal to a stored one updates it in place,
            ' including the defaults from SetInitialData; any other record is appended.
            Case ObjectRecordElement.Name
                Dim pointObjectRecord As New ObjectRecordElement
                pointObjectRecord = ReadElement(pointObjectRecord, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(pointObjectRecord, GetObjectRecords)
                If findElementNode Is Nothing Then
                    AddObjectRecord(pointObjectRecord)
                    destinationNode = pointObjectRecord
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If

            ' Same pattern as the group list case, plus a marker form. An element that carries
            ' only its Index attribute, or no attributes, is not stored: it only clears its slot,
            ' and the early return skips its children. For example, <NotificationClassList
            ' Index="3"/> empties slot 3 and reads nothing else.
            Case NotificationClassListElement.Name
                Dim setEnd As Boolean = False
                Dim NotificationClassList As New NotificationClassListElement
                NotificationClassList = ReadElement(NotificationClassList, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(NotificationClassList, GetNotificationClassLists)
                ' Tested on the source XML attributes, not on the values read, so the marker check
                ' does not depend on what is already stored.
                If IsIndexOnly(sourceXmlNode, NotificationClassList.Index.Name) Then
                    destinationNode = NotificationClassList
                    setEnd = True
                ElseIf findElementNode Is Nothing Then
                    AddNotificationClassList(NotificationClassList)
                    destinationNode = NotificationClassList
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If
                Dim index As Integer
                ' An Index above 5 is ignored by the clear's guard, and the record case below then
                ' skips that list's records.
                index = Integer.Parse(DirectCast(destinationNode, NotificationClassListElement).Index.Value)
                ClearNotificationClassRecords(index)
                mUseNotificationClassList = True
                ' Returns before children, so records inside a marker element are never read even
                ' though its slot was just cleared.
                If setEnd Then
                    Return True
                End If

            Case NotificationClassRecordElement.Name
                Dim index As Integer
                ' The list case has just cleared this slot, so FindElement here only matches a
                ' record repeated earlier in the same list element.
                index = Integer.Parse(DirectCast(parentNode, NotificationClassListElement).Index.Value)
                ' Records of lists with Index above 5 are dropped, but their children are still
                ' visited with no parent.
                If index <= 5 Then
                    Dim NotificationClassRecord As New NotificationClassRecordElement
                    NotificationClassRecord = ReadElement(NotificationClassRecord, sourceXmlNode)
                    ' Index must be at least 1 here, because GetNotificationClassRecords subtracts
                    ' one to reach the slot.
                    Dim findElementNode As ElementNode = FindElement(NotificationClassRecord, GetNotificationClassRecords(index))
                    If findElementNode Is Nothing Then
                        AddNotificationClassRecord(index, NotificationClassRecord)
                        destinationNode = NotificationClassRecord
                    Else
                        destinationNode = ReadElement(findElementNode, sourceXmlNode)
                    End If
                End If

            ' Same marker, clear and merge pattern as the notification class list, applied to COV
            ' subscription lists and slots.
            Case SubscribeCOVListElement.Name
                Dim setEnd As Boolean = False
                Dim SubscribeCOVList As New SubscribeCOVListElement
                SubscribeCOVList = ReadElement(SubscribeCOVList, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(SubscribeCOVList, GetSubscribeCOVLists)
                ' A list element with only its Index attribute clears that slot and ends
                ' processing of its subtree.
                If IsIndexOnly(sourceXmlNode, SubscribeCOVList.Index.Name) Then
                    destinationNode = SubscribeCOVList
                    setEnd = True
                ElseIf findElementNode Is Nothing Then
                    AddSubscribeCOVList(SubscribeCOVList)
                    destinationNode = SubscribeCOVList
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If
                Dim index As Integer
                index = Integer.Parse(DirectCast(destinationNode, SubscribeCOVListElement).Index.Value)
                ' Guarded to indexes 1 to 5, so an out-of-range Index clears nothing.
                ClearSubscribeCOVRecords(index)
                mUseSubscribeCOV = True
                If setEnd Then
                    Return True
                End If

            Case SubscribeCOVRecordElement.Name
                Dim index As Integer
                ' Depends on the parent being a COV list, just as notification records depend on
                ' theirs.
                index = Integer.Parse(DirectCast(parentNode, SubscribeCOVListElement).Index.Value)
                If index <= 5 Then
                    Dim SubscribeCOVRecord As New SubscribeCOVRecordElement
                    SubscribeCOVRecord = ReadElement(SubscribeCOVRecord, sourceXmlNode)
                    Dim findElementNode As ElementNode = FindElement(SubscribeCOVRecord, GetSubscribeCOVRecords(index))
                    If findElementNode Is Nothing Then
                        AddSubscribeCOVRecord(index, SubscribeCOVRecord)
                        destinationNode = SubscribeCOVRecord
                    Else
                        destinationNode = ReadElement(findElementNode, sourceXmlNode)
                    End If
                End If

            ' TimeServerList is read through the property, which returns the same tree element as
            ' Tree.TimeServerList.
            Case TimeServerListElement.Name
                destinationNode = ReadElement(TimeServerList, sourceXmlNode)

            Case TimeServerRecordElement.Name
                Dim timeServerRecord As New TimeServerRecordElement
                timeServerRecord = ReadElement(timeServerRecord, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(timeServerRecord, GetTimeServerRecords)
                If findElementNode Is Nothing Then
                    AddTimeServerRecord(timeServerRecord)
                    destinationNode = timeServerRecord
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If

            Case RestartNotificationRecipientListElement.Name
                destinationNode = ReadElement(RestartNotificationRecipientList, sourceXmlNode)

            ' These records are merged into the stored ones rather than replaced, which is why
            ' ClearBeforeRead exists.
            Case RestartNotificationRecipientRecordElement.Name
                Dim restartNotificationRecipientRecord As New RestartNotificationRecipientRecordElement
                restartNotificationRecipientRecord = ReadElement(restartNotificationRecipientRecord, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(restartNotificationRecipientRecord, GetRestartNotificationRecipientRecords)
                If findElementNode Is Nothing Then
                    AddRestartNotificationRecipientRecord(restartNotificationRecipientRecord)
                    destinationNode = restartNotificationRecipientRecord
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If

            ' Same marker and clear pattern. The list's NetworkNo is read along with its other
            ' attributes and later caps how many records each slot takes.
            Case DeviceAddressListElement.Name
                Dim setEnd As Boolean = False
                Dim deviceAddressList As New DeviceAddressListElement
                deviceAddressList = ReadElement(deviceAddressList, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(deviceAddressList, GetDeviceAddressLists)
                ' For example, <DeviceAddressList Index="2"/> with no other attributes empties
                ' slot 2 and returns without reading any records.
                If IsIndexOnly(sourceXmlNode, deviceAddressList.Index.Name) Then
                    destinationNode = deviceAddressList
                    setEnd = True
                ElseIf findElementNode Is Nothing Then
                    AddDeviceAddressList(deviceAddressList)
                    destinationNode = deviceAddressList
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If
                Dim index As Integer
                index = Integer.Parse(DirectCast(destinationNode, DeviceAddressListElement).Index.Value)
                ' Guarded only by the array length, so an Index of 6 or more clears nothing. For
                ' example, Index "3" clears slot index 2.
                ClearDeviceAddressRecords(index)
                mUseDeviceAddress = True
                If setEnd Then
                    Return True
                End If

            ' Index and NetworkNo both come from the parent list element.
            Case DeviceAddressRecordElement.Name
                Dim index As Integer
                Dim networkNo As Integer
                index = Integer.Parse(DirectCast(parentNode, DeviceAddressListElement).Index.Value)
                If index <= 5 Then
                    ' Parsed only for indexes up to 5; an empty NetworkNo raises FormatException,
                    ' which SetXml reports.
                    networkNo = Integer.Parse(DirectCast(parentNode, DeviceAddressListElement).NetworkNo.Value)
                    Dim deviceAddressRecord As New DeviceAddressRecordElement
                    deviceAddressRecord = ReadElement(deviceAddressRecord, sourceXmlNode)
                    Dim findElementNode As ElementNode = FindElement(deviceAddressRecord, GetDeviceAddressRecords(index))
                    If findElementNode Is Nothing Then
                        ' Passing networkNo turns on the per-slot limit. With NetworkNo 0 a slot
                        ' holds up to 12 records and with any other value up to 11; a record
                        ' beyond that is silently dropped.
                        AddDeviceAddressRecord(index, deviceAddressRecord, networkNo)
                        destinationNode = deviceAddressRecord
                    Else
                        destinationNode = ReadElement(findElementNode, sourceXmlNode)
                    End If
                End If

            Case MnetElement.Name
                destinationNode = ReadElement(Me.Mnet, sourceXmlNode)

            Case RefSystemListElement.Name
                destinationNode = ReadElement(Me.RefSystemList, sourceXmlNode)

            Case RefSystemRecordElement.Name
                Dim refSystemRecord As New RefSystemRecordElement
                refSystemRecord = ReadElement(refSystemRecord, sourceXmlNode)
                Dim findElementNode As ElementNode = FindElement(refSystemRecord, GetRefSystemRecords)
                If findElementNode Is Nothing Then
                    AddRefSystemRecord(refSystemRecord)
                    destinationNode = refSystemRecord
                Else
                    destinationNode = ReadElement(findElementNode, sourceXmlNode)
                End If

            Case ClockElement.Name
                destinationNode = ReadElement(Me.Clock, sourceXmlNode)

            Case SystemDataElement.Name
                destinationNode = ReadElement(Me.SystemData, sourceXmlNode)

            ' A received error element is read into a throwaway element and the whole load is
            ' rejected, so SetXml shows its data error message and restores the original tree.
            Case ErrorInfoElement.Name
                ' when error information is received
                Dim errorInfo As New ErrorInfoElement
                errorInfo = ReadElement(errorInfo, sourceXmlNode)

                ' Returning here also skips the error element's children.
                Return False

        End Select

        ' Only Element children recurse, because text content was already taken by ReadElement.
        If sourceXmlNode.HasChildNodes Then
            For Each childElement As XmlNode In sourceXmlNode.ChildNodes
                If childElement.NodeType = XmlNodeType.Element Then
                    ' Failure propagates upward immediately, and SetXml's rollback discards
                    ' whatever was read before it.
                    If Not RecursiveLoadxml(childElement, destinationNode) Then
                        Return False
                    End If
                End If
            Next
        End If

        Return True
    End Function
    ''' <summary>
    ''' True when the node has no attributes or when every attribute is named indexString. For
    ''' example, Index="2" gives True, while Index="2" plus any other attribute gives False whatever
    ''' the attribute order, because any other name ends the loop with False.
    ''' </summary>
    Private Function IsIndexOnly(ByVal sourceXmlNode As XmlNode, ByVal indexString As String) As Boolean
        Dim retval As Boolean = False

        ' An element with no attributes at all counts as index-only.
        If 0 < sourceXmlNode.Attributes.Count Then
            For Each sourceAttribute As XmlAttribute In sourceXmlNode.Attributes
                If sourceAttribute.Name = indexString Then
                    retval = True
                Else
                    retval = False
                    ' One foreign attribute is enough to decide False, so the scan stops there.
                    Exit For
                End If
            Next
        Else
            ' No attributes at all also counts as index-only.
            retval = True
        End If

        Return retval
    End Function

#End Region

#Region "CreateXml"
    ' GENERAL
    Public Function GetSetRequestXml() As String
        ' The command stays written into the tree after the call, so a later SetXml clone carries
        ' it too.
        Tree.Command.Value = "setRequest"
        UseGetRequest = False
        Dim requestXml As String = CreateXml()
        ' Set-request output writes every used node with its real values; the flag is already
        ' False, so this only restates the resting state.
        UseGetRequest = False
        Return requestXml
    End Function
    ''' <summary>
    ''' The command is set before building because GetTreeNode and RecursiveCreateXml read it from
    ''' the tree.
    ''' </summary>
    Public Function GetGetRequestXml() As String
        Tree.Command.Value = "getRequest"
        ' Switches GetTreeNode to fresh placeholder lists and makes RecursiveCreateXml skip nodes
        ' or mask attribute values; the flag is reset right after so later calls default to set
        ' mode.
        UseGetRequest = True
        Dim requestXml As String = CreateXml()
        UseGetRequest = False
        Return requestXml
    End Function
    ''' <summary>
    ''' Builds indented text with four-space indentation into a StringBuilder. The tree is linked
    ''' into one element hierarchy just for the write and unlinked again afterwards.
    ''' </summary>
    Private Function CreateXml() As String
        Dim strContents As New StringBuilder
        Dim xmlWriterSetting As New XmlWriterSettings
        xmlWriterSetting.Indent = True
        xmlWriterSetting.IndentChars = "    "
        xmlWriterSetting.Encoding = Encoding.UTF8
        ' The Using block disposes the writer once the text has been taken from the StringBuilder.
        Using writer As XmlWriter = XmlWriter.Create(strContents, xmlWriterSetting)
            ' The declaration is written explicitly as a processing instruction named xml, so its
            ' text is fixed here.
            writer.WriteProcessingInstruction("xml", "version=""1.0"" encoding=""utf-8"" ")
            ' GetTreeNode first clears all links and then relinks the stored elements under
            ' Packet, so every build reflects the current lists and flags.
            RecursiveCreateXml(GetTreeNode(Tree), writer)
            writer.Flush()
            ' Unlinks again, so between builds no element holds child links and IFData's fields
            ' remain the only structure.
            ClearChildren(Tree)

            CreateXml = strContents.ToString()
        End Using
    End Function
    ''' <summary>
    ''' Writes one element and its used descendants. In get mode a used node not flagged
    ''' UseGetRequest is skipped together with its whole subtree. The root Packet is written even
    ''' when not marked used, because only children are filtered by Use. The result is always True.
    ''' </summary>
    Private Function RecursiveCreateXml(ByVal sourceNode As ElementNode, ByVal writer As XmlWriter) As Boolean
        If sourceNode.Use AndAlso
            UseGetRequest AndAlso
            Not sourceNode.UseGetRequest Then
            Return True
        End If

        ' Everything below is written inside this element until the closing call at the end.
        writer.WriteStartElement(sourceNode.Name)

        ' attributes
        If sourceNode.HasAttributes Then
            Dim attributeString As String = String.Empty
            For Each attribute As AttributeNode In sourceNode.Attributes
                If attribute.Use Then
                    ' In set mode every used attribute is written; in get mode only those flagged
                    ' UseGetRequest.
                    If (Not UseGetRequest) Or (UseGetRequest AndAlso attribute.UseGetRequest) Then
                        ' In get mode an attribute whose value is not requested is written as "*".
                        ' For example, an included attribute with UseGetRequestValue False comes
                        ' out as Name="*".
                        If UseGetRequest AndAlso Not attribute.UseGetRequestValue Then
                            attributeString = "*"
                        Else
                            attributeString = attribute.Value
                        End If
                        writer.WriteAttributeString(attribute.Name, attributeString)
                    End If
                End If
            Next
        End If

        ' value
        If sourceNode.Value.Trim <> String.Empty Then
            ' Blank or whitespace-only values are never written; other values are written
            ' untrimmed, and in get mode only when UseGetRequestValue is set.
            If (Not UseGetRequest) OrElse (UseGetRequest AndAlso sourceNode.UseGetRequestValue) Then
                writer.WriteString(sourceNode.Value)
            End If
        End If

        ' children
        If sourceNode.HasChildElement Then
            ' Children are written in the order GetTreeNode added them.
            For Each element As ElementNode In sourceNode.ChildElements
                ' Children not marked used are left out together with their subtrees.
                If element.Use Then
                    RecursiveCreateXml(element, writer)
                End If
            Next
        End If

        ' Closes the element opened above for this node.
        writer.WriteEndElement()

        Return True
    End Function
    ''' <summary>
    ''' Returns the trimmed text of the first Command element found depth-first, or an empty string
    ''' when there is none. For example, a Command whose text is a line break, "  getResponse" and
    ''' another line break returns "getResponse".
    ''' </summary>
    Private Function GetCommandType(ByVal xmlDom As XmlDocument) As String
        Dim commandText As String = String.Empty
        If Not RecursiveGetCommandType(xmlDom, commandText) Then
            commandText = String.Empty
        End If
        Return commandText
    End Function
    ''' <summary>
    ''' Depth-first search. A Command match returns True and fills commandText; a subtree without
    ''' one reaches the end of the function, which returns Boolean's default False, so the search
    ''' moves on to the next sibling.
    ''' </summary>
    Private Function RecursiveGetCommandType(ByVal parentXmlNode As XmlNode, ByRef commandText As String) As Boolean
        ' RecursiveGetCommandType
        If parentXmlNode.Name = CommandElement.Name Then
            Dim value As String = String.Empty
            ' Only the Command element's own text nodes are joined, as ReadElement does.
            If parentXmlNode.HasChildNodes Then
                For Each childNode As XmlNode In parentXmlNode.ChildNodes
                    If childNode.NodeType = XmlNodeType.Text Then
                        value += childNode.Value
                    End If
                Next
            End If
            ' remove crlf
            value = value.Replace(vbCrLf, String.Empty)
            ' remove cr
            value = value.Replace(vbCr, String.Empty)
            ' remove lf
            value = value.Replace(vbLf, String.Empty)
            ' remove trim
            value = value.Trim
            ' Line breaks are removed first and the ends trimmed, so a command split across lines
            ' still compares equal to the accepted names.
            commandText = value
            Return True
        Else
            If parentXmlNode.HasChildNodes Then
                For Each childNode As XmlNode In parentXmlNode.ChildNodes
                    ' Stops at the first match; later Command elements are never examined.
                    If RecursiveGetCommandType(childNode, commandText) Then
                        Return True
                    End If
                Next
            End If
        End If
    End Function

#End Region

#Region "Clear"
    ' Clear
    Private mUseInterlockClassList As Boolean = False
    ''' <summary>
    ''' These flags are reset together with the others in ResetListUse.
    ''' </summary>
    Private mUseLinkageBlockList As Boolean = False
    Private mUseLinkageInputPointList As Boolean = False
    Private mUseFireAlarmAreaList As Boolean = False
    Private mUseFireAlarmControlList As Boolean = False
    Private mUseFireAlarmControlAreaList As Boolean = False
    Private mUsePowerFailureAreaList As Boolean = False
    Private mUsePowerFailureControlList As Boolean = False
    Private mUsePowerFailureControlAreaList As Boolean = False
    Private mUseLinkageAreaList As Boolean = False
    Private mUseLinkageControlList As Boolean = False
    Private mUseLinkageControlAreaList As Boolean = False

    ''' <summary>
    ''' Only affects whether GetTreeNode links the indexed lists; the Use flags stored on elements
    ''' are left as they are.
    ''' </summary>
    Private Sub ResetListUse()
        mUseNotificationClassList = False
        mUseSubscribeCOV = False
        mUseDeviceAddress = False
        mUseMnetGroupClassList = False

        mUseInterlockClassList = False
        mUseLinkageBlockList = False
        mUseLinkageInputPointList = False
        mUseFireAlarmAreaList = False
        mUseFireAlarmControlList = False
        mUseFireAlarmControlAreaList = False
        mUsePowerFailureAreaList = False
        mUsePowerFailureControlList = False
        mUsePowerFailureControlAreaList = False
        mUseLinkageAreaList = False
        mUseLinkageControlList = False
        mUseLinkageControlAreaList = False
    End Sub
    ''' <summary>
    ''' Resets the list flags first, so the following GetTreeNode links no group class, notification
    ''' class, COV or device address lists. Those elements and their records therefore keep their
    ''' own Use values, while everything linked under Packet is marked unused.
    ''' </summary>
    Public Sub ResetAllUse()
        ResetListUse()

        ' reset all data
        RecursiveSetAllUse(GetTreeNode(Tree), False)
        ' Removes the links made by GetTreeNode for this walk.
        ClearChildren(Tree)
    End Sub
    ''' <summary>
    ''' Marks the node and its attributes, then repeats for every child whether or not that child is
    ''' currently used.
    ''' </summary>
    Private Sub RecursiveSetAllUse(ByVal sourceNode As ElementNode, ByVal use As Boolean)
        SetUse(sourceNode, use)
        If sourceNode.HasChildElement Then
            For Each element As ElementNode In sourceNode.ChildElements
                RecursiveSetAllUse(element, use)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Removes child links from every singleton and from every stored list and record in all slots
    ''' (three group class slots and five each for the other indexed records). Placeholder lists
    ''' made by GetTreeNode are not stored, so unlinking their parent is enough to drop them.
    ''' </summary>
    Private Sub ClearChildren(ByVal sourceData As IFData)
        sourceData.Packet.ClearChildElements()
        sourceData.Command.ClearChildElements()
        sourceData.DatabaseManager.ClearChildElements()
        sourceData.ControlGroup.ClearChildElements()
        ClearChildElements(sourceData.MnetGroupLists.ToArray)
        ' Slot arrays are zero-based, so class numbers 1 to 3 map to indexes 0 to 2.
        For idx As Integer = 1 To 3
            ClearChildElements(sourceData.MnetGroupRecords(idx - 1).ToArray)
        Next
        sourceData.BACnet.ClearChildElements()
        sourceData.ObjectList.ClearChildElements()
        ClearChildElements(sourceData.ObjectRecords.ToArray)
        ClearChildElements(sourceData.NotificationClassLists.ToArray)
        For idx As Integer = 1 To 5
            ClearChildElements(sourceData.NotificationClassRecords(idx - 1).ToArray)
        Next
        ClearChildElements(sourceData.SubscribeCOVLists.ToArray)
        For idx As Integer = 1 To 5
            ClearChildElements(sourceData.SubscribeCOVRecords(idx - 1).ToArray)
        Next
        sourceData.TimeServerList.ClearChildElements()
        ClearChildElements(sourceData.TimeServerRecords.ToArray)
        sourceData.RestartNotificationRecipientList.ClearChildElements()
        ClearChildElements(sourceData.RestartNotificationRecipientRecords.ToArray)
        ClearChildElements(sourceData.DeviceAddressLists.ToArray)
        For idx As Integer = 1 To 5
            ClearChildElements(sourceData.DeviceAddressRecords(idx - 1).ToArray)
        Next
        sourceData.Mnet.ClearChildElements()
        sourceData.RefSystemList.ClearChildElements()
        ClearChildElements(sourceData.RefSystemRecords.ToArray)
        sourceData.Clock.ClearChildElements()
        sourceData.SystemData.ClearChildElements()
    End Sub
    ''' <summary>
    ''' Calls ClearChildElements on each element in the array; an empty array does nothing.
    ''' </summary>
    Private Function ClearChildElements(ByVal elements() As ElementNode) As Boolean
        If 0 < elements.Length Then
            For Each element As ElementNode In elements
                element.ClearChildElements()
            Next
        End If
    End Function

#End Region

#Region "Node"
    ' Node
    Private Function GetTreeNode(ByVal sourceData As IFData) As ElementNode
        ' clear
        ClearChildren(sourceData)

        ' Packet
        sourceData.Packet.AddChildElement(sourceData.Command)

        ' DatabaseManager
        sourceData.Packet.AddChildElement(sourceData.DatabaseManager)

        ' ControlGroup
        sourceData.DatabaseManager.AddChildElement(sourceData.ControlGroup)

        ' MnetGroup
        If mUseMnetGroupClassList Then
            ' GetTreeNode builds Packet with Command and DatabaseManager, and DatabaseManager with
            ' ControlGroup, BACnet, Mnet, Clock and SystemData, in that order. In get mode three
            ' fresh, unstored lists with EC "1" to "3" are added. With UseEc "USE", a list is used
            ' only when the matching SystemData value is non-empty; otherwise only the first list
            ' is used and its EC attribute is hidden. For example, values "x", "" and "y" give
            ' used lists EC 1 and 3, and the EC 2 list is added but skipped on output.
            If UseGetRequest Then
                For idx As Integer = 1 To 3
                    Dim getRequestMnetGroupList As New MnetGroupListElement
                    getRequestMnetGroupList.EC.Value = idx.ToString
                    ' The SystemData item for class idx is read by zero-based position.
                    If sourceData.SystemData.UseEc.Value = "USE" Then
                        If sourceData.SystemData(idx - 1).Value <> String.Empty Then
                            getRequestMnetGroupList.EC.Use = True
                            getRequestMnetGroupList.Use = True
                        Else
                            getRequestMnetGroupList.Use = False
                        End If
                    Else
                        getRequestMnetGroupList.EC.Use = False
                        ' Without USE only one list is requested, and with no EC attribute.
                        If idx = 1 Then
                            getRequestMnetGroupList.Use = True
                        Else
                            getRequestMnetGroupList.Use = False
                        End If
                    End If
                    sourceData.ControlGroup.AddChildElement(getRequestMnetGroupList)
                Next
            Else
                ' Set mode with classes: each stored list with EC 1 to 3 is linked, but marked
                ' used only when its SystemData value is non-empty and SettingMode is "ON";
                ' records are linked only when SettingMode is "ON". These Use changes stay on the
                ' stored elements after the build.
                If sourceData.SystemData.UseEc.Value = "USE" Then
                    For idx As Integer = 1 To 3
                        Dim setMnetGroupClassList As Boolean = False
                        For Each MnetGroupClassList As MnetGroupListElement In sourceData.MnetGroupLists
                            If MnetGroupClassList.EC.Value = CStr(idx) Then
                                ' For example, SettingMode "OFF" with a stored EC "2" list leaves
                                ' it linked but unused, so RecursiveCreateXml skips it and no
                                ' records are attached.
                                If sourceData.SystemData(idx - 1).Value <> String.Empty AndAlso
                                    sourceData.SystemData.SettingMode.Value = "ON" Then

                                    MnetGroupClassList.EC.Use = True
                                    MnetGroupClassList.Use = True
                                Else
                                    MnetGroupClassList.Use = False
                                End If
                                sourceData.ControlGroup.AddChildElement(MnetGroupClassList)

                                ' Records come from slot idx-1, the slot this class's records were
                                ' loaded into.
                                If sourceData.SystemData.SettingMode.Value = "ON" Then
                                    For Each MnetGroupClassRecord As MnetGroupRecordElement In sourceData.MnetGroupRecords(idx - 1)
                                        MnetGroupClassList.AddChildElement(MnetGroupClassRecord)
                                    Next
                                End If
                                setMnetGroupClassList = True
                            End If
                        Next
                        ' If no stored list exists for a class whose SystemData value is set, an
                        ' empty list with that EC is sent instead.
                        If Not setMnetGroupClassList Then
                            If sourceData.SystemData(idx - 1).Value <> String.Empty Then
                                Dim MnetGroupClassList As New MnetGroupListElement
                                MnetGroupClassList.EC.Value = CStr(idx)
                                MnetGroupClassList.EC.Use = True
                                MnetGroupClassList.Use = True
                                sourceData.ControlGroup.AddChildElement(MnetGroupClassList)
                            End If
                        End If
                    Next
                Else
                    ' Without classes, only the stored list with EC "0" is used, with its EC
                    ' attribute hidden; Exit For keeps it to the first such list.
                    Dim setMnetGroupClassList As Boolean = False
                    For Each MnetGroupClassList As MnetGroupListElement In sourceData.MnetGroupLists
                        If MnetGroupClassList.EC.Value = "0" Then
                            MnetGroupClassList.EC.Use = False
                            MnetGroupClassList.Use = True
                            sourceData.ControlGroup.AddChildElement(MnetGroupClassList)

                            ' Takes records from slot index 0, where RecursiveLoadxml also places
                            ' EC "0" records.
                            For Each MnetGroupClassRecord As MnetGroupRecordElement In sourceData.MnetGroupRecords(0)
                                MnetGroupClassList.AddChildElement(MnetGroupClassRecord)
                            Next
                            setMnetGroupClassList = True
                            Exit For
                        End If
                    Next
                    ' When no EC "0" list is stored, an empty list without EC is sent, so the
                    ' output still has one group list.
                    If Not setMnetGroupClassList Then
                        Dim MnetGroupClassList As New MnetGroupListElement
                        MnetGroupClassList.EC.Use = False
                        MnetGroupClassList.Use = True
                        sourceData.ControlGroup.AddChildElement(MnetGroupClassList)
                    End If
                End If
            End If
        End If

        ' BACnet
        sourceData.DatabaseManager.AddChildElement(sourceData.BACnet)
        ' ObjectList
        sourceData.BACnet.AddChildElement(sourceData.ObjectList)
        ' Every stored object record is linked; whether it is written depends on its own Use flag.
        For Each ObjectRecord As ElementNode In sourceData.ObjectRecords
            sourceData.ObjectList.AddChildElement(ObjectRecord)
        Next
        ' NotificationClassList
        If mUseNotificationClassList Then
            ' Get mode sends five fresh lists with Index 1 to 5, all marked used, whatever is
            ' stored.
            If UseGetRequest Then
                For idx As Integer = 1 To 5
                    Dim getRequestNotificationClassList As New NotificationClassListElement
                    getRequestNotificationClassList.Index.Value = idx.ToString
                    getRequestNotificationClassList.Index.Use = True
                    getRequestNotificationClassList.Use = True
                    sourceData.BACnet.AddChildElement(getRequestNotificationClassList)
                Next
            Else
                ' Set mode also sends exactly five lists: the first stored list whose Index text
                ' matches, with its slot's records, or an empty placeholder. The match is textual,
                ' so a stored Index "01" does not match "1" and that slot is sent empty.
                For idx As Integer = 1 To 5
                    Dim setNotificationClassList As Boolean = False
                    For Each NotificationClassList As NotificationClassListElement In sourceData.NotificationClassLists
                        ' Exit For below means a second stored list with the same Index text is
                        ' never linked.
                        If idx.ToString = NotificationClassList.Index.Value Then
                            sourceData.BACnet.AddChildElement(NotificationClassList)
                            For Each NotificationClassRecord As NotificationClassRecordElement In sourceData.NotificationClassRecords(idx - 1)
                                NotificationClassList.AddChildElement(NotificationClassRecord)
                            Next
                            setNotificationClassList = True
                            Exit For
                        End If
                    Next
                    ' The placeholder carries only its Index, marked used so the attribute is
                    ' written.
                    If Not setNotificationClassList Then
                        Dim NotificationClassList As New NotificationClassListElement
                        NotificationClassList.Index.Value = idx.ToString
                        NotificationClassList.Index.Use = True
                        NotificationClassList.Use = True
                        sourceData.BACnet.AddChildElement(NotificationClassList)
                    End If
                Next
            End If
        End If
        ' SubscribeCOVList
        If mUseSubscribeCOV Then
            ' Same five placeholder lists as the notification class get-mode branch, for COV
            ' subscriptions.
            If UseGetRequest Then
                For idx As Integer = 1 To 5
                    Dim getRequestSubscribeCOVList As New SubscribeCOVListElement
                    getRequestSubscribeCOVList.Index.Value = idx.ToString
                    getRequestSubscribeCOVList.Index.Use = True
                    getRequestSubscribeCOVList.Use = True
                    sourceData.BACnet.AddChildElement(getRequestSubscribeCOVList)
                Next
            Else
                ' Same textual Index match, record attachment and placeholder rule as for
                ' notification class lists.
                For idx As Integer = 1 To 5
                    Dim setSubscribeCOVList As Boolean = False
                    For Each SubscribeCOVList As SubscribeCOVListElement In sourceData.SubscribeCOVLists
                        If idx.ToString = SubscribeCOVList.Index.Value Then
                            sourceData.BACnet.AddChildElement(SubscribeCOVList)
                            For Each SubscribeCOVRecord As SubscribeCOVRecordElement In sourceData.SubscribeCOVRecords(idx - 1)
                                SubscribeCOVList.AddChildElement(SubscribeCOVRecord)
                            Next
                            setSubscribeCOVList = True
                            Exit For
                        End If
                    Next
                    If Not setSubscribeCOVList Then
                        Dim SubscribeCOVList As New SubscribeCOVListElement
                        SubscribeCOVList.Index.Value = idx.ToString
                        SubscribeCOVList.Index.Use = True
                        SubscribeCOVList.Use = True
                        sourceData.BACnet.AddChildElement(SubscribeCOVList)
                    End If
                Next
            End If
        End If

        ' TimeServerList
        sourceData.BACnet.AddChildElement(sourceData.TimeServerList)
        ' Time server records are always linked; their Use flags decide what is written.
        For Each TimeServerRecord As ElementNode In sourceData.TimeServerRecords
            sourceData.TimeServerList.AddChildElement(TimeServerRecord)
        Next

        ' RestartNotificationRecipientList
        sourceData.BACnet.AddChildElement(sourceData.RestartNotificationRecipientList)
        ' Includes the default broadcast recipient unless ClearBeforeRead removed it before a
        ' load.
        For Each restartNotificationRecipientRecord As ElementNode In sourceData.RestartNotificationRecipientRecords
            sourceData.RestartNotificationRecipientList.AddChildElement(restartNotificationRecipientRecord)
        Next

        ' DeviceAddressList
        If mUseDeviceAddress Then
            ' Same five placeholder lists in get mode as for the other indexed lists.
            If UseGetRequest Then
                For idx As Integer = 1 To 5
                    Dim getRequestdeviceAddressList As New DeviceAddressListElement
                    getRequestdeviceAddressList.Index.Value = idx.ToString
                    getRequestdeviceAddressList.Index.Use = True
                    getRequestdeviceAddressList.Use = True
                    sourceData.BACnet.AddChildElement(getRequestdeviceAddressList)
                Next
            Else
                ' The default list with Index "1" matches idx 1 and brings the default record from
                ' slot index 0.
                For idx As Integer = 1 To 5
                    Dim setDeviceAddressList As Boolean = False
                    For Each deviceAddressList As DeviceAddressListElement In sourceData.DeviceAddressLists
                        If idx.ToString = deviceAddressList.Index.Value Then
                            sourceData.BACnet.AddChildElement(deviceAddressList)
                            For Each deviceAddressRecord As DeviceAddressRecordElement In sourceData.DeviceAddressRecords(idx - 1)
                                deviceAddressList.AddChildElement(deviceAddressRecord)
                            Next
                            setDeviceAddressList = True
                            Exit For
                        End If
                    Next
                    ' Indexes with no stored list still get an empty used list, so the output
                    ' always holds five device address lists.
                    If Not setDeviceAddressList Then
                        Dim deviceAddressList As New DeviceAddressListElement
                        deviceAddressList.Index.Value = idx.ToString
                        deviceAddressList.Index.Use = True
                        deviceAddressList.Use = True
                        sourceData.BACnet.AddChildElement(deviceAddressList)
                    End If
                Next
            End If
        End If

        ' MNET
        sourceData.DatabaseManager.AddChildElement(sourceData.Mnet)
        ' RefSystemList
        sourceData.Mnet.AddChildElement(sourceData.RefSystemList)
        ' RefSystemList sits under Mnet, so both must be used for these records to be written.
        For Each refSystemRecord As ElementNode In sourceData.RefSystemRecords
            sourceData.RefSystemList.AddChildElement(refSystemRecord)
        Next

        ' Clock
        sourceData.DatabaseManager.AddChildElement(sourceData.Clock)

        ' SystemData
        sourceData.DatabaseManager.AddChildElement(sourceData.SystemData)

        ' Packet is the root, and RecursiveCreateXml writes from here.
        Return sourceData.Packet
    End Function
    ''' <summary>
    ''' Unlike IFData.Copy, this marks the destination and every matched attribute as used
    ''' regardless of the source's Use flags. Only attributes whose names exist on both sides are
    ''' copied.
    ''' </summary>
    Private Sub CopyValue(ByVal destinationElement As ElementNode, ByVal sourceElement As ElementNode)
        destinationElement.Use = True
        destinationElement.Value = sourceElement.Value
        For Each sourceAttribute As AttributeNode In sourceElement.Attributes
            For Each destinationAttribute As AttributeNode In destinationElement.Attributes
                If destinationAttribute.Name = sourceAttribute.Name Then
                    destinationAttribute.Use = True
                    destinationAttribute.Value = sourceAttribute.Value
                    Exit For
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Linear search with IsEqualElement that returns the first match. It returns Nothing for a
    ''' null argument, an empty array or no match, which the Add methods read as "not yet stored".
    ''' </summary>
    Private Function FindElement(ByVal findElementNode As ElementNode, ByVal elements() As ElementNode) As ElementNode
        If findElementNode Is Nothing OrElse
            elements Is Nothing Then
            Return Nothing
        End If

        ' Set first so that falling out of the loop returns Nothing.
        FindElement = Nothing
        For Each element As ElementNode In elements
            If element.IsEqualElement(findElementNode) Then
                Return element
            End If
        Next
    End Function
    ''' <summary>
    ''' For the given class slot (1 to 3), derives each record's Model from its Address through
    ''' ConvertAddressToModel.
    ''' </summary>
    Public Sub SetMnetGroupModel(ByVal idx As Integer)
        Dim MNETSettingGroupClassRecords() As MnetGroupRecordElement = GetMnetGroupRecords(idx)
        For Each MNETSettingGroupClassRecord As MnetGroupRecordElement In MNETSettingGroupClassRecords
            ' CInt needs numeric Address text; an empty Address raises InvalidCastException here.
            MNETSettingGroupClassRecord.Model.Value = MnetGroupRecordElement.ConvertAddressToModel(CInt(MNETSettingGroupClassRecord.Address.Value))
        Next
    End Sub
    Public Sub SetInterlockModel(ByVal idx As Integer)

    End Sub


#Region "Node - Packet"
    ' Node - Packet
    Public Property Packet() As PacketElement
        Get
            ' Getters return the live element in the current tree, not a copy, so edits through it
            ' change the tree directly. After a successful SetXml, mTree is the loaded clone, so
            ' element references taken before the load point into the replaced tree. Setters swap
            ' the element object; IFData.Copy and GetTreeNode pick up the new one on their next
            ' call.
            Return Tree.Packet
        End Get
        Set(ByVal value As PacketElement)
            Tree.Packet = value
        End Set
    End Property
#End Region

    ' Node - Command
    Public Property Command() As CommandElement
        Get
            ' SetXml never reads this value; LoadXml takes the command from the incoming document,
            ' and the two request builders overwrite it.
            Return Tree.Command
        End Get
        Set(ByVal value As CommandElement)
            Tree.Command = value
        End Set
    End Property

    ' Node - DatabaseManager
    Public Property DatabaseManager() As DatabaseManagerElement
        Get
            Return Tree.DatabaseManager
        End Get
        Set(ByVal value As DatabaseManagerElement)
            Tree.DatabaseManager = value
        End Set
    End Property

    ' Node - ControlGroup
    Public Property ControlGroup() As ControlGroupElement
        Get
            Return Tree.ControlGroup
        End Get
        Set(ByVal value As ControlGroupElement)
            Tree.ControlGroup = value
        End Set
    End Property

    ' Node - BACnet
    Public Property BACnet() As BACnetElement
        Get
            Return Tree.BACnet
        End Get
        Set(ByVal value As BACnetElement)
            Tree.BACnet = value
        End Set
    End Property

    ' Node - ObjectList
    Public Property ObjectList() As ObjectListElement
        Get
            Return Tree.ObjectList
        End Get
        Set(ByVal value As ObjectListElement)
            Tree.ObjectList = value
        End Set
    End Property

    ' ObjectRecord
    Public Function GetObjectRecords() As ObjectRecordElement()
        ' Returns a new array each call; reordering or replacing its items does not change the
        ' tree, though the items themselves are live.
        Return Tree.ObjectRecords.ToArray
    End Function
    ''' <summary>
    ''' Rejects Nothing and records equal to a stored one with False. There is no count limit, and
    ''' SetInitialData relies on the duplicate check for its retval.
    ''' </summary>
    Public Function AddObjectRecord(ByVal objectRecord As ObjectRecordElement) As Boolean
        If objectRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(objectRecord, Tree.ObjectRecords.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        Else
            Tree.ObjectRecords.Add(objectRecord)
            Return True
        End If
    End Function
    Public Sub ClearObjectRecords()
        Tree.ObjectRecords.Clear()
    End Sub
    ''' <summary>
    ''' The getter reads only the list's flag. The setter sets the list and each record with their
    ''' attributes, but not deeper children.
    ''' </summary>
    Public Property UseObjectList() As Boolean
        Get
            Return Tree.ObjectList.Use
        End Get
        Set(ByVal value As Boolean)
            ' ObjectList and the records are set separately because records are not linked as
            ' children outside a build.
            SetUse(Tree.ObjectList, value)
            SetAllChildUse(Tree.ObjectRecords.ToArray, value)
        End Set
    End Property

    ' NotificationClassList
    Public Function GetNotificationClassLists() As NotificationClassListElement()
        Return Tree.NotificationClassLists.ToArray
    End Function
    ''' <summary>
    ''' Duplicates return False. A list is stored only when its Index is non-empty and at most 5,
    ''' yet True is returned either way; for example, Index "7" returns True and is not stored. A
    ''' non-numeric Index raises FormatException.
    ''' </summary>
    Public Function AddNotificationClassList(ByVal notificationClassList As NotificationClassListElement) As Boolean
        If notificationClassList Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(notificationClassList, Tree.NotificationClassLists.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' AndAlso keeps Integer.Parse from running on an empty Index.
        If notificationClassList.Index.Value <> String.Empty AndAlso
            Integer.Parse(notificationClassList.Index.Value) <= 5 Then
            Tree.NotificationClassLists.Add(notificationClassList)
        End If
        Return True
    End Function
    Public Sub ClearNotificationClassLists()
        Tree.NotificationClassLists.Clear()
    End Sub

    ' NotificationClassRecord
    Public Function GetNotificationClassRecords(ByVal index As Integer) As NotificationClassRecordElement()
        ' Index is one-based; valid values are 1 to 5.
        Return Tree.NotificationClassRecords(index - 1).ToArray
    End Function
    ''' <summary>
    ''' Duplicates in the slot return False. A record is stored while the slot holds 5 or fewer, so
    ''' a sixth still fits (5 &lt;= 5) and later ones are dropped while True is still returned.
    ''' </summary>
    Public Function AddNotificationClassRecord(ByVal index As Integer, ByVal notificationClassRecord As NotificationClassRecordElement) As Boolean
        If notificationClassRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(notificationClassRecord, Tree.NotificationClassRecords(index - 1).ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' For example, with 6 records stored, 6 <= 5 fails and the new record is not added.
        If Tree.NotificationClassRecords(index - 1).Count <= 5 Then
            Tree.NotificationClassRecords(index - 1).Add(notificationClassRecord)
        End If
        Return True
    End Function
    Public Sub ClearNotificationClassRecords(ByVal index As Integer)
        ' Both bounds are guarded; indexes outside 1 to 5 are ignored.
        If Tree.NotificationClassRecords.Length >= index AndAlso index >= 1 Then
            Tree.NotificationClassRecords(index - 1).Clear()
        End If
    End Sub

    ' UseNotificationClassList
    Private mUseNotificationClassList As Boolean = False
    ''' <summary>
    ''' The getter returns only the flag that decides output. The setter also applies the value to
    ''' every stored list and to the records in each list's slot.
    ''' </summary>
    Public Property UseNotificationClassList() As Boolean
        Get
            Return mUseNotificationClassList
        End Get
        Set(ByVal value As Boolean)
            mUseNotificationClassList = value
            SetAllChildUse(Tree.NotificationClassLists.ToArray, value)
            ' Each list's Index must map to a slot from 1 to 5, as AddNotificationClassList
            ' ensures for stored lists.
            For Each notificationClassList As NotificationClassListElement In Tree.NotificationClassLists
                SetAllChildUse(
                    Tree.NotificationClassRecords(CInt(notificationClassList.Index.Value) - 1).ToArray,
                    value)
            Next
        End Set
    End Property

    ' Node - SubscribeCOVList
    ' SubscribeCOVList
    Public Function GetSubscribeCOVLists() As SubscribeCOVListElement()
        Return Tree.SubscribeCOVLists.ToArray
    End Function
    ''' <summary>
    ''' Same storage rule as AddNotificationClassList: duplicates return False, and Index must be
    ''' non-empty and at most 5 to be stored, while True is returned even when it is not stored.
    ''' </summary>
    Public Function AddSubscribeCOVList(ByVal subscribeCOVList As SubscribeCOVListElement) As Boolean
        If subscribeCOVList Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(subscribeCOVList, Tree.SubscribeCOVLists.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' AndAlso keeps Integer.Parse from running on an empty Index.
        If subscribeCOVList.Index.Value <> String.Empty AndAlso
            Integer.Parse(subscribeCOVList.Index.Value) <= 5 Then
            Tree.SubscribeCOVLists.Add(subscribeCOVList)
        End If
        Return True
    End Function
    Public Sub ClearSubscribeCOVLists()
        Tree.SubscribeCOVLists.Clear()
    End Sub

    ' Node - SubscribeCOVRecord
    Public Function GetSubscribeCOVRecords(ByVal index As Integer) As SubscribeCOVRecordElement()
        Return Tree.SubscribeCOVRecords(index - 1).ToArray
    End Function
    ''' <summary>
    ''' Same limit as notification records: at most six records per slot, with extra ones dropped
    ''' and True still returned.
    ''' </summary>
    Public Function AddSubscribeCOVRecord(ByVal index As Integer, ByVal subscribeCOVRecord As SubscribeCOVRecordElement) As Boolean
        If subscribeCOVRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(subscribeCOVRecord, Tree.SubscribeCOVRecords(index - 1).ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' For example, with 5 records stored, 5 <= 5 adds a sixth record.
        If Tree.SubscribeCOVRecords(index - 1).Count <= 5 Then
            Tree.SubscribeCOVRecords(index - 1).Add(subscribeCOVRecord)
        End If
        Return True
    End Function
    Public Sub ClearSubscribeCOVRecords(ByVal index As Integer)
        ' Indexes outside 1 to 5 are ignored.
        If index <= 5 AndAlso index >= 1 Then
            Tree.SubscribeCOVRecords(index - 1).Clear()
        End If
    End Sub

    ' UseSubscribeCOVList
    Private mUseSubscribeCOV As Boolean = False
    ''' <summary>
    ''' Like UseNotificationClassList, this flag both controls output and is pushed onto stored
    ''' lists and their slot records.
    ''' </summary>
    Public Property UseSubscribeCOVList() As Boolean
        Get
            Return mUseSubscribeCOV
        End Get
        Set(ByVal value As Boolean)
            mUseSubscribeCOV = value
            SetAllChildUse(Tree.SubscribeCOVLists.ToArray, value)
            For Each subscribeCOVlist As SubscribeCOVListElement In Tree.SubscribeCOVLists
                SetAllChildUse(
                    Tree.SubscribeCOVRecords(CInt(subscribeCOVlist.Index.Value) - 1).ToArray,
                    value)
            Next
        End Set
    End Property

    ' Node - TimeServerList
    Public Property TimeServerList() As TimeServerListElement
        Get
            Return Tree.TimeServerList
        End Get
        Set(ByVal value As TimeServerListElement)
            Tree.TimeServerList = value
        End Set
    End Property

    ' Node - TimeServerRecord
    Public Function GetTimeServerRecords() As TimeServerRecordElement()
        Return Tree.TimeServerRecords.ToArray
    End Function
    ''' <summary>
    ''' Duplicates return False; no count limit applies.
    ''' </summary>
    Public Function AddTimeServerRecord(ByVal timeServerRecord As TimeServerRecordElement) As Boolean
        If timeServerRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(timeServerRecord, Tree.TimeServerRecords.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        Else
            Tree.TimeServerRecords.Add(timeServerRecord)
            Return True
        End If
    End Function
    Public Sub ClearTimeServerRecords()
        Tree.TimeServerRecords.Clear()
    End Sub

    ' UseTimeServerList
    Public Property UseTimeServerList() As Boolean
        Get
            ' The getter reads the list element's flag; the setter applies the value to the list
            ' and to every record.
            Return Tree.TimeServerList.Use
        End Get
        Set(ByVal value As Boolean)
            SetUse(Tree.TimeServerList, value)
            SetAllChildUse(Tree.TimeServerRecords.ToArray, value)
        End Set
    End Property

    ' Node - RestartNotificationRecipientList
    Public Property RestartNotificationRecipientList() As RestartNotificationRecipientListElement
        Get
            Return Tree.RestartNotificationRecipientList
        End Get
        Set(ByVal value As RestartNotificationRecipientListElement)
            Tree.RestartNotificationRecipientList = value
        End Set
    End Property

    ' Node - RestartNotificationRecipientRecord
    Public Function GetRestartNotificationRecipientRecords() As RestartNotificationRecipientRecordElement()
        Return Tree.RestartNotificationRecipientRecords.ToArray
    End Function
    ''' <summary>
    ''' Duplicates return False, so loading the broadcast recipient again updates the default
    ''' instead of adding a copy.
    ''' </summary>
    Public Function AddRestartNotificationRecipientRecord(ByVal restartNotificationRecipientRecord As RestartNotificationRecipientRecordElement) As Boolean
        If restartNotificationRecipientRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(restartNotificationRecipientRecord, Tree.RestartNotificationRecipientRecords.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        Else
            Tree.RestartNotificationRecipientRecords.Add(restartNotificationRecipientRecord)
            Return True
        End If
    End Function
    ''' <summary>
    ''' Empties the recipient records; ClearBeforeRead calls this before a load.
    ''' </summary>
    Public Sub ClearRestartNotificationRecipientRecords()
        Tree.RestartNotificationRecipientRecords.Clear()
    End Sub

    ' UseRestartNotificationRecipientList
    Public Property UseRestartNotificationRecipientList() As Boolean
        Get
            Return Tree.RestartNotificationRecipientList.Use
        End Get
        Set(ByVal value As Boolean)
            SetUse(Tree.RestartNotificationRecipientList, value)
            SetAllChildUse(Tree.RestartNotificationRecipientRecords.ToArray, value)
        End Set
    End Property

    ' Node - DeviceAddressList
    Public Function GetDeviceAddressLists() As DeviceAddressListElement()
        Return Tree.DeviceAddressLists.ToArray
    End Function
    ''' <summary>
    ''' Same storage rule as the other indexed lists: Index must be non-empty and at most 5 to be
    ''' stored, and True is returned even when it is not stored.
    ''' </summary>
    Public Function AddDeviceAddressList(ByVal deviceAddressList As DeviceAddressListElement) As Boolean
        If deviceAddressList Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(deviceAddressList, Tree.DeviceAddressLists.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' AndAlso keeps Integer.Parse from running on an empty Index.
        If deviceAddressList.Index.Value <> String.Empty AndAlso
            Integer.Parse(deviceAddressList.Index.Value) <= 5 Then
            Tree.DeviceAddressLists.Add(deviceAddressList)
        End If
        Return True
    End Function
    Public Sub ClearDeviceAddressLists()
        Tree.DeviceAddressLists.Clear()
    End Sub

    ' Node - DeviceAddressRecord
    Public Function GetDeviceAddressRecords(ByVal index As Integer) As DeviceAddressRecordElement()
        Return Tree.DeviceAddressRecords(index - 1).ToArray
    End Function

    ''' <summary>
    ''' Duplicates in the slot return False. With the default networkNo of -1 no limit applies;
    ''' otherwise a slot holds up to 11 records, or 12 when networkNo is 0. For example, with
    ''' networkNo 0 and 12 records stored, 12 &lt; 12 fails, so the record is dropped while True is
    ''' still returned.
    ''' </summary>
    Public Function AddDeviceAddressRecord(
        ByVal index As Integer,
        ByVal deviceAddressRecord As DeviceAddressRecordElement,
        Optional ByVal networkNo As Integer = -1
        ) As Boolean

        If deviceAddressRecord Is Nothing Then
            Return False
        End If
        Dim findElementNode As ElementNode
        findElementNode = FindElement(deviceAddressRecord, Tree.DeviceAddressRecords(index - 1).ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' -1 is the default marker that leaves the slot without a limit.
        If networkNo <> -1 Then
            Dim memberNo As Integer = 11
            If networkNo = 0 Then
                memberNo += 1
            End If
            ' Strict less-than: memberNo 11 allows counts 0 to 10 to add, giving at most 11
            ' records.
            If Tree.DeviceAddressRecords(index - 1).Count < memberNo Then
                Tree.DeviceAddressRecords(index - 1).Add(deviceAddressRecord)
            End If
        Else
            Tree.DeviceAddressRecords(index - 1).Add(deviceAddressRecord)
        End If
        Return True

    End Function
    ''' <summary>
    ''' Index is one-based; values above 5 are ignored by the length check.
    ''' </summary>
    Public Sub ClearDeviceAddressRecords(ByVal index As Integer)
        If Tree.DeviceAddressRecords.Length >= index Then
            Tree.DeviceAddressRecords(index - 1).Clear()
        End If
    End Sub
    ''' <summary>
    ''' Removes the stored record that IsEqualElement matches, which may be a different object from
    ''' the argument. It returns False when nothing matches.
    ''' </summary>
    Public Function RemoveDeviceAddressRecord(ByVal index As Integer, ByVal deviceAddressRecord As DeviceAddressRecordElement) As Boolean
        If deviceAddressRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(deviceAddressRecord, Tree.DeviceAddressRecords(index - 1).ToArray)
        If findElementNode Is Nothing Then
            Return False
        End If

        ' The stored match is removed, not the argument object.
        Return Tree.DeviceAddressRecords(index - 1).Remove(DirectCast(findElementNode, DeviceAddressRecordElement))

    End Function

    ' UseDeviceAddressList
    Private mUseDeviceAddress As Boolean = False
    ''' <summary>
    ''' Controls output of the five device address lists and is applied to stored lists and their
    ''' slot records.
    ''' </summary>
    Public Property UseDeviceAddressList() As Boolean
        Get
            Return mUseDeviceAddress
        End Get
        Set(ByVal value As Boolean)
            mUseDeviceAddress = value
            SetAllChildUse(Tree.DeviceAddressLists.ToArray, value)
            For Each deviceAddressList As DeviceAddressListElement In Tree.DeviceAddressLists
                SetAllChildUse(
                    Tree.DeviceAddressRecords(CInt(deviceAddressList.Index.Value) - 1).ToArray,
                    value)
            Next
        End Set
    End Property


    ' MNET
    Public Property Mnet() As MnetElement
        Get
            Return Tree.Mnet
        End Get
        Set(ByVal value As MnetElement)
            Tree.Mnet = value
        End Set
    End Property


    ' RefSystemList
    Public Property RefSystemList() As RefSystemListElement
        Get
            Return Tree.RefSystemList
        End Get
        Set(ByVal value As RefSystemListElement)
            Tree.RefSystemList = value
        End Set
    End Property

    ' RefSystemRecord
    Public Function GetRefSystemRecords() As RefSystemRecordElement()
        Return Tree.RefSystemRecords.ToArray
    End Function
    Public Function AddRefSystemRecord(ByVal refSystemRecord As RefSystemRecordElement) As Boolean
        If refSystemRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(refSystemRecord, Tree.RefSystemRecords.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        Else
            Tree.RefSystemRecords.Add(refSystemRecord)
            Return True
        End If
    End Function
    Public Sub ClearRefSystemRecords()
        Tree.RefSystemRecords.Clear()
    End Sub

    ' UseRefSystemList
    Public Property UseRefSystemList() As Boolean
        Get
            Return Tree.RefSystemList.Use
        End Get
        Set(ByVal value As Boolean)
            SetUse(Tree.RefSystemList, value)
            SetAllChildUse(Tree.RefSystemRecords.ToArray, value)
        End Set
    End Property

    ' Node - Clock
    Public Property Clock() As ClockElement
        Get
            Return Tree.Clock
        End Get
        Set(ByVal value As ClockElement)
            Tree.Clock = value
        End Set
    End Property

    ' Node - SystemData
    Public Property SystemData() As SystemDataElement
        Get
            Return Tree.SystemData
        End Get
        Set(ByVal value As SystemDataElement)
            Tree.SystemData = value
        End Set
    End Property


    ' MNET - Setting group class
    ' MnetGroupClassList
    Public Function GetMnetGroupClassLists() As MnetGroupListElement()
        If Tree.MnetGroupLists.ToArray Is Nothing Then
            Return Nothing
        End If
        Return Tree.MnetGroupLists.ToArray
    End Function
    ''' <summary>
    ''' Duplicates return False. A list is stored only when EC is non-empty and at most 3; EC "0" is
    ''' stored, matching the set-mode lookup for EC "0" in GetTreeNode. True is returned even when
    ''' the list is not stored.
    ''' </summary>
    Public Function AddMnetGroupClassList(ByVal MnetGroupClassList As MnetGroupListElement) As Boolean
        If MnetGroupClassList Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(MnetGroupClassList, Tree.MnetGroupLists.ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        ' AndAlso keeps Integer.Parse from running on an empty EC.
        If MnetGroupClassList.EC.Value <> String.Empty AndAlso
            Integer.Parse(MnetGroupClassList.EC.Value) <= 3 Then
            Tree.MnetGroupLists.Add(MnetGroupClassList)
        End If
        Return True
    End Function
    Public Sub ClearMnetGroupClassLists()
        Tree.MnetGroupLists.Clear()
    End Sub

    ' MnetGroupClassRecord
    Public Function GetMnetGroupRecords(ByVal index As Integer) As MnetGroupRecordElement()
        Return Tree.MnetGroupRecords(index - 1).ToArray
    End Function
    ''' <summary>
    ''' Duplicates in the class slot return False; no count limit applies, unlike the notification,
    ''' COV and device address slots.
    ''' </summary>
    Public Function AddMnetGroupClassRecord(ByVal index As Integer, ByVal MnetGroupClassRecord As MnetGroupRecordElement) As Boolean
        If MnetGroupClassRecord Is Nothing Then
            Return False
        End If

        Dim findElementNode As ElementNode
        findElementNode = FindElement(MnetGroupClassRecord, Tree.MnetGroupRecords(index - 1).ToArray)
        If Not (findElementNode Is Nothing) Then
            Return False
        End If

        Tree.MnetGroupRecords(index - 1).Add(MnetGroupClassRecord)
        Return True
    End Function
    ''' <summary>
    ''' Guarded to indexes 1 to 3, so EC "0" clears nothing.
    ''' </summary>
    Public Sub ClearMnetGroupClassRecords(ByVal index As Integer)
        If Tree.MnetGroupRecords.Length >= index AndAlso index >= 1 Then
            Tree.MnetGroupRecords(index - 1).Clear()
        End If
    End Sub

    ' UseMNETSettingGroupClass
    Private mUseMnetGroupClassList As Boolean = False
    ''' <summary>
    ''' Sets the output flag and applies the value to each stored list and its records.
    ''' </summary>
    Public Property UseMnetGroupClassList() As Boolean
        Get
            Return mUseMnetGroupClassList
        End Get
        Set(ByVal value As Boolean)
            mUseMnetGroupClassList = value
            SetAllChildUse(Tree.MnetGroupLists.ToArray, value)
            For Each MnetGroupClassList As MnetGroupListElement In Tree.MnetGroupLists
                Dim index As Integer
                index = CInt(MnetGroupClassList.EC.Value)
                ' EC "0" shares slot 1 with EC "1", as in RecursiveLoadxml and the clone.
                If index = 0 Then
                    index = 1
                End If
                SetAllChildUse(
                    Tree.MnetGroupRecords(index - 1).ToArray,
                    value)
            Next
        End Set
    End Property

#End Region
#Region "Tree"
    ' Tree
    Private Class IFData
        Implements ICloneable

        ''' <summary>
        ''' Singleton elements are held once here; GetTreeNode links them into a hierarchy only
        ''' while XML is being built.
        ''' </summary>
        Public Packet As PacketElement
        Public Command As CommandElement
        Public DatabaseManager As DatabaseManagerElement
        Public ControlGroup As ControlGroupElement

        Public MnetGroupLists As List(Of MnetGroupListElement)
        ''' <summary>
        ''' The VB upper bound 2 gives three slots, indexes 0 to 2, for classes 1 to 3.
        ''' </summary>
        Public MnetGroupRecords(2) As List(Of MnetGroupRecordElement)

        Public BACnet As BACnetElement
        Public ObjectList As ObjectListElement
        Public ObjectRecords As List(Of ObjectRecordElement)
        Public NotificationClassLists As List(Of NotificationClassListElement)
        ''' <summary>
        ''' Upper bound 4 gives five slots, one for each Index from 1 to 5; the COV and device
        ''' address arrays below follow the same sizing.
        ''' </summary>
        Public NotificationClassRecords(4) As List(Of NotificationClassRecordElement)
        Public SubscribeCOVLists As List(Of SubscribeCOVListElement)
        Public SubscribeCOVRecords(4) As List(Of SubscribeCOVRecordElement)
        Public TimeServerList As TimeServerListElement
        Public TimeServerRecords As List(Of TimeServerRecordElement)
        Public RestartNotificationRecipientList As RestartNotificationRecipientListElement
        Public RestartNotificationRecipientRecords As List(Of RestartNotificationRecipientRecordElement)
        Public DeviceAddressLists As List(Of DeviceAddressListElement)
        Public DeviceAddressRecords(4) As List(Of DeviceAddressRecordElement)
        Public Mnet As MnetElement
        Public RefSystemList As RefSystemListElement
        Public RefSystemRecords As List(Of RefSystemRecordElement)
        Public Clock As ClockElement
        Public SystemData As SystemDataElement

        ''' <summary>
        ''' Creates every element and an empty list in every slot, so no field is Nothing on a fresh
        ''' tree and the Add and Get methods can index slots directly.
        ''' </summary>
        Public Sub New()
            Packet = New PacketElement
            Command = New CommandElement
            DatabaseManager = New DatabaseManagerElement
            ControlGroup = New ControlGroupElement
            MnetGroupLists = New List(Of MnetGroupListElement)
            For idx As Integer = 0 To 2
                MnetGroupRecords(idx) = New List(Of MnetGroupRecordElement)
            Next
            BACnet = New BACnetElement
            ObjectList = New ObjectListElement
            ObjectRecords = New List(Of ObjectRecordElement)
            NotificationClassLists = New List(Of NotificationClassListElement)
            For idx As Integer = 0 To 4
                NotificationClassRecords(idx) = New List(Of NotificationClassRecordElement)
            Next
            SubscribeCOVLists = New List(Of SubscribeCOVListElement)
            For idx As Integer = 0 To 4
                SubscribeCOVRecords(idx) = New List(Of SubscribeCOVRecordElement)
            Next
            TimeServerList = New TimeServerListElement
            TimeServerRecords = New List(Of TimeServerRecordElement)
            RestartNotificationRecipientList = New RestartNotificationRecipientListElement
            RestartNotificationRecipientRecords = New List(Of RestartNotificationRecipientRecordElement)
            DeviceAddressLists = New List(Of DeviceAddressListElement)
            For idx As Integer = 0 To 4
                DeviceAddressRecords(idx) = New List(Of DeviceAddressRecordElement)
            Next
            Mnet = New MnetElement
            RefSystemList = New RefSystemListElement
            RefSystemRecords = New List(Of RefSystemRecordElement)
            Clock = New ClockElement
            SystemData = New SystemDataElement
        End Sub

        ''' <summary>
        ''' Typed wrapper around the ICloneable implementation; SetXml uses it to make the tree a
        ''' load writes into.
        ''' </summary>
        Public Function CloneCopy() As IFData
            Return DirectCast(ICloneable_Clone(), IFData)
        End Function

        ''' <summary>
        ''' Builds a new IFData and copies values and Use flags element by element with Copy, never
        ''' child links. Indexed records are copied only through a stored list that points to their
        ''' slot, so records sitting in a slot with no stored list are not carried into the clone.
        ''' For example, the default device record in slot 0 is copied because the default list has
        ''' Index "1".
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Dim retval As New IFData
            With retval
                Dim copySource As IFData
                Dim copyDestination As IFData

                copySource = Me
                copyDestination = retval

                Copy(copyDestination.Packet, copySource.Packet)
                Copy(copyDestination.Command, copySource.Command)
                Copy(copyDestination.DatabaseManager, copySource.DatabaseManager)
                Copy(copyDestination.ControlGroup, copySource.ControlGroup)

                ' Records travel with their list: a slot's records are copied only while copying a
                ' list that maps to that slot, and only once per slot.
                Dim copiedMnetGroupSlot(2) As Boolean
                ' Lists are copied in stored order, and each list decides which record slot is
                ' copied.
                For Each copyMnetGroupList As MnetGroupListElement In copySource.MnetGroupLists
                    Dim newMnetGroupList As New MnetGroupListElement
                    Copy(newMnetGroupList, copyMnetGroupList)
                    copyDestination.MnetGroupLists.Add(newMnetGroupList)
                    ' EC "0" and "1" both give slot 0, and EC "3" gives slot 2.
                    Dim idx As Integer = CInt(copyMnetGroupList.EC.Value) - 1
                    If idx < 0 Then
                        idx = 0
                    End If
                    ' The flag stops a second list of the same slot, such as EC "0" after EC "1",
                    ' from copying that slot's records again.
                    If copiedMnetGroupSlot(idx) Then
                        Continue For
                    End If
                    copiedMnetGroupSlot(idx) = True

                    For Each copyMnetGroupRecord As MnetGroupRecordElement In copySource.MnetGroupRecords(idx)
                        Dim newMnetGroupRecord As New MnetGroupRecordElement
                        Copy(newMnetGroupRecord, copyMnetGroupRecord)
                        copyDestination.MnetGroupRecords(idx).Add(newMnetGroupRecord)
                    Next
                Next

                Copy(copyDestination.BACnet, copySource.BACnet)
                Copy(copyDestination.ObjectList, copySource.ObjectList)

                For Each copyPointObject As ObjectRecordElement In copySource.ObjectRecords
                    Dim newPointObject As New ObjectRecordElement
                    Copy(newPointObject, copyPointObject)
                    copyDestination.ObjectRecords.Add(newPointObject)

                Next

                ' Each list brings its slot's records; Index "1" maps to slot 0.
                For Each copyNotificationClassList As NotificationClassListElement In copySource.NotificationClassLists
                    Dim newNotificationClassList As New NotificationClassListElement

                    Copy(newNotificationClassList, copyNotificationClassList)

                    copyDestination.NotificationClassLists.Add(newNotificationClassList)
                    ' CInt needs the stored Index to be numeric text, which
                    ' AddNotificationClassList ensures for lists it stores.
                    Dim idx As Integer = CInt(copyNotificationClassList.Index.Value) - 1

                    For Each copyNotificationClassRecord As NotificationClassRecordElement In copySource.NotificationClassRecords(idx)
                        Dim newNotificationClassRecord As New NotificationClassRecordElement

                        Copy(newNotificationClassRecord, copyNotificationClassRecord)

                        copyDestination.NotificationClassRecords(idx).Add(newNotificationClassRecord)
                    Next
                Next

                For Each copySubscribeCOVList As SubscribeCOVListElement In copySource.SubscribeCOVLists
                    Dim newSubscribeCOVList As New SubscribeCOVListElement
                    Copy(newSubscribeCOVList, copySubscribeCOVList)
                    copyDestination.SubscribeCOVLists.Add(newSubscribeCOVList)
                    Dim idx As Integer = CInt(copySubscribeCOVList.Index.Value) - 1

                    For Each copySubscribeCOVRecord As SubscribeCOVRecordElement In copySource.SubscribeCOVRecords(idx)
                        Dim newSubscribeCOVRecord As New SubscribeCOVRecordElement
                        Copy(newSubscribeCOVRecord, copySubscribeCOVRecord)
                        copyDestination.SubscribeCOVRecords(idx).Add(newSubscribeCOVRecord)
                    Next
                Next

                Copy(copyDestination.TimeServerList, copySource.TimeServerList)
                For Each copyTimeServerRecord As TimeServerRecordElement In copySource.TimeServerRecords
                    Dim newTimeServerRecord As New TimeServerRecordElement
                    Copy(newTimeServerRecord, copyTimeServerRecord)
                    copyDestination.TimeServerRecords.Add(newTimeServerRecord)
                Next

                Copy(copyDestination.RestartNotificationRecipientList, copySource.RestartNotificationRecipientList)
                For Each copyRestartNotificationRecipientRecord As RestartNotificationRecipientRecordElement In copySource.RestartNotificationRecipientRecords
                    Dim newRestartNotificationRecipientRecord As New RestartNotificationRecipientRecordElement
                    Copy(newRestartNotificationRecipientRecord, copyRestartNotificationRecipientRecord)
                    copyDestination.RestartNotificationRecipientRecords.Add(newRestartNotificationRecipientRecord)
                Next

                ' Device address records follow the same list-driven copying as notification and
                ' COV records.
                For Each copyDeviceAddressList As DeviceAddressListElement In copySource.DeviceAddressLists
                    Dim newDeviceAddressList As New DeviceAddressListElement
                    Copy(newDeviceAddressList, copyDeviceAddressList)
                    copyDestination.DeviceAddressLists.Add(newDeviceAddressList)
                    Dim idx As Integer = CInt(copyDeviceAddressList.Index.Value) - 1

                    For Each copyDeviceAddressRecord As DeviceAddressRecordElement In copySource.DeviceAddressRecords(idx)
                        Dim newDeviceAddressRecord As New DeviceAddressRecordElement
                        Copy(newDeviceAddressRecord, copyDeviceAddressRecord)
                        copyDestination.DeviceAddressRecords(idx).Add(newDeviceAddressRecord)

                    Next
                Next

                Copy(copyDestination.Mnet, copySource.Mnet)

                Copy(copyDestination.RefSystemList, copySource.RefSystemList)
                For Each copyRefSystemRecord As RefSystemRecordElement In copySource.RefSystemRecords
                    Dim newRefSystemRecord As New RefSystemRecordElement
                    Copy(newRefSystemRecord, copyRefSystemRecord)
                    copyDestination.RefSystemRecords.Add(newRefSystemRecord)
                Next

                Copy(copyDestination.Clock, copySource.Clock)

                Copy(copyDestination.SystemData, copySource.SystemData)
            End With
            Return retval
        End Function
        ' tree
        Private Sub Copy(ByVal destinationElement As ElementNode, ByVal sourceElement As ElementNode)
            ' Copies Use and Value, then the Use and Value of attributes with the same name on
            ' both sides. The clone's fresh elements have no child links, matching the unlinked
            ' state ClearChildren leaves between builds.
            destinationElement.Use = sourceElement.Use
            destinationElement.Value = sourceElement.Value
            ' Attributes missing on the destination are skipped, and attributes missing on the
            ' source keep their defaults.
            For Each sourceAttribute As AttributeNode In sourceElement.Attributes
                For Each destinationAttribute As AttributeNode In destinationElement.Attributes
                    If destinationAttribute.Name = sourceAttribute.Name Then
                        destinationAttribute.Use = sourceAttribute.Use
                        destinationAttribute.Value = sourceAttribute.Value
                        Exit For
                    End If
                Next
            Next
        End Sub
    End Class
#End Region


End Class

' Models the BACnet settings element as an ElementNode whose values all live in AttributeNode
' objects built once in the constructor. Each attribute follows the same steps: it is created
' under its attribute name, given a default Value, given a TryParse routine from CheckValue, and
' registered with AddAttribute. The read-only properties then hand out those same node instances,
' so callers read or change settings through the nodes rather than through this class. The public
' constants give names to text values that several attributes hold, such as segmentation codes,
' temperature units, modes and version numbers.
Imports SetBACnet.XmlDefinition

Public Class BACnetElement
    Inherits ElementNode

#Region "Constant"
    ''' <summary>
    ''' Temperature unit texts; the TempUnit attribute starts as TEMPUNIT_C.
    ''' </summary>
    Public Const TEMPUNIT_C As String = "C"
    Public Const TEMPUNIT_F As String = "F"

    'SegmentationSupported values
    Public Const SEGMENTSUPPORTED_BOTH As String = "0"
    ''' <summary>
    ''' Segmentation support is stored as a digit string rather than a number; APDU_SegmentSupported
    ''' defaults to "0", which is the SEGMENTSUPPORTED_BOTH value declared just above.
    ''' </summary>
    Public Const SEGMENTSUPPORTED_TRANSMIT As String = "1"
    Public Const SEGMENTSUPPORTED_RECEIVE As String = "2"
    Public Const SEGMENTSUPPORTED_NONE As String = "3"

    '2014/10/21 eSMS-8921 ADD START
    'Mode values
    Public Const MODE_NONE As String = ""
    ''' <summary>
    ''' Mode and Fan both start at their _NONE constant in the constructor; the other constants name
    ''' the non-default values.
    ''' </summary>
    Public Const MODE_DRY As String = "DRY"


    'Fan values
    Public Const FAN_NONE As String = ""
    Public Const FAN_MIDDLE As String = "MIDDLE"

    'SystemMode values
    Public Const SYSTEMMODE_ONLINE As String = "ONLINE"
    ''' <summary>
    ''' SystemMode starts as SYSTEMMODE_ONLINE; OFFLINE and INITIAL are the other named states.
    ''' </summary>
    Public Const SYSTEMMODE_OFFLINE As String = "OFFLINE"
    Public Const SYSTEMMODE_INITIAL As String = "INITIAL"
    '2014/10/21 eSMS-8921 ADD END

    'Operation
    Public Const OPERATION_START As String = "START"
    ''' <summary>
    ''' Operation starts as OPERATION_START when the element is created.
    ''' </summary>
    Public Const OPERATION_END As String = "END"

    ' Fix BACnet version
    Public Const XML_MAJOR_VER As String = "3"
    ''' <summary>
    ''' MAJORVersion and MINORVersion take their defaults from these two constants, so changing them
    ''' changes the version that every newly built element carries.
    ''' </summary>
    Public Const XML_MINOR_VER As String = "3"
#End Region

#Region "Member"
    ''' <summary>
    ''' Each field holds one attribute node created in New. Nothing in this class reassigns these
    ''' fields afterwards, so the property getters always return the instance that was registered
    ''' with AddAttribute.
    ''' </summary>
    Private mOperation As AttributeNode
    Private mDeviceObjectIdentifier As AttributeNode
    Private mDeviceObjectName As AttributeNode
    Private mVendorID As AttributeNode
    Private mAPDU_SegmentTimeout As AttributeNode
    Private mAPDU_SegmentSupported As AttributeNode
    Private mAPDU_Timeout As AttributeNode
    Private mAPDU_Retries As AttributeNode
    Private mUseRemoteBBMD As AttributeNode
    Private mTimeToLive As AttributeNode
    Private mCheckInterval As AttributeNode
    Private mBACnetPortNo As AttributeNode
    Private mMode As AttributeNode
    Private mFan As AttributeNode
    Private mUnSetAlarm As AttributeNode
    Private mMAJORVersion As AttributeNode
    Private mMINORVersion As AttributeNode
    Private mSystemMode As AttributeNode
    Private mBACnetVersion As AttributeNode
    Private mSetAETimeSynchro As AttributeNode
    Private mOperationModeStateAuto As AttributeNode
    Private mRCOperationToBOMO As AttributeNode
    Private mTempUnit As AttributeNode
    Private mForcedOffReset As AttributeNode
    Private mLC24h As AttributeNode
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Shared element name, passed to the base constructor so every instance is created under the
    ''' same name.
    ''' </summary>
    Public Shared ReadOnly Property Name() As String
        Get
            Return "BACnet"
        End Get
    End Property

    ''' <summary>
    ''' The blocks below all follow one fixed sequence: create the node, set its default, attach its
    ''' TryParse routine, then AddAttribute. Reordering the blocks changes the order in which
    ''' attributes reach AddAttribute. That order already differs from the field declarations; for
    ''' example, SystemMode is declared before BACnetVersion but added after it.
    ''' </summary>
    Public Sub New()
        MyBase.New(Name)

        Me.mOperation = New AttributeNode("Operation")
        Me.mOperation.Value = OPERATION_START 'defalut value
        Me.mOperation.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseOperation)
        Me.AddAttribute(Me.mOperation)

        Me.mDeviceObjectIdentifier = New AttributeNode("DeviceObjectIdentifier")
        ' The identifier, name and vendor defaults are plain text literals; the attached TryParse
        ' routines do the actual checking of replacement values.
        Me.mDeviceObjectIdentifier.Value = "3"  'defalut value
        Me.mDeviceObjectIdentifier.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseDeviceObjectIdentifier)
        Me.AddAttribute(Me.mDeviceObjectIdentifier)

        Me.mDeviceObjectName = New AttributeNode("DeviceObjectName")
        Me.mDeviceObjectName.Value = "Device Object"  'defalut value
        Me.mDeviceObjectName.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseDeviceObjectName)
        Me.AddAttribute(Me.mDeviceObjectName)

        Me.mVendorID = New AttributeNode("VendorID")
        Me.mVendorID.Value = "99"  'defalut value
        Me.mVendorID.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseVendorID)
        Me.AddAttribute(Me.mVendorID)

        Me.mAPDU_SegmentTimeout = New AttributeNode("APDU_SegmentTimeout")
        ' Timeouts are kept as text ("5000" here, "6000" for APDU_Timeout), so any numeric range
        ' check belongs to the attached TryParse routine, not to this class.
        Me.mAPDU_SegmentTimeout.Value = "5000"  'defalut value
        Me.mAPDU_SegmentTimeout.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseAPDU_SegmentTimeout)
        Me.AddAttribute(Me.mAPDU_SegmentTimeout)

        Me.mAPDU_SegmentSupported = New AttributeNode("APDU_SegmentSupported")
        Me.mAPDU_SegmentSupported.Value = "0"  'defalut value
        Me.mAPDU_SegmentSupported.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseAPDU_SegmentSupported)
        Me.AddAttribute(Me.mAPDU_SegmentSupported)

        Me.mAPDU_Timeout = New AttributeNode("APDU_Timeout")
        Me.mAPDU_Timeout.Value = "6000"  'defalut value
        Me.mAPDU_Timeout.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseAPDU_Timeout)
        Me.AddAttribute(Me.mAPDU_Timeout)

        Me.mAPDU_Retries = New AttributeNode("APDU_Retries")
        ' APDU_Retries defaults to "3", which happens to match the identifier default but is
        ' unrelated to it.
        Me.mAPDU_Retries.Value = "3"  'defalut value
        Me.mAPDU_Retries.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseAPDU_Retries)
        Me.AddAttribute(Me.mAPDU_Retries)

        Me.mUseRemoteBBMD = New AttributeNode("UseRemoteBBMD")
        ' UseRemoteBBMD, TimeToLive and CheckInterval all default to "0" and each has its own
        ' TryParse routine.
        Me.mUseRemoteBBMD.Value = "0"  'defalut value
        Me.mUseRemoteBBMD.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseUseRemoteBBMD)
        Me.AddAttribute(Me.mUseRemoteBBMD)

        Me.mTimeToLive = New AttributeNode("TimeToLive")
        Me.mTimeToLive.Value = "0"  'defalut value
        Me.mTimeToLive.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseTimeToLive)
        Me.AddAttribute(Me.mTimeToLive)

        Me.mCheckInterval = New AttributeNode("CheckInterval")
        Me.mCheckInterval.Value = "0"  'defalut value
        Me.mCheckInterval.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseCheckInterval)
        Me.AddAttribute(Me.mCheckInterval)

        Me.mBACnetPortNo = New AttributeNode("BACnetPortNo")
        ' The port defaults to 47808, the usual BACnet/IP UDP port.
        Me.mBACnetPortNo.Value = "47808"  'defalut value
        Me.mBACnetPortNo.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseBACnetPortNo)
        Me.AddAttribute(Me.mBACnetPortNo)

        Me.mMode = New AttributeNode("Mode")
        ' Mode and Fan take their defaults from the _NONE constants rather than from literals, so
        ' both follow those constants if they change.
        Me.mMode.Value = MODE_NONE
        Me.mMode.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseMode)
        Me.AddAttribute(Me.mMode)

        Me.mFan = New AttributeNode("Fan")
        Me.mFan.Value = FAN_NONE
        Me.mFan.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseFan)
        Me.AddAttribute(Me.mFan)

        Me.mUnSetAlarm = New AttributeNode("UnSetAlarm")
        ' UnSetAlarm, SetAETimesynchronization, OperationModeStateAuto, LC24h and
        ' RCOperationToBOMO all start at "0".
        Me.mUnSetAlarm.Value = "0"
        Me.mUnSetAlarm.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseUnSetAlarm)
        Me.AddAttribute(Me.mUnSetAlarm)

        ' The attribute name "SetAETimesynchronization" differs from the property name
        ' SetAETimeSynchro, and its values are checked by TryParseIgnoreTimeSynchro. Any code that
        ' looks the attribute up by text must use the string given here.
        Me.mSetAETimeSynchro = New AttributeNode("SetAETimesynchronization")
        Me.mSetAETimeSynchro.Value = "0"
        Me.mSetAETimeSynchro.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseIgnoreTimeSynchro)
        Me.AddAttribute(Me.mSetAETimeSynchro)

        Me.mOperationModeStateAuto = New AttributeNode("OperationModeStateAuto")
        Me.mOperationModeStateAuto.Value = "0"
        Me.mOperationModeStateAuto.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseOperationModeStateAuto)
        Me.AddAttribute(Me.mOperationModeStateAuto)

        ' Registered as "BACnetTempUnit". Unlike every other attribute here, its routine comes
        ' from CheckValue.SystemData rather than CheckValue.BACnet.
        Me.mTempUnit = New AttributeNode("BACnetTempUnit")
        Me.mTempUnit.Value = TEMPUNIT_C
        Me.mTempUnit.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseTempUnit)
        Me.AddAttribute(Me.mTempUnit)

        Me.mLC24h = New AttributeNode("LC24h")
        Me.mLC24h.Value = "0"
        Me.mLC24h.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseLC24h)
        Me.AddAttribute(Me.mLC24h)

        ' The attribute name is read from the XML_RCOPERATIONTOBOMO resource instead of a literal,
        ' so renaming it means editing that resource, not this line.
        Me.mRCOperationToBOMO = New AttributeNode(My.Resources.XML_RCOPERATIONTOBOMO)
        Me.mRCOperationToBOMO.Value = "0"
        Me.mRCOperationToBOMO.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseRCOperationToBOMO)
        Me.AddAttribute(Me.mRCOperationToBOMO)

        Me.mMAJORVersion = New AttributeNode("MAJORVersion")
        ' The default comes from XML_MAJOR_VER, so a new element carries "3" as its major version;
        ' MINORVersion does the same through XML_MINOR_VER.
        Me.mMAJORVersion.Value = XML_MAJOR_VER
        Me.mMAJORVersion.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseMAJORVersion)
        Me.AddAttribute(Me.mMAJORVersion)

        Me.mMINORVersion = New AttributeNode("MINORVersion")
        Me.mMINORVersion.Value = XML_MINOR_VER
        Me.mMINORVersion.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseMINORVersion)
        Me.AddAttribute(Me.mMINORVersion)

        Me.mBACnetVersion = New AttributeNode("BACnetVersion")
        ' BACnetVersion has no constant default, unlike the major and minor version attributes
        ' above.
        Me.mBACnetVersion.Value = ""
        Me.mBACnetVersion.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseBACnetVersion)
        Me.AddAttribute(Me.mBACnetVersion)

        Me.mSystemMode = New AttributeNode("SystemMode")
        Me.mSystemMode.Value = SYSTEMMODE_ONLINE
        Me.mSystemMode.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseSystemMode)
        Me.AddAttribute(Me.mSystemMode)

        Me.mForcedOffReset = New AttributeNode("SystemForcedOffReset")
        ' Registered as "SystemForcedOffReset"; its default "ON" is a literal with no matching
        ' constant in this class.
        Me.mForcedOffReset.Value = "ON"
        Me.mForcedOffReset.SetTryParseDelegate(AddressOf CheckValue.BACnet.TryParseForcedOffReset)
        Me.AddAttribute(Me.mForcedOffReset)
    End Sub
#End Region

#Region "Property"
    ''' <summary>
    ''' The properties are read-only only at the reference level. Callers cannot swap in a different
    ''' node, but changing a returned node's Value changes this element directly.
    ''' </summary>
    Public ReadOnly Property Operation() As AttributeNode
        Get
            Return Me.mOperation
        End Get
    End Property

    Public ReadOnly Property DeviceObjectIdentifier() As AttributeNode
        Get
            Return Me.mDeviceObjectIdentifier
        End Get
    End Property

    Public ReadOnly Property DeviceObjectName() As AttributeNode
        Get
            Return Me.mDeviceObjectName
        End Get
    End Property

    Public ReadOnly Property VendorID() As AttributeNode
        Get
            Return Me.mVendorID
        End Get
    End Property

    Public ReadOnly Property APDU_SegmentTimeout() As AttributeNode
        Get
            Return Me.mAPDU_SegmentTimeout
        End Get
    End Property

    Public ReadOnly Property APDU_SegmentSupported() As AttributeNode
        Get
            Return Me.mAPDU_SegmentSupported
        End Get
    End Property

    Public ReadOnly Property APDU_Timeout() As AttributeNode
        Get
            Return Me.mAPDU_Timeout
        End Get
    End Property

    Public ReadOnly Property APDU_Retries() As AttributeNode
        Get
            Return Me.mAPDU_Retries
        End Get
    End Property

    Public ReadOnly Property UseRemoteBBMD() As AttributeNode
        Get
            Return Me.mUseRemoteBBMD
        End Get
    End Property

    Public ReadOnly Property TimeToLive() As AttributeNode
        Get
            Return Me.mTimeToLive
        End Get
    End Property

    Public ReadOnly Property CheckInterval() As AttributeNode
        Get
            Return Me.mCheckInterval
        End Get
    End Property

    Public ReadOnly Property BACnetPortNo() As AttributeNode
        Get
            Return Me.mBACnetPortNo
        End Get
    End Property

    '2014/10/21 eSMS-8921 ADD START
    Public ReadOnly Property Mode() As AttributeNode
        Get
            Return Me.mMode
        End Get
    End Property

    Public ReadOnly Property Fan() As AttributeNode
        Get
            Return Me.mFan
        End Get
    End Property

    Public ReadOnly Property UnSetAlarm() As AttributeNode
        Get
            Return Me.mUnSetAlarm
        End Get
    End Property
    ''' <summary>
    ''' Returns the node registered as "SetAETimesynchronization".
    ''' </summary>
    Public ReadOnly Property SetAETimeSynchro() As AttributeNode
        Get
            Return Me.mSetAETimeSynchro
        End Get
    End Property
    Public ReadOnly Property OperationModeStateAuto() As AttributeNode
        Get
            Return Me.mOperationModeStateAuto
        End Get
    End Property
    Public ReadOnly Property RCOperationToBOMO() As AttributeNode
        Get
            ' Returns the node whose name was taken from the XML_RCOPERATIONTOBOMO resource.
            Return Me.mRCOperationToBOMO
        End Get
    End Property
    Public ReadOnly Property LC24h() As AttributeNode
        Get
            Return Me.mLC24h
        End Get
    End Property
    '2014/10/21 eSMS-8921 ADD END

    Public ReadOnly Property TempUnit() As AttributeNode
        Get
            ' Returns the node registered as "BACnetTempUnit".
            Return Me.mTempUnit
        End Get
    End Property

    ' Fix BACnet version
    Public ReadOnly Property MAJORVersion() As AttributeNode
        Get
            Return Me.mMAJORVersion
        End Get
    End Property

    Public ReadOnly Property MINORVersion() As AttributeNode
        Get
            Return Me.mMINORVersion
        End Get
    End Property

    Public ReadOnly Property BACnetVersion() As AttributeNode
        Get
            ' Returns the node that starts out without a constant default.
            Return Me.mBACnetVersion
        End Get
    End Property

    Public ReadOnly Property SystemMode() As AttributeNode
        Get
            Return Me.mSystemMode
        End Get
    End Property

    Public ReadOnly Property ForcedOffReset() As AttributeNode
        Get
            ' Returns the node registered as "SystemForcedOffReset".
            Return Me.mForcedOffReset
        End Get
    End Property

#End Region


End Class

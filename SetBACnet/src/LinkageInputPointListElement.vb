''' <summary>
''' Models a LinkageInputPointList entry with seven attributes: an index, an input type, a network
''' number, a device identifier, an object type, an instance number and a polarity. Each is given a
''' default and a CheckValue parser, then added to the base node in declaration order. Index starts
''' at "1" and alone decides equality. The other six can change without an entry being treated as a
''' different one.
''' </summary>
Public Class LinkageInputPointListElement
    Inherits ElementNode

    ''' <summary>
    ''' These are the Type texts this class names: FireAlarm, PowerFailure and Linkage. Type itself
    ''' starts empty rather than at one of these, so a new entry has no type until it is set.
    ''' </summary>
    Public Const TYPE_FIRE As String = "FireAlarm"
    Public Const TYPE_POWERFAIL As String = "PowerFailure"
    Public Const TYPE_LINKAGE As String = "Linkage"
    ''' <summary>
    ''' These are the polarity texts. Normal is used as the constructor's default for
    ''' EventObjectPolarity.
    ''' </summary>
    Public Const PORALITY_NORMAL As String = "Normal"
    Public Const PORALITY_REVERSE As String = "Reverse"

    Private mIndex As AttributeNode
    Private mType As AttributeNode
    Private mNetworkNo As AttributeNode
    Private mDeviceIdentifier As AttributeNode
    Private mObjectType As AttributeNode
    Private mInstanceNo As AttributeNode
    Private mEventObjectPolarity As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageInputPointList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(LinkageInputPointListElement.[Name])

        ' Index is the only attribute given the two True flags. All the others pass False, which
        ' sets the key apart from the data fields.
        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseIndex)

        AddAttribute(mIndex)

        ' Type, NetworkNo, DeviceIdentifier, ObjectType and InstanceNo all start as empty strings.
        ' Whether empty passes validation is up to their parsers, not this constructor.
        mType = New AttributeNode("Type", False)
        mType.Value = ""
        mType.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseType)

        AddAttribute(mType)

        mNetworkNo = New AttributeNode("NetworkNo", False)
        mNetworkNo.Value = ""
        mNetworkNo.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseNetworkNo)
        AddAttribute(mNetworkNo)

        mDeviceIdentifier = New AttributeNode("DeviceIdentifier", False)
        mDeviceIdentifier.Value = ""
        mDeviceIdentifier.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseDeviceIdentifier)
        AddAttribute(mDeviceIdentifier)

        mObjectType = New AttributeNode("ObjectType", False)
        mObjectType.Value = ""
        mObjectType.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseObjectType)
        AddAttribute(mObjectType)

        mInstanceNo = New AttributeNode("InstanceNo", False)
        mInstanceNo.Value = ""
        mInstanceNo.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParseDeviceIdentifier)
        AddAttribute(mInstanceNo)

        mEventObjectPolarity = New AttributeNode("EventObjectPolarity", False)
        ' Polarity is the only non-index attribute here with a non-empty default, taken from the
        ' PORALITY_NORMAL constant.
        mEventObjectPolarity.Value = PORALITY_NORMAL
        mEventObjectPolarity.SetTryParseDelegate(AddressOf CheckValue.LinkageInputPointList.TryParsePolarity)

        AddAttribute(mEventObjectPolarity)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' Equality is by Index text alone: "3" and "03" are different entries. An element of
            ' another class reaching this cast throws InvalidCastException.
            If CType(element, LinkageInputPointListElement).Index.Value = Me.Index.Value Then
                Return True
            End If
        End If

        Return False
    End Function

    Public ReadOnly Property Index() As AttributeNode
        Get
            Return mIndex
        End Get
    End Property
    Public ReadOnly Property Type() As AttributeNode
        Get
            Return mType
        End Get
    End Property
    Public ReadOnly Property NetworkNo() As AttributeNode
        Get
            Return mNetworkNo
        End Get
    End Property
    Public ReadOnly Property DeviceIdentifier() As AttributeNode
        Get
            Return mDeviceIdentifier
        End Get
    End Property
    Public ReadOnly Property ObjectType() As AttributeNode
        Get
            Return mObjectType
        End Get
    End Property
    Public ReadOnly Property InstanceNo() As AttributeNode
        Get
            Return mInstanceNo
        End Get
    End Property
    ''' <summary>
    ''' This property is named Polarity, but the attribute it returns is registered as
    ''' "EventObjectPolarity". Code that looks attributes up by name must use the longer name.
    ''' </summary>
    Public ReadOnly Property Polarity() As AttributeNode
        Get
            Return mEventObjectPolarity
        End Get
    End Property

End Class

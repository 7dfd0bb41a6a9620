''' <summary>
''' Represents a NotificationClassRecord node with NetworkNo, DeviceIdentifier, ProcessIdentifier
''' and Type attributes, each validated by a CheckValue parser. It switches the get-request flag off
''' like the other record nodes. A record is identified by the pair NetworkNo and DeviceIdentifier;
''' ProcessIdentifier and Type do not affect equality.
''' </summary>
Public Class NotificationClassRecordElement
    Inherits ElementNode

    ''' <summary>
    ''' These are the Type texts this class names. TYPE_UNCONFIRMED is the constructor's default.
    ''' </summary>
    Public Const TYPE_CONFIRMED As String = "CONFIRMED"
    Public Const TYPE_UNCONFIRMED As String = "UNCONFIRMED"

    Private mNetworkNo As AttributeNode
    Private mDeviceIdentifier As AttributeNode
    Private mProcessIdentifier As AttributeNode
    Private mType As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "NotificationClassRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        ' NetworkNo, DeviceIdentifier and ProcessIdentifier all start at "0". A fresh record
        ' therefore matches any other fresh record until NetworkNo or DeviceIdentifier is changed.
        mNetworkNo = New AttributeNode("NetworkNo")
        mNetworkNo.Value = "0"
        mNetworkNo.SetTryParseDelegate(AddressOf CheckValue.NotificationClassRecord.TryParseNetworkNo)
        AddAttribute(mNetworkNo)

        mDeviceIdentifier = New AttributeNode("DeviceIdentifier")
        mDeviceIdentifier.Value = "0"
        mDeviceIdentifier.SetTryParseDelegate(AddressOf CheckValue.NotificationClassRecord.TryParseDeviceIdentifier)

        AddAttribute(mDeviceIdentifier)

        mProcessIdentifier = New AttributeNode("ProcessIdentifier")
        mProcessIdentifier.Value = "0"
        mProcessIdentifier.SetTryParseDelegate(AddressOf CheckValue.NotificationClassRecord.TryParseProcessIdentifier)
        AddAttribute(mProcessIdentifier)

        ' Type is set from the constant rather than a literal, so the default stays in step with
        ' TYPE_UNCONFIRMED.
        mType = New AttributeNode("Type")
        mType.Value = TYPE_UNCONFIRMED
        mType.SetTryParseDelegate(AddressOf CheckValue.NotificationClassRecord.TryParseType)
        AddAttribute(mType)

    End Sub

    'Compares two elements. 
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        ' Both parts of the key must match as text, and AndAlso stops after a NetworkNo mismatch.
        ' Records with equal keys but different ProcessIdentifier values still count as the same
        ' record.
        If MyBase.IsEqualElement(element) Then
            If CType(element, NotificationClassRecordElement).NetworkNo.Value = NetworkNo.Value AndAlso _
               CType(element, NotificationClassRecordElement).DeviceIdentifier.Value = DeviceIdentifier.Value Then
                Return True
            End If
        End If

        Return False
    End Function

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

    Public ReadOnly Property ProcessIdentifier() As AttributeNode
        Get
            Return mProcessIdentifier
        End Get
    End Property

    Public ReadOnly Property Type() As AttributeNode
        Get
            Return mType
        End Get
    End Property

End Class

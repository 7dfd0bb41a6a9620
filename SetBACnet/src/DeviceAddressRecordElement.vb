' Describes one DeviceAddressRecord keyed by DeviceIdentifier, carrying an address, a second
' address attribute named DeviceAddressV6, and a port. New first switches SetUseGetRequest off,
' then builds each attribute with a default and a CheckValue.DeviceAddressRecord TryParse routine
' before AddAttribute. IsEqualElement treats two records as the same only when the base check
' passes and their DeviceIdentifier values match.
Imports SetBACnet.XmlDefinition

Public Class DeviceAddressRecordElement
    Inherits ElementNode

#Region "Member"
    Private mDeviceIdentifier As AttributeNode
    Private mDeviceAddress As AttributeNode
    Private mDeviceAddress_V6 As AttributeNode
    Private mPortNo As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "DeviceAddressRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        ' Like every Record element in this set, this one switches SetUseGetRequest off; the List
        ' elements never call it.
        Me.SetUseGetRequest(False)

        Me.mDeviceIdentifier = New AttributeNode("DeviceIdentifier")
        Me.mDeviceIdentifier.Value = "0"
        Me.mDeviceIdentifier.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressRecord.TryParseDeviceIdentifier)
        Me.AddAttribute(Me.mDeviceIdentifier)

        Me.mDeviceAddress = New AttributeNode("DeviceAddress")
        Me.mDeviceAddress.Value = ""
        Me.mDeviceAddress.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressRecord.TryParseDeviceAddress)
        Me.AddAttribute(Me.mDeviceAddress)

        ' Support IPv6 address & DNS name
        Me.mDeviceAddress_V6 = New AttributeNode("DeviceAddressV6")
        Me.mDeviceAddress_V6.Value = ""
        ' DeviceAddressV6 reuses TryParseDeviceAddress, the same routine that checks
        ' DeviceAddress, so both address attributes are judged by one rule.
        Me.mDeviceAddress_V6.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressRecord.TryParseDeviceAddress)
        Me.AddAttribute(Me.mDeviceAddress_V6)

        Me.mPortNo = New AttributeNode("PortNo")
        ' PortNo and both addresses start empty, while DeviceIdentifier starts at "0".
        Me.mPortNo.Value = ""
        Me.mPortNo.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressRecord.TryParsePortNo)
        Me.AddAttribute(Me.mPortNo)

    End Sub

#Region "Override"
    ''' <summary>
    ''' Only DeviceIdentifier is compared after the base check. For example, two records with
    ''' identifier "5" but different addresses count as equal once the base passes.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, DeviceAddressRecordElement).DeviceIdentifier.Value = Me.DeviceIdentifier.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property DeviceIdentifier() As AttributeNode
        Get
            Return Me.mDeviceIdentifier
        End Get
    End Property

    Public ReadOnly Property DeviceAddress() As AttributeNode
        Get
            Return Me.mDeviceAddress
        End Get
    End Property

    ' Support IPv6 address & DNS name
    Public ReadOnly Property DeviceAddress_V6() As AttributeNode
        Get
            Return Me.mDeviceAddress_V6
        End Get
    End Property

    Public ReadOnly Property PortNo() As AttributeNode
        Get
            Return Me.mPortNo
        End Get
    End Property
#End Region

End Class

' Describes one DeviceAddressList entry, keyed by its Index attribute, with network number,
' network type, router address and router port attributes. New builds each attribute with a
' default and a CheckValue.DeviceAddressList TryParse routine, then registers it with
' AddAttribute. IsEqualElement adds an Index comparison to the base check, so two entries count as
' the same only when the base agrees and their Index values match.
Imports SetBACnet.XmlDefinition

Public Class DeviceAddressListElement
    Inherits ElementNode

#Region "Constant"
    Public Const NETWORKTYPE_IP As String = "IP"
#End Region

#Region "Member"
    Private mIndex As AttributeNode
    Private mNetworkNo As AttributeNode
    Private mNetworkType As AttributeNode
    Private mBACnetRouterAddress As AttributeNode
    Private mBACnetRouterPortNo As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "DeviceAddressList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        ' Index is built with two extra True arguments, while the other attributes pass a single
        ' False. Index is also the only value that IsEqualElement compares.
        Me.mIndex = New AttributeNode("Index", True, True)
        Me.mIndex.Value = "1"   'defalut value
        Me.mIndex.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressList.TryParseIndex)
        Me.AddAttribute(Me.mIndex)

        Me.mNetworkNo = New AttributeNode("NetworkNo", False)
        ' NetworkNo starts at "0" and NetworkType at NETWORKTYPE_IP.
        Me.mNetworkNo.Value = "0"
        Me.mNetworkNo.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressList.TryParseNetworkNo)
        Me.AddAttribute(Me.mNetworkNo)

        Me.mNetworkType = New AttributeNode("NetworkType", False)
        Me.mNetworkType.Value = NETWORKTYPE_IP
        Me.mNetworkType.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressList.TryParseNetworkType)
        Me.AddAttribute(Me.mNetworkType)

        Me.mBACnetRouterAddress = New AttributeNode("BACnetRouterAddress", False)
        ' The router address and port have no defaults; both start as empty strings.
        Me.mBACnetRouterAddress.Value = ""
        Me.mBACnetRouterAddress.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressList.TryParseBACnetRouterAddress)
        Me.AddAttribute(Me.mBACnetRouterAddress)

        Me.mBACnetRouterPortNo = New AttributeNode("BACnetRouterPortNo", False)
        Me.mBACnetRouterPortNo.Value = ""
        Me.mBACnetRouterPortNo.SetTryParseDelegate(AddressOf CheckValue.DeviceAddressList.TryParseBACnetRouterPortNo)
        Me.AddAttribute(Me.mBACnetRouterPortNo)

    End Sub

#Region "Override"
    ''' <summary>
    ''' The base check runs first, and because AndAlso short-circuits, the cast to
    ''' DeviceAddressListElement happens only after the base returns True. For example, entries with
    ''' Index "1" and "2" give False even when the base check passes.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, DeviceAddressListElement).Index.Value = Me.Index.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    ''' <summary>
    ''' Key attribute returned as the registered node; changing its Value changes how this entry
    ''' matches in IsEqualElement.
    ''' </summary>
    Public ReadOnly Property Index() As AttributeNode
        Get
            Return Me.mIndex
        End Get
    End Property

#End Region

#Region "New Set"
    Public ReadOnly Property NetworkNo() As AttributeNode
        Get
            Return Me.mNetworkNo
        End Get
    End Property

    Public ReadOnly Property NetworkType() As AttributeNode
        Get
            Return Me.mNetworkType
        End Get
    End Property

    ' Support IPv6 address & DNS name
    Public ReadOnly Property BACnetRouterAddress() As AttributeNode
        Get
            Return Me.mBACnetRouterAddress
        End Get
    End Property

    Public ReadOnly Property BACnetRouterPortNo() As AttributeNode
        Get
            Return Me.mBACnetRouterPortNo
        End Get
    End Property
#End Region

End Class

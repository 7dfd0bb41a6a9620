' Models the SubscribeCOVRecord element: after SetUseGetRequest(False) it adds NetworkNo,
' DeviceIdentifier and ProcessIdentifier attributes starting at "0", and a Type attribute starting
' at TYPE_UNCONFIRMED, each with its own parser. Equality rests on NetworkNo and DeviceIdentifier,
' so ProcessIdentifier and Type do not make two records distinct.
Option Strict On
Option Explicit On
Option Infer Off

Public Class SubscribeCOVRecordElement
	Inherits ElementNode

	''' <summary>
	''' Text for the two Type settings; new records start unconfirmed.
	''' </summary>
	Public Const TYPE_CONFIRMED As String = "CONFIRMED"
	Public Const TYPE_UNCONFIRMED As String = "UNCONFIRMED"

	Private mNetworkNo As AttributeNode
	Private mDeviceIdentifier As AttributeNode
	Private mProcessIdentifier As AttributeNode
	Private mType As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "SubscribeCOVRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		SetUseGetRequest(False)

		mNetworkNo = New AttributeNode("NetworkNo")
		mNetworkNo.Value = "0"
		mNetworkNo.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVRecord.TryParseNetworkNo)
		AddAttribute(mNetworkNo)

		mDeviceIdentifier = New AttributeNode("DeviceIdentifier")
		mDeviceIdentifier.Value = "0"
		mDeviceIdentifier.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVRecord.TryParseDeviceIdentifier)
		AddAttribute(mDeviceIdentifier)

		mProcessIdentifier = New AttributeNode("ProcessIdentifier")
		mProcessIdentifier.Value = "0"
		mProcessIdentifier.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVRecord.TryParseProcessIdentifier)
		AddAttribute(mProcessIdentifier)

		' Type's default comes from the TYPE_UNCONFIRMED constant rather than a literal, which
		' keeps it in step with that constant.
		mType = New AttributeNode("Type")
		mType.Value = TYPE_UNCONFIRMED
		mType.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVRecord.TryParseType)
		AddAttribute(mType)
	End Sub

	''' <summary>
	''' Two records match when the base check is True and both the NetworkNo and DeviceIdentifier
	''' strings agree, so 0/100 with ProcessIdentifier 1 equals 0/100 with ProcessIdentifier 2.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, SubscribeCOVRecordElement).NetworkNo.Value = Me.NetworkNo.Value AndAlso _
			CType(element, SubscribeCOVRecordElement).DeviceIdentifier.Value = Me.DeviceIdentifier.Value Then
			Return True
		Else
			Return False
		End If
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

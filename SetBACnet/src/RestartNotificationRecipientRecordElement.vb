' Models the RestartNotificationRecipientRecord element, which calls SetUseGetRequest(False) and
' then holds NetworkNo and DeviceIdentifier attributes. Both start at "0" and each is checked by
' its own parser. The pair of those two values is what IsEqualElement compares.
Option Strict On
Option Explicit On
Option Infer Off

Public Class RestartNotificationRecipientRecordElement
	Inherits ElementNode

	Private mNetworkNo As AttributeNode
	Private mDeviceIdentifier As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "RestartNotificationRecipientRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		' Called before any AddAttribute, right after the base constructor.
		SetUseGetRequest(False)

		mNetworkNo = New AttributeNode("NetworkNo")
		mNetworkNo.Value = "0"
		mNetworkNo.SetTryParseDelegate(AddressOf CheckValue.RestartNotificationRecipientRecord.TryParseNetworkNo)
		AddAttribute(mNetworkNo)

		mDeviceIdentifier = New AttributeNode("DeviceIdentifier")
		mDeviceIdentifier.Value = "0"
		mDeviceIdentifier.SetTryParseDelegate(AddressOf CheckValue.RestartNotificationRecipientRecord.TryParseDeviceIdentifier)
		AddAttribute(mDeviceIdentifier)
	End Sub

	''' <summary>
	''' Both the NetworkNo and DeviceIdentifier strings must match after a True base check, so a
	''' record with 0/5 differs from one with 1/5.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, RestartNotificationRecipientRecordElement).NetworkNo.Value = Me.NetworkNo.Value AndAlso _
			CType(element, RestartNotificationRecipientRecordElement).DeviceIdentifier.Value = Me.DeviceIdentifier.Value Then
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

End Class

' Models the TimeServerRecord element: after SetUseGetRequest(False) it adds TimeServerNetworkNo
' and TimeServerDeviceID attributes, both starting at "0" with their own parsers. IsEqualElement
' treats that pair as the record's identity.
Option Strict On
Option Explicit On
Option Infer Off

Public Class TimeServerRecordElement
	Inherits ElementNode

	Private mTimeServerNetworkNo As AttributeNode
	Private mTimeServerDeviceID As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "TimeServerRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		' Name is Shared, so it is usable as the MyBase.New argument.
		MyBase.New(Name)

		SetUseGetRequest(False)

		mTimeServerNetworkNo = New AttributeNode("TimeServerNetworkNo")
		mTimeServerNetworkNo.Value = "0"
		mTimeServerNetworkNo.SetTryParseDelegate(AddressOf CheckValue.TimeServerRecord.TryParseTimeServerNetworkNo)
		AddAttribute(mTimeServerNetworkNo)

		mTimeServerDeviceID = New AttributeNode("TimeServerDeviceID")
		mTimeServerDeviceID.Value = "0"
		mTimeServerDeviceID.SetTryParseDelegate(AddressOf CheckValue.TimeServerRecord.TryParseTimeServerDeviceID)
		AddAttribute(mTimeServerDeviceID)
	End Sub

	''' <summary>
	''' The cast is reached only when the base check returns True; then both strings must match, so
	''' network 0 / device 10 differs from network 0 / device 11.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, TimeServerRecordElement).TimeServerNetworkNo.Value = Me.TimeServerNetworkNo.Value AndAlso _
			CType(element, TimeServerRecordElement).TimeServerDeviceID.Value = Me.TimeServerDeviceID.Value Then
			Return True
		Else
			Return False
		End If
	End Function

	Public ReadOnly Property TimeServerNetworkNo() As AttributeNode
		Get
			Return mTimeServerNetworkNo
		End Get
	End Property

	Public ReadOnly Property TimeServerDeviceID() As AttributeNode
		Get
			Return mTimeServerDeviceID
		End Get
	End Property

End Class

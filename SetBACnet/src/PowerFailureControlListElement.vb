' Models the PowerFailureControlList element with four attributes: Index, StateObject,
' ControlStatus and Validity, each given a default and a parser delegate from
' CheckValue.PowerFailureControlList. Only Index takes part in equality, so two lists that differ
' only in state object, status or validity still compare equal.
Option Strict On
Option Explicit On
Option Infer Off

Public Class PowerFailureControlListElement
	Inherits ElementNode

	''' <summary>
	''' Text for the two Validity states; a new element starts with VALIDITY_INVALID.
	''' </summary>
	Public Const VALIDITY_VALID As String = "Valid"
	Public Const VALIDITY_INVALID As String = "Invalid"

	Private mIndex As AttributeNode
	Private mStateObject As AttributeNode
	Private mControlStatus As AttributeNode
	Private mValidity As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "PowerFailureControlList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		mIndex = New AttributeNode("Index", True, True)
		mIndex.Value = "1"
		mIndex.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlList.TryParseIndex)
		AddAttribute(mIndex)

		mStateObject = New AttributeNode("StateObject", False)
		mStateObject.Value = "310100"
		mStateObject.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlList.TryParseStateObject)
		AddAttribute(mStateObject)

		mControlStatus = New AttributeNode("ControlStatus", False)
		mControlStatus.Value = "Off"
		' ControlStatus is checked by TryParseWriteValue rather than by a parser named after the
		' attribute.
		mControlStatus.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlList.TryParseWriteValue)
		AddAttribute(mControlStatus)

		mValidity = New AttributeNode("Validity",False)
		mValidity.Value = VALIDITY_INVALID
		mValidity.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlList.TryParseValidity)
		AddAttribute(mValidity)
	End Sub

	''' <summary>
	''' Compares by Index text only; the cast is reached only after a True base result, because
	''' AndAlso short-circuits.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, PowerFailureControlListElement).Index.Value = Me.Index.Value Then
			Return True
		Else
			Return False
		End If
	End Function

	Public ReadOnly Property Index() As AttributeNode
		Get
			Return mIndex
		End Get
	End Property

	Public ReadOnly Property StateObject() As AttributeNode
		Get
			Return mStateObject
		End Get
	End Property

	Public ReadOnly Property ControlStatus() As AttributeNode
		Get
			Return mControlStatus
		End Get
	End Property

	Public ReadOnly Property Validity() As AttributeNode
		Get
			Return mValidity
		End Get
	End Property

End Class

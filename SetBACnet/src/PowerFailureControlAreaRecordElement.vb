' Models the PowerFailureControlAreaRecord element: it calls SetUseGetRequest(False) right after
' base construction, then adds a ControlAreaNo attribute that starts at "0" under its own parser.
Option Strict On
Option Explicit On
Option Infer Off

Public Class PowerFailureControlAreaRecordElement
	Inherits ElementNode


	Private mControlAreaNo As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "PowerFailureControlAreaRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		SetUseGetRequest(False)

		mControlAreaNo = New AttributeNode("ControlAreaNo")
		mControlAreaNo.Value = "0"
		mControlAreaNo.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlAreaRecord.TryParseControlAreaNo)
		AddAttribute(mControlAreaNo)
	End Sub

	''' <summary>
	''' Records match only when the base check passes and the ControlAreaNo strings are equal; the
	''' cast runs only after the base returns True.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, PowerFailureControlAreaRecordElement).ControlAreaNo.Value = Me.ControlAreaNo.Value Then
			Return True
		Else
			Return False
		End If
	End Function

	Public ReadOnly Property ControlAreaNo() As AttributeNode
		Get
			Return mControlAreaNo
		End Get
	End Property


End Class

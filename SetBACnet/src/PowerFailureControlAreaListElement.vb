' Models the PowerFailureControlAreaList element as an ElementNode with a single Index attribute,
' which defaults to "1" and is checked by its own parser delegate.
Option Strict On
Option Explicit On
Option Infer Off

Public Class PowerFailureControlAreaListElement
	Inherits ElementNode

	Private mIndex As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "PowerFailureControlAreaList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		mIndex = New AttributeNode("Index", True, True)
		mIndex.Value = "1"
		mIndex.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlAreaList.TryParseIndex)
		AddAttribute(mIndex)
	End Sub

	''' <summary>
	''' AndAlso stops after a False base result, so the cast runs only after a True one; equality
	''' then rests on the Index text alone, so "2" and "02" differ.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, PowerFailureControlAreaListElement).Index.Value = Me.Index.Value Then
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


End Class

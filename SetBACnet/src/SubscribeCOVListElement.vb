' Models the SubscribeCOVList element with an Index attribute and a COVNo attribute, both starting
' at "1" with parsers from CheckValue.SubscribeCOVList. Equality looks at Index only, so COVNo can
' differ between equal elements.
Option Strict On
Option Explicit On
Option Infer Off

Public Class SubscribeCOVListElement
	Inherits ElementNode

	Private mIndex As AttributeNode
	Private mCOVNo As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "SubscribeCOVList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		mIndex = New AttributeNode("Index", True, True)
		mIndex.Value = "1"
		mIndex.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVList.TryParseIndex)
		AddAttribute(mIndex)

		mCOVNo = New AttributeNode("COVNo", False)
		mCOVNo.Value = "1"
		mCOVNo.SetTryParseDelegate(AddressOf CheckValue.SubscribeCOVList.TryParseCOVNo)
		AddAttribute(mCOVNo)
	End Sub

	''' <summary>
	''' AndAlso keeps the cast from running unless the base comparison returned True; after that,
	''' the Index strings decide.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, SubscribeCOVListElement).Index.Value = Me.Index.Value Then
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

	Public ReadOnly Property COVNo() As AttributeNode
		Get
			Return mCOVNo
		End Get
	End Property

End Class

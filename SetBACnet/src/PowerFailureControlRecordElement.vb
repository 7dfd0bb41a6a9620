' Models the PowerFailureControlRecord element: SetUseGetRequest(False) is called right after base
' construction, then a LinkageInputPointNo attribute starting at "0" is added with its own parser.
Option Strict On
Option Explicit On
Option Infer Off

Public Class PowerFailureControlRecordElement
	Inherits ElementNode

	Private mLinkageInputPointNo As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "PowerFailureControlRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)

		SetUseGetRequest(False)

		mLinkageInputPointNo = New AttributeNode("LinkageInputPointNo")
		mLinkageInputPointNo.Value = "0"
		mLinkageInputPointNo.SetTryParseDelegate(AddressOf CheckValue.PowerFailureControlRecord.TryParseLinkageInputPointNo)
		AddAttribute(mLinkageInputPointNo)
	End Sub

	''' <summary>
	''' Equality needs a True base check plus identical LinkageInputPointNo strings, so "0" and "00"
	''' count as different.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, PowerFailureControlRecordElement).LinkageInputPointNo.Value = Me.LinkageInputPointNo.Value Then
			Return True
		Else
			Return False
		End If
	End Function

	Public ReadOnly Property LinkageInputPointNo() As AttributeNode
		Get
			Return mLinkageInputPointNo
		End Get
	End Property

End Class

' Models the RefSystemRecord element with OcAddress, Address and Model attributes, created after
' SetUseGetRequest(False) with defaults "51", "1" and MODEL_IC. Equality uses OcAddress and
' Address together, so two records at the same addresses match even when their Model differs.
Option Strict On
Option Explicit On
Option Infer Off

Public Class RefSystemRecordElement
	Inherits ElementNode

	''' <summary>
	''' String values defined for the Model attribute; the constructor starts Model at MODEL_IC.
	''' </summary>
	Public Const MODEL_IC As String = "IC"
	Public Const MODEL_KIC As String = "KIC"
	Public Const MODEL_AIC As String = "AIC"
	Public Const MODEL_LC As String = "LC"
	Public Const MODEL_FU As String = "FU"
	Public Const MODEL_OS As String = "OS"
	Public Const MODEL_BC As String = "BC"
	Public Const MODEL_BS As String = "BS"
	Public Const MODEL_IU As String = "IU"
	Public Const MODEL_TU As String = "TU"

	Private mOcAddress As AttributeNode
	Private mAddress As AttributeNode
	Private mModel As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "RefSystemRecord"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		' Name is Shared, which lets it be passed to MyBase.New, where instance members cannot yet
		' be used.
		MyBase.New(Name)

		SetUseGetRequest(False)

		mOcAddress = New AttributeNode("OcAddress")
		mOcAddress.Value = "51"
		mOcAddress.SetTryParseDelegate(AddressOf CheckValue.RefSystemRecord.TryParseOcAddress)
		AddAttribute(mOcAddress)

		mAddress = New AttributeNode("Address")
		mAddress.Value = "1"
		mAddress.SetTryParseDelegate(AddressOf CheckValue.RefSystemRecord.TryParseAddress)
		AddAttribute(mAddress)

		mModel = New AttributeNode("Model")
		mModel.Value = MODEL_IC
		mModel.SetTryParseDelegate(AddressOf CheckValue.RefSystemRecord.TryParseModel)
		AddAttribute(mModel)
	End Sub

	''' <summary>
	''' Both address strings must match, so an OcAddress "51" / Address "1" record equals another
	''' 51/1 record but not a 51/2 one.
	''' </summary>
	Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
		If MyBase.IsEqualElement(element) AndAlso _
			CType(element, RefSystemRecordElement).OcAddress.Value = Me.OcAddress.Value AndAlso _
			CType(element, RefSystemRecordElement).Address.Value = Me.Address.Value Then
			Return True
		Else
			Return False
		End If
	End Function

	Public ReadOnly Property OcAddress() As AttributeNode
		Get
			Return mOcAddress
		End Get
	End Property

	Public ReadOnly Property Address() As AttributeNode
		Get
			Return mAddress
		End Get
	End Property

	Public ReadOnly Property Model() As AttributeNode
		Get
			Return mModel
		End Get
	End Property
End Class

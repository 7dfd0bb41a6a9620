' Declares the TimeServerList element, a named ElementNode whose constructor adds no attributes.
Option Strict On
Option Explicit On
Option Infer Off

Public Class TimeServerListElement
	Inherits ElementNode

	Shared ReadOnly Property Name() As String
		Get
			Return "TimeServerList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)
	End Sub

End Class

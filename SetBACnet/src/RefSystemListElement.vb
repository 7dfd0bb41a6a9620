' Declares the RefSystemList element, an ElementNode with no attributes of its own beyond its
' name.
Option Strict On
Option Explicit On
Option Infer Off

Public Class RefSystemListElement
	Inherits ElementNode

	Shared ReadOnly Property Name() As String
		Get
			Return "RefSystemList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)
	End Sub

End Class

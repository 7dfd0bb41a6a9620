' Declares the RestartNotificationRecipientList element, a named ElementNode that adds no
' attributes in its own constructor.
Option Strict On
Option Explicit On
Option Infer Off

Public Class RestartNotificationRecipientListElement
	Inherits ElementNode

	Shared ReadOnly Property Name() As String
		Get
			Return "RestartNotificationRecipientList"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		MyBase.New(Name)
	End Sub

End Class

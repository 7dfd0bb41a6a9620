' Carries one error report as Point, Code and Message attributes on an element named "Error". All
' three start as empty strings and are checked by their CheckValue.ErrorInfo TryParse routines.
' The properties return the registered nodes, so callers read or fill them in directly.
Imports SetBACnet.XmlDefinition

Public Class ErrorInfoElement
    Inherits ElementNode

#Region "Member"
    Private mPoint As AttributeNode
    Private mCode As AttributeNode
    Private mMessage As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            ' The element name is "Error", not the class name.
            Return "Error"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.mPoint = New AttributeNode("Point")
        Me.mPoint.Value = ""
        Me.mPoint.SetTryParseDelegate(AddressOf CheckValue.ErrorInfo.TryParsePoint)
        Me.AddAttribute(Me.mPoint)

        Me.mCode = New AttributeNode("Code")
        Me.mCode.Value = ""
        Me.mCode.SetTryParseDelegate(AddressOf CheckValue.ErrorInfo.TryParseCode)
        Me.AddAttribute(Me.mCode)

        Me.mMessage = New AttributeNode("Message")
        Me.mMessage.Value = ""
        Me.mMessage.SetTryParseDelegate(AddressOf CheckValue.ErrorInfo.TryParseMessage)
        Me.AddAttribute(Me.mMessage)

    End Sub
#End Region

#Region "Set"
    Public ReadOnly Property Point() As AttributeNode
        Get
            Return Me.mPoint
        End Get
    End Property

    Public ReadOnly Property Code() As AttributeNode
        Get
            Return Me.mCode
        End Get
    End Property

    Public ReadOnly Property Message() As AttributeNode
        Get
            Return Me.mMessage
        End Get
    End Property
#End Region

End Class

' Defines the Command element, which has no attributes of its own; its constructor only sets the
' base name and switches SetUseGetRequestValue on.
Imports SetBACnet.XmlDefinition

Public Class CommandElement
    Inherits ElementNode

#Region "操作種類定数"
    ''' <summary>
    ''' Operation kinds: get or set, each as a request, a response or an error response.
    ''' </summary>
    Public Const GETRESPONSE As String = "getResponse"
    Public Const GETREQUEST As String = "getRequest"
    Public Const GETERRORRESPONSE As String = "getErrorResponse"
    Public Const SETRESPONSE As String = "setResponse"
    Public Const SETREQUEST As String = "setRequest"
    Public Const SETERRORRESPONSE As String = "setErrorResponse"

#End Region

#Region "Member"
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "Command"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.SetUseGetRequestValue(True)

    End Sub
#End Region

End Class

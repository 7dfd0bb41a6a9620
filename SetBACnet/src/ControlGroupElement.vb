' Declares the ControlGroup element, which adds no attributes and only passes its name to the base
' constructor.
Imports SetBACnet.XmlDefinition

Public Class ControlGroupElement
    Inherits ElementNode

#Region "Member"
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "ControlGroup"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)
    End Sub
#End Region

End Class

''' <summary>
''' Defines the ObjectList element node, which has no attributes of its own and only passes its
''' element name to the base constructor.
''' </summary>
Public Class ObjectListElement
    Inherits ElementNode

    Public Shared Shadows ReadOnly Property [Name]() As String
        Get
            Return "ObjectList"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])

    End Sub
End Class

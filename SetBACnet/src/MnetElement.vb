''' <summary>
''' Defines the bare Mnet element node, which has no attributes and only supplies its element name
''' to the base constructor.
''' </summary>
Public Class MnetElement
    Inherits ElementNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "Mnet"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
    End Sub
End Class

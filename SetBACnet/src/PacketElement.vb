''' <summary>
''' Defines the Packet element node, which has no attributes and only supplies its element name to
''' the base constructor.
''' </summary>
Public Class PacketElement
    Inherits ElementNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "Packet"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
    End Sub
End Class

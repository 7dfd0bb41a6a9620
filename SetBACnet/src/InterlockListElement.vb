' Describes one InterlockList entry keyed by an attribute named Ec, exposed as the EC property.
' New builds Ec with default "0" and a CheckValue.InterlockListElement routine, then registers it
' with AddAttribute. IsEqualElement matches entries by the base check plus equal Ec values.
Imports SetBACnet.XmlDefinition

Public Class InterlockListElement
    Inherits ElementNode

#Region "Member"
    Private mEc As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "InterlockList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        ' Ec starts at "0", whereas the Index keys of the other List elements start at "1"; its
        ' routine is named TryParseIndex even though the attribute is Ec.
        Me.mEc = New AttributeNode("Ec", True, True)
        Me.mEc.Value = "0"
        Me.mEc.SetTryParseDelegate(AddressOf CheckValue.InterlockListElement.TryParseIndex)
        Me.AddAttribute(Me.mEc)

    End Sub

#Region "Override"
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        ' Reads the private mEc of the other object directly, which Visual Basic allows because
        ' both objects are InterlockListElement instances.
        If MyBase.IsEqualElement(element) AndAlso CType(element, InterlockListElement).mEc.Value = Me.mEc.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property EC() As AttributeNode
        Get
            Return Me.mEc
        End Get
    End Property
#End Region

End Class

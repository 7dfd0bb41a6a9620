''' <summary>
''' Models an MnetGroupList entry with a single Ec attribute. Ec starts at "0", carries both True
''' flags, and is checked by the TryParseIndex parser of CheckValue.MnetGroupListElement. Two
''' entries are equal when the base check passes and their Ec text matches.
''' </summary>
Public Class MnetGroupListElement
    Inherits ElementNode

    Private mEc As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "MnetGroupList"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])

        mEc = New AttributeNode("Ec", True, True)
        mEc.Value = "0"
        mEc.SetTryParseDelegate(AddressOf CheckValue.MnetGroupListElement.TryParseIndex)
        AddAttribute(mEc)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        ' The comparison reads the private mEc field of the other instance directly, which Visual
        ' Basic allows between objects of the same class. It matches Ec as text, so "0" and "00"
        ' differ.
        If MyBase.IsEqualElement(element) Then
            'Primary key
            If CType(element, MnetGroupListElement).mEc.Value = Me.mEc.Value Then
                Return True
            End If
        End If
        Return False
    End Function

    Public ReadOnly Property EC() As AttributeNode
        Get
            Return mEc
        End Get
    End Property

End Class

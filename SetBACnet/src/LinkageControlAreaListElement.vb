''' <summary>
''' Models a LinkageControlAreaList entry keyed by a single Index attribute. Index starts at "1",
''' carries both True flags, and is checked by its CheckValue parser. Equality is the base check
''' plus matching Index text.
''' </summary>
Public Class LinkageControlAreaListElement
    Inherits ElementNode

    Private mIndex As AttributeNode

    ''' <summary>
    ''' Shared and Shadows, so this string hides ElementNode's Name when reached through this class,
    ''' and the constructor hands it to the base as the element name.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageControlAreaList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(LinkageControlAreaListElement.[Name])

        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.LinkageControlAreaList.TryParseIndex)

        AddAttribute(mIndex)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' A match needs identical Index text; "2" and "02" would not match. Another element
            ' type reaching this cast throws InvalidCastException.
            If CType(element, LinkageControlAreaListElement).Index.Value = Me.Index.Value Then
                Return True
            End If
        End If

        Return False
    End Function

    Public ReadOnly Property Index() As AttributeNode
        Get
            Return mIndex
        End Get
    End Property

End Class

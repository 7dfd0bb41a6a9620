''' <summary>
''' Models a LinkageBlockList entry with an Index and a LinkageBlockName attribute, each registered
''' with the base node and given its own CheckValue parser. Index starts at "1" and is the only
''' attribute used for equality. Two entries with the same index but different names therefore count
''' as the same entry.
''' </summary>
Public Class LinkageBlockListElement
    Inherits ElementNode

    Private mIndex As AttributeNode
    Private mLinkageBlockName As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageBlockList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(LinkageBlockListElement.[Name])

        ' Index is the only attribute here built with two True flags; LinkageBlockName passes
        ' False. These are AttributeNode options, and callers rely on the index being the one
        ' configured this way.
        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.LinkageBlockList.TryParseIndex)
        AddAttribute(mIndex)

        mLinkageBlockName = New AttributeNode("LinkageBlockName", False)
        mLinkageBlockName.Value = ""
        mLinkageBlockName.SetTryParseDelegate(AddressOf CheckValue.LinkageBlockList.TryParseBlockName)
        AddAttribute(mLinkageBlockName)
    End Sub

    ' Compares two elements. 
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' The Index text decides the match, with no numeric parsing, so "1" and "01" are
            ' treated as distinct entries. The cast throws if an element of another class passes
            ' the base check.
            If CType(element, LinkageBlockListElement).Index.Value = Me.Index.Value Then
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
    Public ReadOnly Property LinkageBlockName() As AttributeNode
        Get
            Return mLinkageBlockName
        End Get
    End Property

End Class

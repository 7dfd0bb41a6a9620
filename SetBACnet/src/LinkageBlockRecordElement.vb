''' <summary>
''' Represents a LinkageBlockRecord node holding one Group attribute. Group defaults to "0" and is
''' validated by a CheckValue parser. Two records are equal when the base check passes and their
''' Group text matches.
''' </summary>
Public Class LinkageBlockRecordElement
    Inherits ElementNode

    Private mGroup As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageBlockRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        mGroup = New AttributeNode("Group")
        mGroup.Value = "0"
        mGroup.SetTryParseDelegate(AddressOf CheckValue.LinkageBlockRecord.TryParseGroup)

        ' Group must be added here, or the base node never sees it, even though the field and the
        ' Group property still exist.
        AddAttribute(mGroup)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' The comparison is plain text equality, so "0" and "00" differ. CType fails if the
            ' element is not a LinkageBlockRecordElement.
            If CType(element, LinkageBlockRecordElement).Group.Value = Group.Value Then
                Return True
            End If
        End If
        Return False
    End Function

    Public ReadOnly Property Group() As AttributeNode
        Get
            Return mGroup
        End Get
    End Property

End Class

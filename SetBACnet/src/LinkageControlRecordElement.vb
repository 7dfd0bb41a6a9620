''' <summary>
''' Represents a LinkageControlRecord node holding one LinkageInputPointNo attribute. It defaults to
''' "0" and is checked by a CheckValue parser. It switches the get-request flag off and treats two
''' records as equal when the base check passes and their LinkageInputPointNo text matches.
''' </summary>
Public Class LinkageControlRecordElement
    Inherits ElementNode

    Private mLinkageInputPointNo As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageControlRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        mLinkageInputPointNo = New AttributeNode("LinkageInputPointNo")
        mLinkageInputPointNo.Value = "0"
        mLinkageInputPointNo.SetTryParseDelegate(AddressOf CheckValue.LinkageControlRecord.TryParseLinkageInputPointNo)

        AddAttribute(mLinkageInputPointNo)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' The comparison uses stored text, so "0" and "00" are different points. CType throws
            ' if a different element class passes the base check.
            If CType(element, LinkageControlRecordElement).LinkageInputPointNo.Value = LinkageInputPointNo.Value Then
                Return True
            End If
        End If
        Return False
    End Function


    Public ReadOnly Property LinkageInputPointNo() As AttributeNode
        Get
            Return mLinkageInputPointNo
        End Get
    End Property

End Class

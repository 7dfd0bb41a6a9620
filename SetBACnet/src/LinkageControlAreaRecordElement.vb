''' <summary>
''' Represents a LinkageControlAreaRecord node with one ControlAreaNo attribute. It defaults to "0"
''' and is validated by a CheckValue parser. Like the other record nodes, it turns the get-request
''' flag off and compares records by the base check plus the ControlAreaNo text.
''' </summary>
Public Class LinkageControlAreaRecordElement
    Inherits ElementNode

    Private mControlAreaNo As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageControlAreaRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        mControlAreaNo = New AttributeNode("ControlAreaNo")
        mControlAreaNo.Value = "0"
        mControlAreaNo.SetTryParseDelegate(AddressOf CheckValue.LinkageControlAreaRecord.TryParseControlAreaNo)

        AddAttribute(mControlAreaNo)
    End Sub

    ' Compares two elements. 
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' The match is by stored text only. The cast assumes the base check has already
            ' confirmed the element is a LinkageControlAreaRecordElement; otherwise it throws.
            If CType(element, LinkageControlAreaRecordElement).ControlAreaNo.Value = ControlAreaNo.Value Then
                Return True
            End If
        End If
        Return False
    End Function

    Public ReadOnly Property ControlAreaNo() As AttributeNode
        Get
            Return mControlAreaNo
        End Get
    End Property

End Class

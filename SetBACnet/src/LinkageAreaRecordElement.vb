''' <summary>
''' Defines the LinkageAreaRecord element node, which carries a single ControlBlockNo attribute. The
''' attribute starts at "0" and is checked by a CheckValue parser. It is also the only value, beyond
''' the base check, that decides whether two records match.
''' </summary>
Public Class LinkageAreaRecordElement
    Inherits ElementNode

    Private mControlBlockNo As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageAreaRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        mControlBlockNo = New AttributeNode("ControlBlockNo")
        mControlBlockNo.Value = "0"
        mControlBlockNo.SetTryParseDelegate(AddressOf CheckValue.LinkageAreaRecord.TryParseControlBlockNo)
        AddAttribute(mControlBlockNo)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' This cast assumes the base comparison has already matched the class. If an element
            ' of another type gets here, CType throws InvalidCastException. The values are
            ' compared as stored text, so "0" and "00" count as different blocks.
            If CType(element, LinkageAreaRecordElement).ControlBlockNo.Value = ControlBlockNo.Value Then
                Return True
            End If
        End If
        Return False
    End Function

    Public ReadOnly Property ControlBlockNo() As AttributeNode
        Get
            Return mControlBlockNo
        End Get
    End Property

End Class

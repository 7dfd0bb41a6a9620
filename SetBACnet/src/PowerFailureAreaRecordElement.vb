''' <summary>
''' Represents a PowerFailureAreaRecord node with one ControlBlockNo attribute. The attribute
''' defaults to "0" and has its own CheckValue parser. It switches the get-request flag off and
''' treats two records as equal when the base check passes and their ControlBlockNo text matches.
''' </summary>
Public Class PowerFailureAreaRecordElement
    Inherits ElementNode

    Private mControlBlockNo As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "PowerFailureAreaRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        mControlBlockNo = New AttributeNode("ControlBlockNo")
        mControlBlockNo.Value = "0"
        mControlBlockNo.SetTryParseDelegate(AddressOf CheckValue.PowerFailureAreaRecord.TryParseControlBlockNo)
        AddAttribute(mControlBlockNo)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' ControlBlockNo is compared as stored text, so "0" and "00" differ. CType throws if
            ' the element is not a PowerFailureAreaRecordElement.
            If CType(element, PowerFailureAreaRecordElement).ControlBlockNo.Value = ControlBlockNo.Value Then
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

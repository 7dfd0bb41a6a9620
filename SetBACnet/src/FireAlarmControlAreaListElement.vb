' Describes one FireAlarmControlAreaList entry whose only attribute is the Index key. The Index
' starts at "1" and is checked by CheckValue.FireAlarmControlAreaList.TryParseIndex.
' IsEqualElement matches entries by the base check plus equal Index.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmControlAreaListElement
    Inherits ElementNode

#Region "Member"
    Private mIndex As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmControlAreaList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.mIndex = New AttributeNode("Index", True, True)
        Me.mIndex.Value = "1"   'defalut value
        Me.mIndex.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlAreaList.TryParseIndex)
        Me.AddAttribute(Me.mIndex)

    End Sub

#Region "Override"
    ''' <summary>
    ''' The cast runs only after the base check passes, thanks to AndAlso; the result then depends
    ''' solely on the Index text.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmControlAreaListElement).Index.Value = Me.Index.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property Index() As AttributeNode
        Get
            Return Me.mIndex
        End Get
    End Property
#End Region

End Class

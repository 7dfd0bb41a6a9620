' Describes one FireAlarmControlRecord holding a single LinkageInputPointNo attribute. New
' switches SetUseGetRequest off, then builds and registers that attribute with default "0".
' IsEqualElement requires the base check plus an equal LinkageInputPointNo.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmControlRecordElement
    Inherits ElementNode

#Region "Member"
    Private mLinkageInputPointNo As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmControlRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.SetUseGetRequest(False)

        Me.mLinkageInputPointNo = New AttributeNode("LinkageInputPointNo")
        Me.mLinkageInputPointNo.Value = "0"
        Me.mLinkageInputPointNo.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlRecord.TryParseLinkageInputPointNo)
        Me.AddAttribute(Me.mLinkageInputPointNo)

    End Sub

#Region "Override"
    ''' <summary>
    ''' LinkageInputPointNo alone decides a match after the base check; for example, "7" against "8"
    ''' gives False.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmControlRecordElement).LinkageInputPointNo.Value = Me.LinkageInputPointNo.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property LinkageInputPointNo() As AttributeNode
        Get
            Return Me.mLinkageInputPointNo
        End Get
    End Property
#End Region

End Class

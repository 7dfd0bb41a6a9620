' Describes one FireAlarmControlAreaRecord holding a single ControlAreaNo attribute. New switches
' SetUseGetRequest off, then builds and registers that attribute with default "0". IsEqualElement
' requires the base check plus an equal ControlAreaNo.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmControlAreaRecordElement
    Inherits ElementNode

#Region "Member"
    Private mControlAreaNo As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmControlAreaRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.SetUseGetRequest(False)

        Me.mControlAreaNo = New AttributeNode("ControlAreaNo")
        Me.mControlAreaNo.Value = "0"
        Me.mControlAreaNo.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlAreaRecord.TryParseControlAreaNo)
        Me.AddAttribute(Me.mControlAreaNo)

    End Sub

#Region "Override"
    ''' <summary>
    ''' ControlAreaNo alone decides a match after the base check; for example, "0" against "0" gives
    ''' True when the base agrees.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmControlAreaRecordElement).ControlAreaNo.Value = Me.ControlAreaNo.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property ControlAreaNo() As AttributeNode
        Get
            Return Me.mControlAreaNo
        End Get
    End Property
#End Region

End Class

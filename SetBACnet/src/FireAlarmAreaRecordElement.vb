' Describes one FireAlarmAreaRecord holding a single ControlBlockNo attribute. New switches
' SetUseGetRequest off, then builds and registers that attribute with default "0". IsEqualElement
' requires the base check plus an equal ControlBlockNo.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmAreaRecordElement
    Inherits ElementNode

#Region "Member"
    Private mControlBlockNo As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmAreaRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.SetUseGetRequest(False)

        Me.mControlBlockNo = New AttributeNode("ControlBlockNo")
        Me.mControlBlockNo.Value = "0"
        Me.mControlBlockNo.SetTryParseDelegate(AddressOf CheckValue.FireAlarmAreaRecord.TryParseControlBlockNo)
        Me.AddAttribute(Me.mControlBlockNo)

    End Sub

#Region "Override"
    ''' <summary>
    ''' Because ControlBlockNo is the only attribute, it alone decides a match after the base check;
    ''' for example, "3" against "4" gives False.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmAreaRecordElement).ControlBlockNo.Value = Me.ControlBlockNo.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property ControlBlockNo() As AttributeNode
        Get
            Return Me.mControlBlockNo
        End Get
    End Property
#End Region

End Class

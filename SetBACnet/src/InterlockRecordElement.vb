' Describes one InterlockRecord with Address, Model and BaseAddress attributes. New switches
' SetUseGetRequest off, then builds each attribute with a default and a CheckValue.InterlockRecord
' routine before AddAttribute. IsEqualElement keys on Address and BaseAddress together, and Model
' plays no part in matching.
Imports SetBACnet.XmlDefinition

Public Class InterlockRecordElement
    Inherits ElementNode

#Region "Constant"
    ''' <summary>
    ''' Model texts; Model defaults to MODEL_LC.
    ''' </summary>
    Public Const MODEL_LC As String = "LC"
    Public Const MODEL_FU As String = "FU"
#End Region

#Region "Member"
    Private mAddress As AttributeNode
    Private mModel As AttributeNode
    Private mBaseAddress As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "InterlockRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        Me.SetUseGetRequest(False)

        Me.mAddress = New AttributeNode("Address")
        ' Address and BaseAddress both default to "1", so two fresh records share the same key
        ' pair.
        Me.mAddress.Value = "1"
        Me.mAddress.SetTryParseDelegate(AddressOf CheckValue.InterlockRecord.TryParseAddress)
        Me.AddAttribute(Me.mAddress)

        Me.mModel = New AttributeNode("Model")
        Me.mModel.Value = MODEL_LC
        Me.mModel.SetTryParseDelegate(AddressOf CheckValue.InterlockRecord.TryParseModel)
        Me.AddAttribute(Me.mModel)

        Me.mBaseAddress = New AttributeNode("BaseAddress")
        Me.mBaseAddress.Value = "1"
        Me.mBaseAddress.SetTryParseDelegate(AddressOf CheckValue.InterlockRecord.TryParseBaseAddress)
        Me.AddAttribute(Me.mBaseAddress)

    End Sub

#Region "Override"
    ''' <summary>
    ''' Both Address and BaseAddress must match after the base check. For example, Address "1" with
    ''' BaseAddress "1" against Address "1" with BaseAddress "2" gives False, while records that
    ''' differ only in Model give True.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, InterlockRecordElement).Address.Value = Me.Address.Value AndAlso CType(element, InterlockRecordElement).BaseAddress.Value = Me.BaseAddress.Value Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#End Region

#Region "Set"
    Public ReadOnly Property Address() As AttributeNode
        Get
            Return Me.mAddress
        End Get
    End Property

    Public ReadOnly Property Model() As AttributeNode
        Get
            Return Me.mModel
        End Get
    End Property

    Public ReadOnly Property BaseAddress() As AttributeNode
        Get
            Return Me.mBaseAddress
        End Get
    End Property

#End Region

End Class

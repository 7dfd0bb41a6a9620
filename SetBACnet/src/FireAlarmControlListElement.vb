' Describes one FireAlarmControlList entry keyed by Index, with StateObject, ControlStatus and
' Validity attributes. New creates each attribute with a default and a
' CheckValue.FireAlarmControlList routine, then registers it with AddAttribute. IsEqualElement
' compares only Index after the base check, so the other three attributes never affect whether two
' entries match.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmControlListElement
    Inherits ElementNode

#Region "Constant"
    Public Const VALIDITY_VALID As String = "Valid"
    Public Const VALIDITY_INVALID As String = "Invalid"
#End Region

#Region "Member"
    Private mIndex As AttributeNode
    Private mStateObject As AttributeNode
    Private mControlStatus As AttributeNode
    Private mValidity As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmControlList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        ' Index is the key and the only attribute built with the two extra True arguments; the
        ' other three pass False.
        Me.mIndex = New AttributeNode("Index", True, True)
        Me.mIndex.Value = "1"   'defalut value
        Me.mIndex.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlList.TryParseIndex)
        Me.AddAttribute(Me.mIndex)

        Me.mStateObject = New AttributeNode("StateObject", False)
        ' StateObject defaults to the literal "210100", held as text like every other value here.
        Me.mStateObject.Value = "210100"
        Me.mStateObject.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlList.TryParseStateObject)
        Me.AddAttribute(Me.mStateObject)

        Me.mControlStatus = New AttributeNode("ControlStatus", False)
        Me.mControlStatus.Value = "Effective"
        ' ControlStatus is checked by TryParseWriteValue rather than a routine named after
        ' ControlStatus, and it defaults to "Effective", a literal with no constant in this class.
        Me.mControlStatus.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlList.TryParseWriteValue)
        Me.AddAttribute(Me.mControlStatus)

        Me.mValidity = New AttributeNode("Validity", False)
        ' Validity starts as VALIDITY_INVALID; VALIDITY_VALID is the other named value.
        Me.mValidity.Value = VALIDITY_INVALID
        Me.mValidity.SetTryParseDelegate(AddressOf CheckValue.FireAlarmControlList.TryParseValidity)
        Me.AddAttribute(Me.mValidity)

    End Sub

#Region "Override"
    ''' <summary>
    ''' For example, entries with Index "1" and "1" but different Validity count as equal once the
    ''' base check passes.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmControlListElement).Index.Value = Me.Index.Value Then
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

    Public ReadOnly Property StateObject() As AttributeNode
        Get
            Return Me.mStateObject
        End Get
    End Property

    Public ReadOnly Property ControlStatus() As AttributeNode
        Get
            Return Me.mControlStatus
        End Get
    End Property

    Public ReadOnly Property Validity() As AttributeNode
        Get
            Return Me.mValidity
        End Get
    End Property
#End Region

End Class

' Describes one FireAlarmAreaList entry, keyed by Index and carrying an AreaName. New builds both
' attributes with defaults and CheckValue.FireAlarmAreaList routines, then registers them with
' AddAttribute. IsEqualElement matches entries by the base check plus equal Index, so AreaName
' never affects equality.
Imports SetBACnet.XmlDefinition

Public Class FireAlarmAreaListElement
    Inherits ElementNode

#Region "Member"
    Private mIndex As AttributeNode
    Private mAreaName As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "FireAlarmAreaList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(Name)

        ' Index is built with the two extra True arguments and starts at "1"; AreaName passes
        ' False and starts empty.
        Me.mIndex = New AttributeNode("Index", True, True)
        Me.mIndex.Value = "1"   'defalut value
        Me.mIndex.SetTryParseDelegate(AddressOf CheckValue.FireAlarmAreaList.TryParseIndex)
        Me.AddAttribute(Me.mIndex)

        Me.mAreaName = New AttributeNode("AreaName", False)
        Me.mAreaName.Value = ""
        Me.mAreaName.SetTryParseDelegate(AddressOf CheckValue.FireAlarmAreaList.TryParseAreaName)
        Me.AddAttribute(Me.mAreaName)
    End Sub

#Region "Override"
    ''' <summary>
    ''' For example, two entries with Index "2" but different AreaName values count as equal once
    ''' the base check passes.
    ''' </summary>
    Public Overrides Function IsEqualElement(ByVal element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) AndAlso CType(element, FireAlarmAreaListElement).Index.Value = Me.Index.Value Then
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

    Public ReadOnly Property AreaName() As AttributeNode
        Get
            Return Me.mAreaName
        End Get
    End Property

End Class

' Holds a date and time as six text attributes, Year through Second, on an element named Clock.
' The constructor creates each attribute with a default, attaches its CheckValue.Clock TryParse
' routine, and registers it with AddAttribute. The properties return those same nodes, so callers
' edit the values in place.
Imports SetBACnet.XmlDefinition

Public Class ClockElement
    Inherits ElementNode

#Region "Member"
    Private mYear As AttributeNode
    Private mMonth As AttributeNode
    Private mDay As AttributeNode
    Private mHour As AttributeNode
    Private mMinute As AttributeNode
    Private mSecond As AttributeNode
#End Region

#Region "Public Method"
    Public Shared ReadOnly Property Name() As String
        Get
            Return "Clock"
        End Get
    End Property

    ''' <summary>
    ''' The defaults add up to midnight on 1 January 1970: Year "1970", Month "1", Day "1", and
    ''' Hour, Minute and Second "0". Each field gets its own routine, and nothing in this class
    ''' checks one field against another, for example Day against Month.
    ''' </summary>
    Public Sub New()
        MyBase.New(Name)

        Me.mYear = New AttributeNode("Year")
        Me.mYear.Value = "1970" 'defalut value
        Me.mYear.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseYear)
        Me.AddAttribute(Me.mYear)

        Me.mMonth = New AttributeNode("Month")
        Me.mMonth.Value = "1" 'defalut value
        Me.mMonth.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseMonth)
        Me.AddAttribute(Me.mMonth)

        Me.mDay = New AttributeNode("Day")
        Me.mDay.Value = "1" 'defalut value
        Me.mDay.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseDay)
        Me.AddAttribute(Me.mDay)

        Me.mHour = New AttributeNode("Hour")
        Me.mHour.Value = "0" 'defalut value
        Me.mHour.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseHour)
        Me.AddAttribute(Me.mHour)

        Me.mMinute = New AttributeNode("Minute")
        Me.mMinute.Value = "0" 'defalut value
        Me.mMinute.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseMinute)
        Me.AddAttribute(Me.mMinute)

        Me.mSecond = New AttributeNode("Second")
        Me.mSecond.Value = "0" 'defalut value
        Me.mSecond.SetTryParseDelegate(AddressOf CheckValue.Clock.TryParseSecond)
        Me.AddAttribute(Me.mSecond)
    End Sub
#End Region

#Region "Set"
    ''' <summary>
    ''' Each property returns the node registered in New, not a copy.
    ''' </summary>
    Public ReadOnly Property Year() As AttributeNode
        Get
            Return Me.mYear
        End Get
    End Property

    Public ReadOnly Property Month() As AttributeNode
        Get
            Return Me.mMonth
        End Get
    End Property

    Public ReadOnly Property Day() As AttributeNode
        Get
            Return Me.mDay
        End Get
    End Property

    Public ReadOnly Property Hour() As AttributeNode
        Get
            Return Me.mHour
        End Get
    End Property

    Public ReadOnly Property Minute() As AttributeNode
        Get
            Return Me.mMinute
        End Get
    End Property

    Public ReadOnly Property Second() As AttributeNode
        Get
            Return Me.mSecond
        End Get
    End Property
#End Region

End Class

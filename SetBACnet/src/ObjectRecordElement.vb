''' <summary>
''' Represents an ObjectRecord node with fourteen attributes covering type, class, member number,
''' use flag, name, COV settings, event settings and notify type. Each attribute is created with a
''' default, given its own CheckValue parser and added to the base node in declaration order. A
''' record is identified by the triple MemberNo, Type and ObjectClass; the other eleven attributes
''' never affect equality. Like the other record nodes, it turns the get-request flag off.
''' </summary>
Public Class ObjectRecordElement
    Inherits ElementNode

    ''' <summary>
    ''' These are the object type texts this class names. OBJTYPE_AI is the default Type for a new
    ''' record.
    ''' </summary>
    Public Const OBJTYPE_AI As String = "AI"
    Public Const OBJTYPE_AV As String = "AV"
    Public Const OBJTYPE_BI As String = "BI"
    Public Const OBJTYPE_BO As String = "BO"
    Public Const OBJTYPE_BV As String = "BV"
    Public Const OBJTYPE_MI As String = "MI"
    Public Const OBJTYPE_MO As String = "MO"
    Public Const OBJTYPE_CAL As String = "CAL"
    Public Const OBJTYPE_SCH As String = "SCH"
    Public Const OBJTYPE_LOG As String = "LOG"
    Public Const OBJTYPE_AC As String = "AC"

    ''' <summary>
    ''' These are the NotifyType texts. NOTIFYTYPE_ALARM is the constructor's default.
    ''' </summary>
    Public Const NOTIFYTYPE_ALARM As String = "ALARM"
    Public Const NOTIFYTYPE_EVENT As String = "EVENT"

    Private mType As AttributeNode
    Private mObjectClass As AttributeNode
    Private mMemberNo As AttributeNode
    Private mUseFlag As AttributeNode
    Private mObjectName As AttributeNode
    Private mCOV As AttributeNode
    Private mCOVNo As AttributeNode
    Private mCOVIncrement As AttributeNode
    Private mEvent As AttributeNode
    Private mNcClassId As AttributeNode
    Private mOffNormal As AttributeNode
    Private mFault As AttributeNode
    Private mNormal As AttributeNode
    Private mNotifyType As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "ObjectRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        ' Type is set from OBJTYPE_AI, so changing that constant also changes the default type of
        ' every new record.
        mType = New AttributeNode("Type")
        mType.Value = OBJTYPE_AI
        mType.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseType)
        AddAttribute(mType)

        mObjectClass = New AttributeNode("ObjectClass")
        mObjectClass.Value = "0"
        mObjectClass.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseObjectClass)
        AddAttribute(mObjectClass)

        ' MemberNo defaults to the two-character "01". Because equality compares text, a record
        ' whose member number is set to "1" would not match one holding "01".
        mMemberNo = New AttributeNode("MemberNo")
        mMemberNo.Value = "01"
        mMemberNo.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseMemberNo)
        AddAttribute(mMemberNo)

        mUseFlag = New AttributeNode("UseFlag")
        mUseFlag.Value = "0"
        mUseFlag.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseUseFlag)
        AddAttribute(mUseFlag)

        ' ObjectName, COVNo and NcClassId start empty, while the numeric flags start at "0".
        ' Whether an empty value passes validation is decided by each attribute's parser.
        mObjectName = New AttributeNode("ObjectName")
        mObjectName.Value = ""
        mObjectName.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseObjectName)
        AddAttribute(mObjectName)

        mCOV = New AttributeNode("COV")
        mCOV.Value = "0"
        mCOV.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseCOV)
        AddAttribute(mCOV)

        mCOVNo = New AttributeNode("COVNo")
        mCOVNo.Value = ""
        mCOVNo.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseCOVNo)
        AddAttribute(mCOVNo)

        ' COVIncrement is the only default written with a decimal point, "1.0". Its parser is
        ' separate from COV and COVNo, so each can be validated differently.
        mCOVIncrement = New AttributeNode("COVIncrement")
        mCOVIncrement.Value = "1.0"
        mCOVIncrement.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseCOVIncrement)
        AddAttribute(mCOVIncrement)

        ' The attribute is registered as "Event", but callers reach it through the
        ' EventNotification property further down.
        mEvent = New AttributeNode("Event")
        mEvent.Value = "0"
        mEvent.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseEvent)
        AddAttribute(mEvent)

        mNcClassId = New AttributeNode("NcClassId")
        mNcClassId.Value = ""
        mNcClassId.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseNcClassId)
        AddAttribute(mNcClassId)

        ' OffNormal, Fault and Normal all default to "0", and each has its own parser.
        mOffNormal = New AttributeNode("OffNormal")
        mOffNormal.Value = "0"
        mOffNormal.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseOffNormal)
        AddAttribute(mOffNormal)

        mFault = New AttributeNode("Fault")
        mFault.Value = "0"
        mFault.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseFault)
        AddAttribute(mFault)

        mNormal = New AttributeNode("Normal")
        mNormal.Value = "0"
        mNormal.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseNormal)
        AddAttribute(mNormal)

        ' NotifyType is added last, so it is the final attribute in the base node's order.
        mNotifyType = New AttributeNode("NotifyType")
        mNotifyType.Value = NOTIFYTYPE_ALARM
        mNotifyType.SetTryParseDelegate(AddressOf CheckValue.ObjectRecord.TryParseNotifyType)
        AddAttribute(mNotifyType)
    End Sub

    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' All three key parts must match as stored text, and AndAlso stops at the first
            ' mismatch. For example, MemberNo "01" with Type "AI" and ObjectClass "0" does not
            ' match MemberNo "1" with the same Type and ObjectClass. A non-ObjectRecordElement
            ' reaching this cast throws InvalidCastException.
            If CType(element, ObjectRecordElement).MemberNo.Value = Me.MemberNo.Value AndAlso _
               CType(element, ObjectRecordElement).Type.Value = Me.Type.Value AndAlso _
               CType(element, ObjectRecordElement).ObjectClass.Value = Me.ObjectClass.Value Then
                Return True
            End If
        End If

        Return False
    End Function

    Public ReadOnly Property Type() As AttributeNode
        Get
            Return mType
        End Get
    End Property
    Public ReadOnly Property ObjectClass() As AttributeNode
        Get
            Return mObjectClass
        End Get
    End Property

    Public ReadOnly Property MemberNo() As AttributeNode
        Get
            Return mMemberNo
        End Get
    End Property
    Public ReadOnly Property UseFlag() As AttributeNode
        Get
            Return mUseFlag
        End Get
    End Property

    Public ReadOnly Property ObjectName() As AttributeNode
        Get
            Return mObjectName
        End Get
    End Property

    Public ReadOnly Property COV() As AttributeNode
        Get
            Return mCOV
        End Get
    End Property
    Public ReadOnly Property COVNo() As AttributeNode
        Get
            Return mCOVNo
        End Get
    End Property
    Public ReadOnly Property COVIncrement() As AttributeNode
        Get
            Return mCOVIncrement
        End Get
    End Property
    ''' <summary>
    ''' The property name differs from the registered attribute name "Event". Lookups by attribute
    ''' name must use "Event".
    ''' </summary>
    Public ReadOnly Property EventNotification() As AttributeNode
        Get
            Return mEvent
        End Get
    End Property
    Public ReadOnly Property NcClassId() As AttributeNode
        Get
            Return mNcClassId
        End Get
    End Property
    Public ReadOnly Property OffNormal() As AttributeNode
        Get
            Return mOffNormal
        End Get
    End Property
    Public ReadOnly Property Fault() As AttributeNode
        Get
            Return mFault
        End Get
    End Property
    Public ReadOnly Property Normal() As AttributeNode
        Get
            Return mNormal
        End Get
    End Property
    Public ReadOnly Property NotifyType() As AttributeNode
        Get
            Return mNotifyType
        End Get
    End Property

End Class

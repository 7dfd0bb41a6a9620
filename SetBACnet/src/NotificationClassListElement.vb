''' <summary>
''' Models a NotificationClassList entry with an Index, an ObjectIdentifier, three priority
''' attributes and three acknowledgement attributes. Each attribute is created with a default and
''' its own CheckValue parser, then added to the base node in declaration order. Index starts at "1"
''' and is the only attribute with the two True flags. It is also the sole key in IsEqualElement, so
''' changing priorities or acknowledgement values never changes which entry an element matches.
''' </summary>
Public Class NotificationClassListElement
    Inherits ElementNode

    Private mIndex As AttributeNode
    Private mObjectIdentifier As AttributeNode
    Private mPriorityOffNormal As AttributeNode
    Private mPriorityFault As AttributeNode
    Private mPriorityNormal As AttributeNode
    Private mAckRequiredOffNormal As AttributeNode
    Private mAckRequiredFault As AttributeNode
    Private mAckRequiredNormal As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "NotificationClassList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(NotificationClassListElement.[Name])

        ' Index must be added first if callers depend on attribute order, since every AddAttribute
        ' call in this constructor follows the field declaration order.
        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParseIndex)

        AddAttribute(mIndex)

        ' ObjectIdentifier starts at "0" rather than empty, unlike the string fields of the
        ' linkage list entries.
        mObjectIdentifier = New AttributeNode("ObjectIdentifier", False)
        mObjectIdentifier.Value = "0"
        mObjectIdentifier.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParseObjectIdentifier)
        AddAttribute(mObjectIdentifier)

        ' The three priorities (OffNormal, Fault and Normal) all default to "255", and each has
        ' its own parser. Their accepted ranges can therefore be changed independently in
        ' CheckValue.
        mPriorityOffNormal = New AttributeNode("PriorityOffNormal", False)
        mPriorityOffNormal.Value = "255"
        mPriorityOffNormal.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParsePriorityOffNormal)
        AddAttribute(mPriorityOffNormal)

        mPriorityFault = New AttributeNode("PriorityFault", False)
        mPriorityFault.Value = "255"
        mPriorityFault.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParsePriorityFault)
        AddAttribute(mPriorityFault)

        mPriorityNormal = New AttributeNode("PriorityNormal", False)
        mPriorityNormal.Value = "255"
        mPriorityNormal.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParsePriorityNormal)
        AddAttribute(mPriorityNormal)

        ' The three acknowledgement attributes all default to "0", and each has a separate parser,
        ' mirroring the priority attributes above.
        mAckRequiredOffNormal = New AttributeNode("AckRequiredOffNormal", False)
        mAckRequiredOffNormal.Value = "0"
        mAckRequiredOffNormal.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParseAckRequiredOffNormal)
        AddAttribute(mAckRequiredOffNormal)

        mAckRequiredFault = New AttributeNode("AckRequiredFault", False)
        mAckRequiredFault.Value = "0"
        mAckRequiredFault.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParseAckRequiredFault)
        AddAttribute(mAckRequiredFault)

        mAckRequiredNormal = New AttributeNode("AckRequiredNormal", False)
        mAckRequiredNormal.Value = "0"
        mAckRequiredNormal.SetTryParseDelegate(AddressOf CheckValue.NotificationClassList.TryParseAckRequiredNormal)
        AddAttribute(mAckRequiredNormal)

    End Sub

    'Compares two elements. 
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' Only Index text is compared; "1" and "01" are different entries. If an element of
            ' another class passes the base check, this cast throws InvalidCastException.
            If CType(element, NotificationClassListElement).Index.Value = Me.Index.Value Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Every property returns the same AttributeNode instance that was added to the base node.
    ''' Setting Value through a property therefore changes the attribute the base node holds.
    ''' </summary>
    Public ReadOnly Property Index() As AttributeNode
        Get
            Return mIndex
        End Get
    End Property

    Public ReadOnly Property ObjectIdentifier() As AttributeNode
        Get
            Return mObjectIdentifier
        End Get
    End Property
    Public ReadOnly Property PriorityOffNormal() As AttributeNode
        Get
            Return mPriorityOffNormal
        End Get
    End Property
    Public ReadOnly Property PriorityFault() As AttributeNode
        Get
            Return mPriorityFault
        End Get
    End Property
    Public ReadOnly Property PriorityNormal() As AttributeNode
        Get
            Return mPriorityNormal
        End Get
    End Property
    Public ReadOnly Property AckRequiredOffNormal() As AttributeNode
        Get
            Return mAckRequiredOffNormal
        End Get
    End Property
    Public ReadOnly Property AckRequiredFault() As AttributeNode
        Get
            Return mAckRequiredFault
        End Get
    End Property
    Public ReadOnly Property AckRequiredNormal() As AttributeNode
        Get
            Return mAckRequiredNormal
        End Get
    End Property
End Class

''' <summary>
''' Models a LinkageControlList entry with five attributes: Index, ProgramNo, WriteValueOfActive,
''' WriteValueOfInactive and Validity. Each is created with a default value, given a CheckValue
''' parser and added to the base node in that order. Index is the only one with the two True flags
''' and the only one used in equality. So editing the program number or the write values of an entry
''' never makes it a different entry.
''' </summary>
Public Class LinkageControlListElement
    Inherits ElementNode

    ''' <summary>
    ''' These are the only Validity texts this class itself names. VALIDITY_INVALID is the starting
    ''' value, so a new entry counts as invalid until Validity is set.
    ''' </summary>
    Public Const VALIDITY_VALID As String = "Valid"
    Public Const VALIDITY_INVALID As String = "Invalid"

    Private mIndex As AttributeNode
    Private mProgramNo As AttributeNode
    Private mWriteValueOfActive As AttributeNode
    Private mWriteValueOfInactive As AttributeNode
    Private mValidity As AttributeNode


    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "LinkageControlList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(LinkageControlListElement.Name)

        ' Index starts at "1". Callers that add several entries must change it, because entries
        ' sharing an index compare equal.
        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.LinkageControlList.TryParseIndex)

        AddAttribute(mIndex)

        mProgramNo = New AttributeNode("ProgramNo", False)
        mProgramNo.Value = ""
        mProgramNo.SetTryParseDelegate(AddressOf CheckValue.LinkageControlList.TryParseProgramNo)

        AddAttribute(mProgramNo)

        ' WriteValueOfActive and WriteValueOfInactive share the same TryParseWriteValue parser, so
        ' both accept the same range of input. Both start empty.
        mWriteValueOfActive = New AttributeNode("WriteValueOfActive", False)
        mWriteValueOfActive.Value = ""
        mWriteValueOfActive.SetTryParseDelegate(AddressOf CheckValue.LinkageControlList.TryParseWriteValue)
        AddAttribute(mWriteValueOfActive)

        mWriteValueOfInactive = New AttributeNode("WriteValueOfInactive", False)
        mWriteValueOfInactive.Value = ""
        mWriteValueOfInactive.SetTryParseDelegate(AddressOf CheckValue.LinkageControlList.TryParseWriteValue)
        AddAttribute(mWriteValueOfInactive)

        mValidity = New AttributeNode("Validity", False)
        ' The default comes from the class constant rather than a literal, so this value and
        ' VALIDITY_INVALID cannot drift apart.
        mValidity.Value = VALIDITY_INVALID
        mValidity.SetTryParseDelegate(AddressOf CheckValue.LinkageControlList.TryParseValidity)
        AddAttribute(mValidity)
    End Sub

    ' Compares two elements.
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' Only Index is compared, as text: "1" and "01" differ, and entries with different
            ' ProgramNo values still match when their indexes agree.
            If CType(element, LinkageControlListElement).Index.Value = Me.Index.Value Then
                Return True
            End If
        End If

        Return False
    End Function

    Public ReadOnly Property Index() As AttributeNode
        Get
            Return mIndex
        End Get
    End Property
    Public ReadOnly Property ProgramNo() As AttributeNode
        Get
            Return mProgramNo
        End Get
    End Property

    Public ReadOnly Property WriteValueOfActive() As AttributeNode
        Get
            Return mWriteValueOfActive
        End Get
    End Property
    Public ReadOnly Property WriteValueOfInactive() As AttributeNode
        Get
            Return mWriteValueOfInactive
        End Get
    End Property
    Public ReadOnly Property Validity() As AttributeNode
        Get
            Return mValidity
        End Get
    End Property

End Class

''' <summary>
''' Models a PowerFailureAreaList entry with an Index and an AreaName attribute, each given its own
''' CheckValue parser. Index starts at "1", carries both True flags, and is the only attribute used
''' for equality. AreaName starts empty and can change without the entry being treated as a
''' different one.
''' </summary>
Public Class PowerFailureAreaListElement
    Inherits ElementNode

    Private mIndex As AttributeNode
    Private mAreaName As AttributeNode

    ''' <summary>
    ''' Shared and Shadows, so this string hides ElementNode's Name when accessed through this
    ''' class, and it is what the constructor passes to the base.
    ''' </summary>
    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "PowerFailureAreaList"
        End Get
    End Property

    Public Sub New()
        MyBase.New(PowerFailureAreaListElement.[Name])

        mIndex = New AttributeNode("Index", True, True)
        mIndex.Value = "1"
        mIndex.SetTryParseDelegate(AddressOf CheckValue.PowerFailureAreaList.TryParseIndex)
        AddAttribute(mIndex)

        mAreaName = New AttributeNode("AreaName", False)
        mAreaName.Value = ""
        mAreaName.SetTryParseDelegate(AddressOf CheckValue.PowerFailureAreaList.TryParseAreaName)
        AddAttribute(mAreaName)

    End Sub

    'Compares two elements. 
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            ' The match is on Index text alone, so "1" and "01" are different areas. The cast
            ' throws if the base check lets through an element of another class.
            If CType(element, PowerFailureAreaListElement).Index.Value = Me.Index.Value Then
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
    Public ReadOnly Property AreaName() As AttributeNode
        Get
            Return mAreaName
        End Get
    End Property
End Class

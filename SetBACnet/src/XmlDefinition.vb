Namespace XmlDefinition

    ''' <summary>
    ''' Base of the XML tree nodes: a name, a value and the flags that choose what goes into the XML.
    ''' </summary>
    Public MustInherit Class DataNode
        Private ReadOnly mName As String
        Private mValue As String = String.Empty

        Protected Sub New(ByVal name As String)
            mName = name
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property

        Public Overridable Property Value() As String
            Get
                Return mValue
            End Get
            Set(ByVal value As String)
                mValue = value
            End Set
        End Property

        Public Property Use() As Boolean
        Public Property UseGetRequest() As Boolean = True
        Public Property UseGetRequestValue() As Boolean
    End Class

    ''' <summary>
    ''' An attribute; a value set goes through the TryParse delegate, and a refused value throws ArgumentException.
    ''' </summary>
    Public Class AttributeNode
        Inherits DataNode

        Private mTryParse As delegateTryParse

        Public Sub New(ByVal name As String, Optional ByVal useGetRequest As Boolean = True, Optional ByVal useGetRequestValue As Boolean = False)
            MyBase.New(name)
            Me.UseGetRequest = useGetRequest
            Me.UseGetRequestValue = useGetRequestValue
        End Sub

        Public Sub SetTryParseDelegate(ByVal tryParse As delegateTryParse)
            mTryParse = tryParse
        End Sub

        Public Overrides Property Value() As String
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As String)
                Dim result As String = value
                If mTryParse IsNot Nothing AndAlso Not mTryParse(value, result) Then
                    Throw New ArgumentException(String.Format("{0}=""{1}""", Name, value))
                End If
                MyBase.Value = result
            End Set
        End Property
    End Class

    ''' <summary>
    ''' An element: attributes in the order added, and child elements linked while a tree is built.
    ''' </summary>
    Public Class ElementNode
        Inherits DataNode

        Private ReadOnly mAttributes As New List(Of AttributeNode)
        Private ReadOnly mChildElements As New List(Of ElementNode)

        Public Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub

        Protected Sub AddAttribute(ByVal attribute As AttributeNode)
            mAttributes.Add(attribute)
        End Sub

        Public ReadOnly Property Attributes() As IEnumerable(Of AttributeNode)
            Get
                Return mAttributes
            End Get
        End Property

        Public ReadOnly Property HasAttributes() As Boolean
            Get
                Return mAttributes.Count > 0
            End Get
        End Property

        Public Sub AddChildElement(ByVal element As ElementNode)
            mChildElements.Add(element)
        End Sub

        Public Sub ClearChildElements()
            mChildElements.Clear()
        End Sub

        Public ReadOnly Property ChildElements() As IEnumerable(Of ElementNode)
            Get
                Return mChildElements
            End Get
        End Property

        Public ReadOnly Property HasChildElement() As Boolean
            Get
                Return mChildElements.Count > 0
            End Get
        End Property

        Public Sub SetUseGetRequest(ByVal use As Boolean)
            UseGetRequest = use
        End Sub

        Public Sub SetUseGetRequestValue(ByVal use As Boolean)
            UseGetRequestValue = use
        End Sub

        ''' <summary>
        ''' The same kind of element; subclasses compare their key attributes after this.
        ''' </summary>
        Public Overridable Function IsEqualElement(ByVal element As ElementNode) As Boolean
            Return element IsNot Nothing AndAlso element.GetType Is Me.GetType AndAlso element.Name = Me.Name
        End Function
    End Class

End Namespace

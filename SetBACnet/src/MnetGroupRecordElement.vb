''' <summary>
''' Represents an MnetGroupRecord node with Group, Model and Address attributes, each validated by a
''' CheckValue parser. A record is identified by the pair of Group and Address; Model is excluded
''' from equality. The shared ConvertAddressToModel maps a numeric address to one of the model
''' constants by range, and falls back to the unknown marker.
''' </summary>
Public Class MnetGroupRecordElement
    Inherits ElementNode

    ''' <summary>
    ''' These are the model texts. Only MODEL_UC, MODEL_RC, MODEL_SC and MODEL_UNKNOWN are produced
    ''' by ConvertAddressToModel; the rest are only named here.
    ''' </summary>
    Public Const MODEL_UC As String = "UC"
    Public Const MODEL_IC As String = "IC"
    Public Const MODEL_KIC As String = "KIC"
    Public Const MODEL_AIC As String = "AIC"
    Public Const MODEL_LC As String = "LC"
    Public Const MODEL_FU As String = "FU"
    Public Const MODEL_RC As String = "RC"
    Public Const MODEL_TR As String = "TR"
    Public Const MODEL_AN As String = "AN"
    Public Const MODEL_GR As String = "GR"
    Public Const MODEL_SC As String = "SC"
    Public Const MODEL_KA As String = "KA"
    Public Const MODEL_UNKNOWN As String = "??"

    Private mGroup As AttributeNode
    Private mModel As AttributeNode
    Private mAddress As AttributeNode

    Public Shared Shadows ReadOnly Property Name() As String
        Get
            Return "MnetGroupRecord"
        End Get
    End Property

    Public Sub New()
        MyBase.New([Name])
        ' Set flag use get request.
        Me.SetUseGetRequest(False)

        ' Group starts at "1", unlike the other record nodes whose single key starts at "0".
        mGroup = New AttributeNode("Group")
        mGroup.Value = "1"
        mGroup.SetTryParseDelegate(AddressOf CheckValue.MnetGroupRecord.TryParseGroup)
        AddAttribute(mGroup)

        mModel = New AttributeNode("Model")
        ' Model starts as the unknown marker "??" and stays that way unless a caller sets it.
        ' Nothing in this class derives it from Address automatically.
        mModel.Value = MODEL_UNKNOWN
        mModel.SetTryParseDelegate(AddressOf CheckValue.MnetGroupRecord.TryParseModel)
        AddAttribute(mModel)

        mAddress = New AttributeNode("Address")
        mAddress.Value = "0"
        mAddress.SetTryParseDelegate(AddressOf CheckValue.MnetGroupRecord.TryParseAddress)
        AddAttribute(mAddress)

    End Sub

    ''' <summary>
    ''' Both Group and Address must match as text; AndAlso skips the Address check once Group
    ''' differs. For example, group "1" address "5" against group "1" address "05" does not match.
    ''' </summary>
    Public Overrides Function IsEqualElement(element As ElementNode) As Boolean
        If MyBase.IsEqualElement(element) Then
            'Primary key
            If CType(element, MnetGroupRecordElement).Group.Value = Me.Group.Value AndAlso _
               CType(element, MnetGroupRecordElement).Address.Value = Me.Address.Value Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Maps an address by inclusive ranges. For example, 25 gives UC, 150 gives RC, and 0 or 220
    ''' gives SC. Addresses from 51 to 100, 251 and above, and negatives all fall through to "??".
    ''' </summary>
    Public Shared Function ConvertAddressToModel(address As Integer) As String
        Select Case address
            Case 1 To 50
                Return MODEL_UC
            Case 101 To 200
                Return MODEL_RC
            ' Zero is listed explicitly alongside 201 to 250, so address 0 is treated as SC rather
            ' than unknown.
            Case 0, 201 To 250
                Return MODEL_SC
            Case Else
                Return MODEL_UNKNOWN
        End Select
    End Function


    Public ReadOnly Property Group() As AttributeNode
        Get
            Return mGroup
        End Get
    End Property
    Public ReadOnly Property Model() As AttributeNode
        Get
            Return mModel
        End Get
    End Property
    Public ReadOnly Property Address() As AttributeNode
        Get
            Return mAddress
        End Get
    End Property

End Class

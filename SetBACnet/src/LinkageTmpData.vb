''' <summary>
''' Plain data holders for linkage settings keyed by a program number. LinkageTmpData carries the
''' program number, a validity flag, three OK flags, a list of area numbers and a list of
''' LinkagePrgClass entries. Each LinkagePrgClass holds a PV value, a control command and its own
''' list of linkage source numbers, while AreaNoClass and LinkageSrcNoClass each wrap one string.
''' None of the classes checks or converts anything: values are stored exactly as given, and numbers
''' are kept as strings.
''' </summary>
Public Class LinkageTmpData
    Private mPrgNo As String
    Private mValid As Boolean
    Private mOKLinkageSrc As Boolean
    Private mOKControl As Boolean
    Private mOKArea As Boolean

    ''' <summary>
    ''' Both lists start empty, so their getters return a usable list until a setter assigns another
    ''' one. The setters store the caller's list reference, so later changes to that list show
    ''' through here.
    ''' </summary>
    Private mAreaList As List(Of AreaNoClass) = New List(Of AreaNoClass)
    Private mLinkagePrg As List(Of LinkagePrgClass) = New List(Of LinkagePrgClass)

    Public Property PrgNo As String
        Get
            Return mPrgNo
        End Get
        Set(value As String)
            mPrgNo = value
        End Set
    End Property

    Public Property Valid As Boolean
        Get
            Return mValid
        End Get
        Set(value As Boolean)
            mValid = value
        End Set
    End Property

    Public Property AreaList As List(Of AreaNoClass)
        Get
            Return mAreaList
        End Get
        Set(value As List(Of AreaNoClass))
            mAreaList = value
        End Set
    End Property

    Public Property LinkagePrg As List(Of LinkagePrgClass)
        Get
            Return mLinkagePrg
        End Get
        Set(value As List(Of LinkagePrgClass))
            mLinkagePrg = value
        End Set
    End Property

    ''' <summary>
    ''' Valid and the OK flags are independent booleans that this class never derives from the
    ''' lists, so callers must keep them consistent themselves.
    ''' </summary>
    Public Property OKLinkageSrc As Boolean
        Get
            Return mOKLinkageSrc
        End Get
        Set(value As Boolean)
            mOKLinkageSrc = value
        End Set
    End Property

    Public Property OKControl As Boolean
        Get
            Return mOKControl
        End Get
        Set(value As Boolean)
            mOKControl = value
        End Set
    End Property

    Public Property OKArea As Boolean
        Get
            Return mOKArea
        End Get
        Set(value As Boolean)
            mOKArea = value
        End Set
    End Property
End Class

Public Class LinkagePrgClass
    Private mPVValue As String
    Private mControlCommand As String
    ''' <summary>
    ''' Starts empty; the LinkageSrcList setter shares the assigned list instead of copying it.
    ''' </summary>
    Private mLinkageSrcList As List(Of LinkageSrcNoClass) = New List(Of LinkageSrcNoClass)

    Public Property PVValue As String
        Get
            Return mPVValue
        End Get
        Set(value As String)
            mPVValue = value
        End Set
    End Property

    Public Property ControlCommand As String
        Get
            Return mControlCommand
        End Get
        Set(value As String)
            mControlCommand = value
        End Set
    End Property

    Public Property LinkageSrcList As List(Of LinkageSrcNoClass)
        Get
            Return mLinkageSrcList
        End Get
        Set(value As List(Of LinkageSrcNoClass))
            mLinkageSrcList = value
        End Set
    End Property

End Class

Public Class AreaNoClass
    Private mAreaNo As String
    Public Property AreaNo As String
        Get
            Return mAreaNo
        End Get
        Set(value As String)
            mAreaNo = value
        End Set
    End Property


End Class

Public Class LinkageSrcNoClass
    Private mLinkageSrcNo As String
    Public Property LinkageSrcNo As String
        Get
            Return mLinkageSrcNo
        End Get
        Set(value As String)
            mLinkageSrcNo = value
        End Set
    End Property


End Class

' Pairs one network number with its list of device records; the properties read and write the same
' public fields, and Recs starts as an empty list.
Imports System
Imports Microsoft

Public Class DevList

    Public mNetworkNo As String
    Public mRecs As New List(Of DevRec)

    Public Property NetworkNo() As String
        Get
            Return Me.mNetworkNo
        End Get
        Set(ByVal value As String)
            Me.mNetworkNo = value
        End Set
    End Property

    Public Property Recs() As List(Of DevRec)
        Get
            Return Me.mRecs
        End Get
        Set(ByVal Value As List(Of DevRec))
            Me.mRecs = Value
        End Set
    End Property

End Class

Public Class DevRec
    Public DeviceID As String
End Class

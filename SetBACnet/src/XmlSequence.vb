''' <summary>
''' Holds one XML request string and its sequence number, together with an optional check that
''' decides whether a given data-access connection has still not responded. The check is given
''' through the constructor or SetResponseCheckDelegate and is run by IsNotRespondedContains.
''' </summary>
Public Delegate Function delegateResponseCheck(ByVal checkingIFDatAcc As IFDataAccess) As Boolean
''' <summary>
''' Follows the TryParse shape: the Boolean reports success, and the parsed text is returned through
''' result.
''' </summary>
Public Delegate Function delegateTryParse(ByVal value As String, ByRef result As String) As Boolean
''' <summary>
''' シーケンスのXML文字列と応答確認Delegateをセットするクラス
''' </summary>
Public Class XmlSequence
    Private mXmlString As String = String.Empty
    Private mSeqNoString As String = String.Empty
    ''' <summary>
    ''' This can be replaced at any time with SetResponseCheckDelegate, and the change affects later
    ''' calls.
    ''' </summary>
    Private mResponseCheckDelegate As delegateResponseCheck = Nothing

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The delegate may be Nothing. In that case IsNotRespondedContains returns False for
    ''' every connection.
    ''' </summary>
    Public Sub New(ByVal xmlString As String, ByVal sequenceNoString As String _
                   , ByVal responseCheckDelegate As delegateResponseCheck)
        Me.XmlString = xmlString
        Me.SequenceNoString = sequenceNoString
        Me.SetResponseCheckDelegate(responseCheckDelegate)
    End Sub

    Public Property XmlString() As String
        Get
            Return mXmlString
        End Get
        Set(ByVal value As String)
            mXmlString = value
        End Set
    End Property

    Public Property SequenceNoString() As String
        Get
            Return mSeqNoString
        End Get
        Set(ByVal value As String)
            mSeqNoString = value
        End Set
    End Property

    Public Sub SetResponseCheckDelegate(ByVal responseCheckDelegate As delegateResponseCheck)
        mResponseCheckDelegate = responseCheckDelegate
    End Sub

    Public Function IsNotRespondedContains(ByVal checkingIFDatAcc As IFDataAccess) As Boolean
        ' The argument is checked before the delegate, so Nothing always throws, even when no
        ' delegate is set.
        If checkingIFDatAcc Is Nothing Then Throw New ArgumentNullException
        If mResponseCheckDelegate Is Nothing Then
            Return False
        Else
            Return mResponseCheckDelegate(checkingIFDatAcc)
        End If
    End Function

End Class

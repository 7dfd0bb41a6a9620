' Posts one or more XML request strings over HTTP to a device at a configured IP address and port,
' and collects each response body. A caller sets IP and PortNo, then calls SendHttpRequests, which
' hands each string in turn to SendRequest. SendRequest picks the servlet path from the request's
' content and records the response text, status code and error message in shared fields. The first
' failure stops the batch and discards any responses already collected. GetLastSendIndex then
' reports which request failed.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Text
Imports System.IO
Imports System.Net
Imports Microsoft.VisualBasic

Public Class Http

    Private mIP As String
    Private mPortNo As Integer
    Private mResponseString As String
    Private mErrorMsg As String
    Private mHttpStatusCode As HttpStatusCode
    ''' <summary>
    ''' Index of the request currently being sent; after a failure it stays at the failed request's
    ''' position.
    ''' </summary>
    Private mLastSendIndex As Integer
    Private Shared mUseProxy As Boolean = False
    Private mReceivedStrings() As String

    Public Sub New()
        mIP = String.Empty
        mPortNo = 0
        mErrorMsg = String.Empty
        mLastSendIndex = 0
        mHttpStatusCode = HttpStatusCode.OK
        mResponseString = String.Empty
    End Sub

    Public Property IP() As String
        Get
            Return mIP
        End Get
        Set(ByVal value As String)
            Dim addr As New IPAddress(0L)
            ' Accepts IPv4 or IPv6 text and stores it in the form IPAddress.ToString produces;
            ' invalid text throws and leaves the old value in place.
            If (Not IPAddress.TryParse(value, addr)) Then
                Throw New ArgumentException
            End If
            mIP = addr.ToString
        End Set
    End Property

    Public Property PortNo() As Integer
        Get
            Return mPortNo
        End Get
        Set(ByVal value As Integer)
            ' Accepts 0 through 65535, so 0 passes this check.
            If ((value > UShort.MaxValue) OrElse (value < 0)) Then
                Throw New ArgumentException
            End If
            mPortNo = value
        End Set
    End Property

    Public ReadOnly Property ReceivedStrings() As String()
        Get
            Return mReceivedStrings
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMsg
        End Get
    End Property

    Public ReadOnly Property HttpStatusCode() As HttpStatusCode
        Get
            Return mHttpStatusCode
        End Get
    End Property

    Private Function SendRequest(ByVal requestString As String) As Boolean
        Dim data As Byte() = Encoding.UTF8.GetBytes(requestString)
        Dim request As HttpWebRequest
        Dim url As String
        Dim flg As Boolean = True
        ' Cleared first so a failed send leaves no text from an earlier request behind.
        mResponseString = String.Empty
        Dim bacnet_request As Boolean = False

        ' Any request containing "<BACnet" goes to BACnetServlet; every other request goes to
        ' MIMEReceiveServlet.
        If (requestString.Contains("<BACnet")) Then
            bacnet_request = True
        End If
        Try
            Dim postStream As Stream
            WebRequest.DefaultWebProxy = Nothing
            Dim host As String = Me.IP
            If (host.Contains(":")) Then
                host = "[" + host + "]"
            End If
            If (bacnet_request = True) Then
                url = "http://" + host + ":" + Me.PortNo.ToString() + "/servlet/BACnetServlet"
            Else
                url = "http://" + host + ":" + Me.PortNo.ToString() + "/servlet/MIMEReceiveServlet"
            End If
            ' Sends the body at once instead of waiting for a 100 Continue reply; this setting
            ' applies process-wide.
            ServicePointManager.Expect100Continue = False
            request = CType(WebRequest.Create(url), HttpWebRequest)
            request.Method = "POST"
            request.Timeout = 30000
            request.ContentType = "text/xml"
            ' Uses the UTF-8 byte count, which exceeds the character count when the request has
            ' non-ASCII characters.
            request.ContentLength = data.Length
            request.KeepAlive = False
            Try
                postStream = request.GetRequestStream()

            Catch ex As WebException
                'if Proxy, next
                If (ex.Status = WebExceptionStatus.ProxyNameResolutionFailure) Then
                End If
                Throw
            End Try
            postStream.Write(data, 0, data.Length)
            postStream.Close()
            ' GetResponse throws a WebException for error status codes, so those cases are handled
            ' in the outer Catch.
            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim receiveStream As Stream = response.GetResponseStream()
            Dim sREader As New StreamReader(receiveStream, Encoding.UTF8)

            Me.mResponseString = sREader.ReadToEnd()

            sREader.Close()
            Me.mHttpStatusCode = response.StatusCode
        Catch ex As WebException
            Me.mErrorMsg = ex.Message
            ' ProtocolError means the server sent an error response, so its status code is kept.
            ' Timeouts and connection failures leave the previous status code unchanged.
            If ex.Status = WebExceptionStatus.ProtocolError Then
                Me.mHttpStatusCode = (CType(ex.Response, HttpWebResponse)).StatusCode
                ex.Response.Close()
            End If
            flg = False
        End Try
        Return (flg)

    End Function

    Public Function SendHttpRequests(ByVal requestStrings() As String) As Boolean
        Me.mLastSendIndex = 0
        ' Returns early without touching ReceivedStrings or ErrorMessage.
        If ((requestStrings Is Nothing) OrElse (requestStrings.Length < 1)) Then
            Return False
        End If
        Dim al As New List(Of String)
        Dim flg As Boolean = True
        mErrorMsg = String.Empty
        For i As Integer = 0 To requestStrings.Length - 1 Step 1
            Me.mLastSendIndex = i
            If (SendRequest(requestStrings(i))) Then
                al.Add(mResponseString)
            Else
                ' On any failure, ReceivedStrings becomes an empty array rather than a partial
                ' list.
                al.Clear()
                flg = False
                Exit For
            End If
        Next
        mReceivedStrings = al.ToArray()
        Return flg
    End Function

    ''' <summary>
    ''' After success this is the last index (Length - 1); after a failure it is the index of the
    ''' failing request.
    ''' </summary>
    Public Function GetLastSendIndex() As Integer
        Return mLastSendIndex
    End Function

End Class

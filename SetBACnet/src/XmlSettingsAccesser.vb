Imports System
Imports System.Xml
Imports System.Reflection
Imports System.IO
Imports System.Text

Imports Microsoft.Win32
Public Class XmlSettingsAccesser

    ''' <summary>
    ''' These are the defaults used when Settings.xml is absent, unreadable or holds values that the
    ''' parsers reject.
    ''' </summary>
    Private mIP As String = "192.168.1.1"
    Private mPort As Integer = 80
    Private mXmlPath As String = String.Empty
    Private mCSVPath As String = ""

    Sub New()
        ' The path follows the assembly location, not the working directory.
        Me.mXmlPath = Path.Combine(GetMyPath(), "Settings.xml")
        Me.LoadXml()
    End Sub

    Private Function GetMyPath() As String
        Return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
    End Function

    Public Property IP() As String
        Get
            Return mIP
        End Get
        Set(ByVal value As String)
            mIP = value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return mPort
        End Get
        Set(ByVal value As Integer)
            mPort = value
        End Set
    End Property

    Public Property CSVPath() As String
        Get
            Return mCSVPath
        End Get
        Set(ByVal value As String)
            mCSVPath = value
        End Set
    End Property
    Public Function WriteXml() As Boolean

        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        settings.IndentChars = "    "
        settings.Encoding = Encoding.UTF8

        Try
            Using writer As XmlWriter = XmlWriter.Create(mXmlPath, settings)

                ' A processing instruction named xml is emitted as the XML declaration.
                writer.WriteProcessingInstruction("xml", "version='1.0' encoding='utf-8' ")

                ' The resulting layout is a root element named APPNAME, holding Property with IP
                ' and Port attributes, then FolderPath with a CSVFolder attribute.
                ' WriteEndDocument closes FolderPath and the root.
                writer.WriteStartElement(Def.APPNAME)

                ' Properrty
                writer.WriteStartElement("Property")
                'IP
                writer.WriteAttributeString("IP", mIP)
                'Port
                writer.WriteAttributeString("Port", mPort.ToString())
                'End Property
                writer.WriteEndElement()

                ' FolderPath
                writer.WriteStartElement("FolderPath")
                'CSVFolder
                writer.WriteAttributeString("CSVFolder", mCSVPath)
                'End program
                writer.WriteEndDocument()

                writer.Flush()
            End Using
        Catch ex As Exception
            ' Any failure, such as a read-only folder, only gives False. The stored values are
            ' unchanged.
            Return False
        End Try

        Return True

    End Function

    Private Function LoadXml() As Boolean

        Dim str As String = String.Empty
        Try
            Using reader As XmlReader = XmlReader.Create(mXmlPath)
                Do While (reader.Read())
                    'read IP PORT CSVFolder
                    If reader.IsStartElement Then

                        ' Elements are matched by name at any depth, so a later duplicate
                        ' overrides an earlier one.
                        Select Case reader.Name

                            Case "xml"

                            Case Def.APPNAME

                            Case "Property"

                                If reader.HasAttributes Then
                                    'IP
                                    Do While (reader.MoveToNextAttribute())
                                        Select Case reader.Name
                                            Case "IP"
                                                ' IP and Port change only when the parser accepts
                                                ' the text. For example, a rejected Port keeps 80.
                                                ' The port arrives as a string and is turned into an
                                                ' integer here.
                                                If CheckValue.AppSettings.TryParseIP(reader.Value, str) Then
                                                    Me.IP = str
                                                End If
                                            Case "Port"
                                                If CheckValue.AppSettings.TryParsePortNo(reader.Value, str) Then
                                                    Me.Port = CInt(str)
                                                End If
                                        End Select
                                    Loop
                                End If

                            Case "FolderPath"

                                If reader.HasAttributes Then
                                    Do While (reader.MoveToNextAttribute())
                                        Select reader.Name
                                            Case "CSVFolder"
                                                ' CSVFolder is taken as it is, with no check.
                                                Me.CSVPath = reader.Value
                                        End Select
                                    Loop
                                End If

                        End Select
                    End If
                Loop
            End Using

        Catch ex As Exception
            ' no action
        End Try

        ' The method returns True in every case. A missing or malformed file just leaves whatever
        ' values were read before the error.
        Return True

    End Function

End Class

' Reads the version attributes of a settings XML file and rewrites an old-format file into a
' temporary file in the version 2.0 layout. The temporary file is copied node by node, and
' attributes are adjusted on the way. Failures are reported through ErrMsg rather than thrown, and
' every temporary path is recorded so deleteTMPfile can remove it later. The caller checks
' GetXMLVersion, calls ConvertXml_01_to_20, reads OutputFileName, sets ConvFlg to True, and
' finally calls deleteTMPfile.
Imports System
Imports System.IO
Imports System.Xml
Imports System.Text
Imports System.Collections.Generic

Public Class XMLFileConversion

    ''' <summary>
    ''' The fixed file name is placed in the application directory, so each conversion overwrites
    ''' the same temporary file.
    ''' </summary>
    Public CONVERTED_01TO20 As String = "TemporaryXML_01to20.xml"

    Private mInputFile As String = String.Empty
    Private mOutTmpFile As String = String.Empty
    Private mErrMsg As String = String.Empty
    Private OUTPUTPATH As String = My.Application.Info.DirectoryPath
    Private mConvFlg As Boolean = False
    ''' <summary>
    ''' Paths are added before each write attempt and are never removed here, so repeated
    ''' conversions list the same path again; deleteTMPfile tolerates this through its Exists check.
    ''' </summary>
    Private CreatedTmpFileList As New List(Of String)

    Sub New()
        CreatedTmpFileList.Clear()
    End Sub

    ''' <summary>
    ''' Both ByRef outputs are cleared first, so a False result never leaves the caller's old values
    ''' in them.
    ''' </summary>
    Public Function GetXMLVersion(ByVal filename As String, ByRef MajorNo As String, ByRef MinorNo As String) As Boolean

        MajorNo = String.Empty
        MinorNo = String.Empty

        Try
            Using reader As XmlReader = XmlReader.Create(filename)

                Do While (reader.Read())
                    Select Case reader.NodeType

                        Case XmlNodeType.Element
                            If (reader.Name = "BACnet" AndAlso reader.HasAttributes) Then

                                ' Both values are taken only from the first BACnet element that
                                ' has attributes. Other attributes on that element are ignored.
                                Do While (reader.MoveToNextAttribute())

                                    If (reader.Name = "MAJORVersion") Then
                                        MajorNo = reader.Value
                                    End If
                                    If (reader.Name = "MINORVersion") Then
                                        MinorNo = reader.Value
                                    End If
                                Loop

                                ' Exit Do leaves the outer Read loop, because Select Case is not a
                                ' loop. Reading stops after that element.
                                Exit Do
                            End If
                    End Select
                Loop


            End Using

        Catch ex As Xml.XmlException
            ' Only XML and argument errors are turned into ErrMsg. Any other exception type, such
            ' as a missing file, goes to the caller.
            mErrMsg = "XML format error." & vbCrLf & ex.Message
            Return False
        Catch ex As ArgumentException
            Dim msg As String = String.Format("{0} {1} {2}" _
                                              , CheckValue.GetErrorMessage() & vbCrLf _
                                              , CheckValue.GetErrorValue() & vbCrLf _
                                              , CheckValue.GetErrorCallPoint() & vbCrLf)

            mErrMsg = ex.Message & vbCrLf & msg

            Return False
        End Try
        ' IsNumeric is False for an empty string, so a file without either attribute fails here
        ' too. For example, MAJORVersion="1" with no MINORVersion returns False with MSG64000002.
        If Not (IsNumeric(MajorNo) AndAlso IsNumeric(MinorNo)) Then
            mErrMsg = Def.AddMsgID("MSG64000002", 1)
            Return False
        End If

        Return True

    End Function

    Public Function ConvertXml_01_to_20(ByVal inputfile As String) As Boolean


        mInputFile = inputfile
        ' The output is always the fixed temporary name, whatever the input path is.
        mOutTmpFile = OUTPUTPATH & "\" & CONVERTED_01TO20

        ' The existence check runs before anything is created or added to the temporary list.
        If checkfile() = False Then
            Return False

        End If

        Dim settings As New XmlWriterSettings()
        settings.Indent = True
        settings.IndentChars = "    "
        settings.Encoding = Encoding.UTF8

        ' This is declared outside the read loop, so an AirConTimeset="1" seen on any earlier
        ' element, or earlier on the same element, makes every later SystemData carry MASTER.
        ' Without such an attribute the value stays ALONE.
        Dim timemaster As String = "ALONE"

        ' Create the XmlWriter object 
        CreatedTmpFileList.Add(mOutTmpFile)
        ' The path was registered before this point, so a partly written file is still removed by
        ' deleteTMPfile when writing fails.
        Try


            Using writer As XmlWriter = XmlWriter.Create(mOutTmpFile, settings)
                Using reader As XmlReader = XmlReader.Create(inputfile)


                    Do While (reader.Read())
                        Select Case reader.NodeType
                            Case XmlNodeType.Element
                                'End elementの必要の有無
                                Dim EndTagFlg As Boolean = False
                                ' This is read while the reader is still on the element. Once it
                                ' moves onto the attributes, IsEmptyElement is False. An empty
                                ' element produces no EndElement node, so it must be closed right
                                ' after its attributes.
                                If reader.IsEmptyElement Then
                                    EndTagFlg = True
                                End If


                                'availableのoutputのFAILURE_TIMEがAirConにはあるが
                                'それ以外のobjectにはないので、SystemData以外は削除する
                                Dim Systemdataflg As Boolean = False
                                Dim ObjectRecordflg As Boolean = False

                                If reader.Name = "SystemData" Then
                                    Systemdataflg = True
                                End If
                                If reader.Name = "ObjectRecord" Then
                                    ObjectRecordflg = True
                                End If

                                writer.WriteStartElement(reader.Name)
                                'Attribute
                                If (reader.HasAttributes) Then
                                    ' These are filled as attributes stream by, so the checks
                                    ' below see only what came earlier on the same element. If
                                    ' Event comes before Type, objtype is still empty and the
                                    ' defaults are used.
                                    Dim objtype As String = String.Empty
                                    Dim eventstate As String = String.Empty
                                    Do While (reader.MoveToNextAttribute())
                                        'Timesetの不要Parameterを削除
                                        If reader.Name <> "AirConTimeset" Then
                                            Dim attvalue As String = String.Empty
                                            If ObjectRecordflg = True Then
                                                If reader.Name = "Type" Then
                                                    objtype = reader.Value
                                                End If
                                                If reader.Name = "Event" Then
                                                    eventstate = reader.Value
                                                End If
                                                ' For example, Type="AI" Event="1" OffNormal="5"
                                                ' keeps OffNormal as 5, and Event itself stays 1
                                                ' because eventstate is set just above. Type="AO"
                                                ' gives OffNormal "0", NotifyType "ALARM" and an
                                                ' empty NcClassId.
                                                If reader.Name = "Event" OrElse reader.Name = "NcClassId" _
                                                OrElse reader.Name = "OffNormal" OrElse reader.Name = "Fault" OrElse reader.Name = "Normal" OrElse reader.Name = "NotifyType" Then
                                                    Select Case objtype
                                                        Case "AI", "BI", "BO"
                                                            If eventstate = "1" Then
                                                                attvalue = reader.Value
                                                            Else
                                                                attvalue = GetObjectRecordDefValue(reader.Name)

                                                            End If


                                                        Case Else
                                                            attvalue = GetObjectRecordDefValue(reader.Name)
                                                    End Select
                                                Else
                                                    attvalue = reader.Value
                                                End If
                                            Else
                                                ' On every element except ObjectRecord, the version
                                                ' attributes are forced to 2.0 and all other
                                                ' attributes are copied unchanged.
                                                Select Case reader.Name
                                                    Case "MAJORVersion"
                                                        attvalue = "2"
                                                    Case "MINORVersion"
                                                        attvalue = "0"
                                                    Case Else
                                                        attvalue = reader.Value
                                                End Select
                                            End If

                                            writer.WriteAttributeString(reader.Name, attvalue)
                                        Else
                                            If reader.Value = "1" Then
                                                timemaster = "MASTER"
                                            End If
                                        End If
                                    Loop
                                    ' TimeMaster is added only inside the attribute block, so a
                                    ' SystemData element with no attributes gets none.
                                    If Systemdataflg = True Then
                                        writer.WriteAttributeString("TimeMaster", timemaster)
                                    End If
                                End If
                                If EndTagFlg = True Then
                                    writer.WriteEndElement()
                                End If

                            ' Text is copied, while CDATA, comments, processing instructions,
                            ' whitespace and doctype nodes are dropped. The writer's own indenting
                            ' replaces the original layout.
                            Case XmlNodeType.Text
                                writer.WriteString(reader.Value)

                            Case XmlNodeType.CDATA

                            Case XmlNodeType.ProcessingInstruction

                            Case XmlNodeType.Comment

                            Case XmlNodeType.XmlDeclaration
                                ' The input's version and standalone are copied with the encoding
                                ' set to the writer's UTF-8, instead of the writer generating its own.
                                Dim decl As String = "version=""" & reader.GetAttribute("version") & """ encoding=""utf-8"""
                                If reader.GetAttribute("standalone") IsNot Nothing Then
                                    decl &= " standalone=""" & reader.GetAttribute("standalone") & """"
                                End If
                                writer.WriteProcessingInstruction(reader.Name, decl & " ")

                            Case XmlNodeType.Document

                            Case XmlNodeType.DocumentType

                            Case XmlNodeType.EntityReference

                            ' This pairs with each WriteStartElement of a non-empty element. Empty
                            ' ones were already closed above.
                            Case XmlNodeType.EndElement
                                writer.WriteEndElement()

                        End Select
                    Loop


                End Using

                ' This closes any element still open when the input ends.
                writer.WriteEndDocument()

            End Using
        Catch ex As Xml.XmlException
            mErrMsg = "XML format error." & vbCrLf & ex.Message
            Return False
        Catch ex As ArgumentException
            Dim msg As String = String.Format("{0} {1} {2}" _
                                              , CheckValue.GetErrorMessage() & vbCrLf _
                                              , CheckValue.GetErrorValue() & vbCrLf _
                                              , CheckValue.GetErrorCallPoint() & vbCrLf)

            mErrMsg = ex.Message & vbCrLf & msg

            Return False
        End Try

        Return True

    End Function

    Public Sub deleteTMPfile()
        ' Nothing is deleted unless the caller has set ConvFlg to True.
        If ConvFlg = False Then
            Return
        End If
        Try
            Dim file As IO.FileInfo
            Dim xmlfilename As String
            ' A failure stops the loop at that file, so the rest of the list stays on disk and
            ' only a warning box is shown.
            For Each xmlfilename In CreatedTmpFileList
                file = My.Computer.FileSystem.GetFileInfo(xmlfilename)
                If file.Exists = True Then
                    file.Delete()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "deleteTMPfile", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Function checkfile() As Boolean

        Dim file As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(mInputFile)
        If file.Exists = False Then
            ' The message is built from the message ID, the quoted path and the resource text.
            mErrMsg = Def.AddMsgID("MSG64000003", 2) & "'" & mInputFile & "'" & My.Resources.MSG64000003
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' These defaults replace event settings that are not kept. Unknown names also get an empty
    ''' string.
    ''' </summary>
    Private Function GetObjectRecordDefValue(ByVal attname As String) As String
        Select Case attname
            Case "Event", "OffNormal", "Fault", "Normal"
                Return "0"
            Case "NcClassId"
                Return String.Empty
            Case "NotifyType"
                Return "ALARM"
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Property InputFileName() As String
        Get
            Return mInputFile
        End Get
        Set(ByVal value As String)
            mInputFile = value
        End Set
    End Property

    Public Property OutputFileName() As String
        Get
            Return mOutTmpFile
        End Get
        Set(ByVal value As String)
            mOutTmpFile = value
        End Set
    End Property

    Public Property ConvFlg() As Boolean
        Get
            Return mConvFlg
        End Get
        Set(ByVal value As Boolean)
            mConvFlg = value
        End Set
    End Property

    Public ReadOnly Property ErrMsg() As String
        Get
            Return mErrMsg
        End Get
    End Property

End Class

''' <summary>
''' Keeps a byte buffer that mirrors one binary file of a fixed expected size, found by joining a
''' folder and a file name. checkfile checks that the file exists and has exactly that length.
''' GetData loads the file into the buffer, the default indexer reads single bytes from it, and
''' PutData writes the buffer back over the file. Failures don't throw: each method returns False
''' and leaves a message in ErrMsg.
''' </summary>
Public Class BinFileAccess
    Private mErrMsg As String = String.Empty
    Private mFilePath As String
    Private mFileName As String
    Private mDispMsg As String
    Private mFileSize As Integer
    Private mRecData() As Byte

    Public Sub New(ByVal fpath As String, ByVal fname As String, ByVal fsize As Integer)
        mFilePath = System.IO.Path.Combine(fpath, fname)
        mFileName = fname
        mFileSize = fsize
        mDispMsg = mFileName
        ' ReDim takes the upper bound, so fsize bytes are made. For example, fsize 256 gives
        ' indices 0 to 255, all zero until GetData runs.
        ReDim mRecData(fsize - 1)
    End Sub

    Public Function checkfile() As Boolean
        Dim myfile As System.IO.FileInfo
        myfile = My.Computer.FileSystem.GetFileInfo(mFilePath)
        If myfile.Exists = False Then
            ' Messages here use mDispMsg, which DspMsg can change. GetData and PutData always use
            ' mFileName.
            ErrMsg = mDispMsg & " is not found."
            checkfile = False
        ElseIf myfile.Length <> mFileSize Then
            ErrMsg = "Filesize of " & mDispMsg & " is not right."
            checkfile = False
        Else
            checkfile = True
        End If
    End Function

    Public Function GetData() As Boolean
        Try
            Using br As New System.IO.BinaryReader(New System.IO.FileStream(mFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read))
                ' ReadBytes returns fewer bytes at end of file, so the buffer can end up shorter
                ' than mFileSize.
                mRecData = br.ReadBytes(mFileSize)
            End Using
        Catch ex As Exception
            ErrMsg = mFileName & ":" & ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Function PutData() As Boolean
        Try
            ' FileMode.Open needs the file to exist already. Writing starts at offset zero and
            ' doesn't truncate, so any bytes past the buffer's length stay in the file.
            Using bw As New System.IO.BinaryWriter(New System.IO.FileStream(mFilePath, System.IO.FileMode.Open, System.IO.FileAccess.Write))
                bw.Write(mRecData)
            End Using
        Catch ex As Exception
            ErrMsg = mFileName & ":" & ex.Message
            Return False
        End Try
        Return True
    End Function

    Public Overridable Function checkFileData() As Boolean
        Return True
    End Function

    Public Property ErrMsg() As String
        Get
            Return mErrMsg
        End Get
        Set(value As String)
            mErrMsg = value
        End Set
    End Property

    Public ReadOnly Property Getfilepath() As String
        Get
            Return mFilePath
        End Get
    End Property

    Public ReadOnly Property Getfilename() As String
        Get
            Return mFileName
        End Get
    End Property

    Public ReadOnly Property Getfilesize() As Integer
        Get
            Return mFileSize
        End Get
    End Property

    Default Public ReadOnly Property rec(ByVal idx As Integer) As Byte
        Get
            ' The check uses the buffer's actual length, not mFileSize.
            If idx >= 0 AndAlso idx < mRecData.Length Then
                Return mRecData(idx)
            Else
                Throw New ArgumentOutOfRangeException
            End If
        End Get
    End Property

    Protected ReadOnly Property ReadData(ByVal idx As Integer) As Byte
        Get
            Return rec(idx)
        End Get
    End Property

    Public Property DspMsg() As String
        Get
            Return mDispMsg
        End Get
        Set(value As String)
            mDispMsg = value
        End Set
    End Property

    Protected Function AddRecNo(recno As Integer) As String
        Return String.Empty
    End Function
End Class

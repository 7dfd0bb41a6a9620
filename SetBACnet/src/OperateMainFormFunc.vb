''' <summary>
''' Shares state and signals between parts of the program. It holds an interrupted flag plus a CSV
''' file name and path. Any holder of the instance can fire the SaveCSV and SaveDataPresentDisp
''' events through the two RaiseEvent methods, and subscribed handlers then do the work; raising an
''' event with no subscribers does nothing.
''' </summary>
Public Class OperateMainFormFunc

    Private mInterrupted As Boolean = False
    Private mCSVFileName As String = ""
    Private mCSVFilePath As String = ""


    Public Event SaveCSV()
    Public Event SaveDataPresentDisp()


    Public Sub RaiseEventSaveCSV()
        RaiseEvent SaveCSV()
    End Sub

    Public Sub RaiseEventSaveData()
        RaiseEvent SaveDataPresentDisp()
    End Sub

    Public Property Interrupted As Boolean
        Get
            Return mInterrupted
        End Get
        Set(value As Boolean)
            mInterrupted = value
        End Set
    End Property

    Public Property CSVFileName As String
        Get
            Return mCSVFileName
        End Get
        Set(value As String)
            mCSVFileName = value
        End Set
    End Property

    Public Property CSVFilePath As String
        Get
            Return mCSVFilePath
        End Get
        Set(value As String)
            mCSVFilePath = value
        End Set
    End Property


End Class

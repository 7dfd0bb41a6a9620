''' <summary>
''' Loads and validates a group setting binary file on top of BinFileAccess, which supplies the
''' loading (GetData), the read bytes (ReadData) and the ErrMsg and DspMsg messages. The constructor
''' prepares 50 empty records. readfile copies the version byte and the 50 fixed-size records out of
''' the loaded bytes. checkFileData then checks the group numbers and unit numbers of every record,
''' so it is meant to run after readfile. The read-only properties expose single fields by record
''' index.
''' </summary>
Public Class Tag1File
    Inherits BinFileAccess

    'データアクセス用クラス
    Private mReadData As New Tag1Data

    '構造体定義
    '***************************************************************************************
    '   グループ設定情報構造体
    '***************************************************************************************
    Private Class Tag1Description
        ''' <summary>
        ''' Field order and sizes define an 18-byte record: 4 unit bytes, DIDO, an 11-byte name, the
        ''' group number and the group class.
        ''' </summary>
        Public RCSC(3) As Byte  'Indoor unit No.(PI-50接続の場合、500まであるのでRCSCフォーマットは使用しない)
        Public DIDO As Byte     'PI-50接続の場合、フォーマットが異なる
        Public grpName(10) As Byte
        Public grpNo As Byte
        Public grpClass As Byte

        Public Sub New()

        End Sub
    End Class

    '扱うデータ構成を一つの構造体にまとめる
    '***************************************************************************************
    '   全てのデータを 構造体にカプセル化
    '***************************************************************************************
    Private Class Tag1Data

        Public vno As Byte
        ''' <summary>
        ''' Holds 50 records with indexes 0 to 49; the indexed properties below throw for any other
        ''' index.
        ''' </summary>
        Public RecData(49) As Tag1Description

        Public Sub New()

        End Sub
    End Class


    Public Sub New(ByVal fpath As String)
        ' 901 equals the layout readfile walks: 1 version byte plus 50 records of 18 bytes.
        MyBase.New(fpath, "Tag1+0", 901)
        ' Records are created up front so that readfile's With blocks and the accessors never meet
        ' Nothing.
        For kaisou As Integer = 0 To mReadData.RecData.Length - 1
            mReadData.RecData(kaisou) = New Tag1Description
        Next
        DspMsg = "Group setting file"
    End Sub

    '***************************************************************************************
    '   TAG1 設定ファイル パラメータ取得(Tag1+0)
    ' 　 Indoor回路設定ファイル引き渡し用構造体セット
    '***************************************************************************************
    Public Function readfile() As Boolean

        'フォーマットを確認しながら格納する(フォーマット異常があるならステータス返して利用者に確認を求めるのだけど・・)
        '　フォーマットチェック関数で実施しておく

        'Tag1読み込み
        Dim recidx, vcnt, baseidx As Integer

        Try

            'ファイルオープン

            If GetData() = False Then
                ErrMsg = "Read Error." & vbNewLine & "(" & ErrMsg & ")"
                Return False
            End If

            baseidx = 0
            mReadData.vno = ReadData(0)
            For recidx = 0 To 49
                ' Record n starts after the version byte at n*18+1. For record 2 that is byte 37,
                ' giving units at 37-40, DIDO at 41, the name at 42-52, the group number at 53 and
                ' the class at 54. Record 49 ends at byte 900.
                baseidx = (recidx * 18) + 1
                With mReadData.RecData(recidx)
                    For vcnt = 0 To 3
                        .RCSC(vcnt) = ReadData(baseidx + vcnt)
                    Next
                    .DIDO = ReadData(baseidx + 4)
                    For vcnt = 0 To 10
                        .grpName(vcnt) = ReadData(baseidx + 5 + vcnt)
                    Next
                    .grpNo = ReadData(baseidx + 16)
                    .grpClass = ReadData(baseidx + 17)
                End With
            Next

        Catch ex As Exception
            ErrMsg = "Read Error." & vbNewLine & "(" & ex.Message & ")"
            Return False
        End Try

        Return True

    End Function

    Public Overrides Function checkFileData() As Boolean

        ErrMsg = String.Empty

        Dim recidx, vcnt As Integer
        Dim incnt, outcnt As Integer
        Dim stval As Byte
        ' Group No.
        ' 1 - 50 : Group No.
        ' 99 : シェアード専用グループ
        For recidx = 0 To 49
            ' Every one of the 50 records must hold a group number of 1 to 50 or 99. This rejects
            ' unused slots too, as well as freshly constructed records whose number is still 0.
            If (mReadData.RecData(recidx).grpNo < 1 OrElse mReadData.RecData(recidx).grpNo > 50) _
                AndAlso mReadData.RecData(recidx).grpNo <> 99 Then
                ErrMsg = "Group No. Error." & AddRecNo(recidx + 1)
                Return False
            End If
            'IU/OU No.
            ' 0, 201-250 : OU No.
            ' 101-200 : IU No.
            ' 254 : None(empty)

            'Indoor Max:2, Indoor+Outdoor Max:4

            incnt = 0
            outcnt = 0
            For vcnt = 0 To 3
                stval = mReadData.RecData(recidx).RCSC(vcnt)
                ' 254 marks an empty slot and is not counted. Example: {101, 102, 103, 254} counts
                ' three indoor units and fails the limit below, while {101, 0, 201, 254} passes.
                If stval <> 254 Then
                    If stval >= 101 AndAlso stval <= 200 Then
                        incnt += 1
                    ElseIf stval = 0 OrElse (stval >= 201 AndAlso stval <= 250) Then
                        outcnt += 1
                    Else
                        ErrMsg = "RC/SC Number Error." & AddRecNo(recidx + 1)
                        Return False
                    End If
                End If
            Next

            If incnt > 2 OrElse (incnt + outcnt) > 4 Then
                ErrMsg = "RC/SC Number Error." & AddRecNo(recidx + 1)
                Return False
            End If

        Next

        Return True

    End Function

    Public ReadOnly Property Getvno As Byte
        Get
            Return mReadData.vno
        End Get
    End Property

    Default Public ReadOnly Property GetgrpNo(ByVal recidx As Integer) As Byte
        Get
            Return mReadData.RecData(recidx).grpNo
        End Get
    End Property

    Public ReadOnly Property GetgrpClass(ByVal recidx As Integer) As Byte
        Get
            Return mReadData.RecData(recidx).grpClass
        End Get
    End Property

    Public ReadOnly Property getRCSC(ByVal recidx As Integer, ByVal aryidx As Integer) As Byte
        Get
            Return mReadData.RecData(recidx).RCSC(aryidx)
        End Get
    End Property

End Class

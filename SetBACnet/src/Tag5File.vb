''' <summary>
''' Loads and validates an interlock setting binary file on top of BinFileAccess, following the same
''' pattern as the group setting file. The constructor prepares 25 empty records. readfile copies
''' the version byte, then each record's unit address and its 16 paired addresses, out of the loaded
''' bytes. checkFileData then checks the address ranges and the pairing of every record.
''' </summary>
Public Class Tag5File
    Inherits BinFileAccess

    Private mReadData As New Tag5Data

    '構造体定義
    '***************************************************************************************
    '   Lossnayインタロック設定情報構造体
    '***************************************************************************************
    Private Class Tag5Description
        Public Ventadrs As Byte
        ''' <summary>
        ''' Each record has 16 paired addresses. dmy reserves the last 3 bytes of each 20-byte
        ''' record, and readfile never fills it.
        ''' </summary>
        Public ICadrs(15) As Byte
        Public dmy(2) As Byte

        Public Sub New()

        End Sub
    End Class

    '扱うデータ構成を一つの構造体にまとめる
    '***************************************************************************************
    '   全てのデータを 構造体にカプセル化
    '***************************************************************************************
    Private Class Tag5Data

        Public Vno As Byte
        Public RecData(24) As Tag5Description

        Public Sub New()

        End Sub
    End Class

    Public Sub New(ByVal fpath As String)
        ' 501 equals 1 version byte plus 25 records of 20 bytes.
        MyBase.New(fpath, "Tag5+0", 501)
        For kaisou As Integer = 0 To mReadData.RecData.Length - 1
            mReadData.RecData(kaisou) = New Tag5Description
        Next
        DspMsg = "Interlocked LOSSNAY setting file"
    End Sub

    '***************************************************************************************
    '   TAG5 設定ファイル パラメータ取得(Tag5+0)
    ' 　 Lossnayインタロック設定ファイル引き渡し用構造体セット 
    '***************************************************************************************
    Public Function readfile() As Boolean

        Dim cntline, vcnt, recidx As Integer

        'Tag5読み込み
        Try

            'ファイルオープン
            If GetData() = False Then
                ErrMsg = "Read Error." & vbNewLine & "(" & ErrMsg & ")"
                Return False
            End If

            cntline = 0
            mReadData.Vno = ReadData(0)
            For recidx = 0 To mReadData.RecData.Length - 1
                ' Record n starts at n*20+1. For record 3 that is byte 61, with the unit address
                ' at 61, the 16 addresses at 62-77, and bytes 78-80 skipped.
                cntline = (recidx * 20) + 1
                With mReadData.RecData(recidx)
                    .Ventadrs = ReadData(cntline)
                    For vcnt = 0 To 15
                        .ICadrs(vcnt) = ReadData(cntline + 1 + vcnt)
                    Next
                End With
            Next

        Catch ex As Exception
            ErrMsg = "Read Error." & vbNewLine & "(" & ex.Message & ")"
            Return False
        End Try

        Return True

    End Function

    Public Overrides Function checkFileData() As Boolean

        Dim recno As Integer

        ErrMsg = String.Empty

        'Read data check Start
        'チェックしてやる必要アリ(LOSSNAYブロック単位で)
        'Unit addrをとる
        For recno = 0 To mReadData.RecData.Length - 1
            Dim chk01, chk02 As Boolean
            Dim y, z As Integer
            ' Locals declared inside a VB loop keep their value between iterations unless
            ' reassigned, so both flags are reset for each record.
            chk01 = False
            chk02 = False
            ' An address of 1 to 50 counts as set and &HFE counts as empty; any other value fails
            ' the record immediately.
            If mReadData.RecData(recno).Ventadrs >= 1 AndAlso mReadData.RecData(recno).Ventadrs <= 50 Then
                chk01 = True
            ElseIf mReadData.RecData(recno).Ventadrs <> &HFE Then
                ErrMsg = "Unit Address Error." & AddRecNo(recno + 1)
                Return False
            End If
            Dim icc As Integer
            For icc = 0 To 15
                If mReadData.RecData(recno).ICadrs(icc) >= 1 AndAlso mReadData.RecData(recno).ICadrs(icc) <= 50 Then
                    chk02 = True
                ElseIf mReadData.RecData(recno).ICadrs(icc) <> &HFE Then
                    ErrMsg = "Unit Address Error." & AddRecNo(recno + 1)
                    Return False
                End If
            Next

            '片方のみNG
            If chk01 = True AndAlso chk02 = True Then
                y = 1
            Else
                y = 0
            End If

            '両方まだ入れてない
            If chk01 = False AndAlso chk02 = False Then
                z = 1
            Else
                z = 0
            End If

            If (y Or z) = 0 Then 'NG
                ErrMsg = "Address Pair Error." & AddRecNo(recno + 1)
                Return False
            End If

        Next
        'Read data check End

        Return True

    End Function

    Public ReadOnly Property Getvno As Byte
        Get
            Return mReadData.Vno
        End Get
    End Property

    Default Public ReadOnly Property GetVentadrs(ByVal recidx As Integer) As Byte
        Get
            Return mReadData.RecData(recidx).Ventadrs
        End Get
    End Property

    Public ReadOnly Property getICAdrs(ByVal recidx As Integer, ByVal aryidx As Integer) As Byte
        Get
            Return mReadData.RecData(recidx).ICadrs(aryidx)
        End Get
    End Property


End Class

' Collects CSV records in memory and writes them to one file in a single pass. A caller creates a
' record ArrayList, fills it with AddField, hands it to AddRec, and repeats. PutToCsv then turns
' each stored record into one CRLF-terminated line, quoting fields where needed, and writes the
' text with the system default encoding. On failure PutToCsv returns False and leaves the reason
' in ErrMsg. Dispose empties the stored records.
Imports System
Imports System.IO
Imports System.Text
Imports Microsoft

Public Class CsvFilePut
    Implements System.IDisposable

    '====================================
    'ファイル書出し用
    '====================================
    Private mErrMsg As String = String.Empty
    Private mFilePath As String                'ファイルパス
    ''' <summary>
    ''' Used only as the ErrMsg prefix; the full-path constructor stores it without folder or
    ''' extension, while the other constructor stores fname as passed.
    ''' </summary>
    Private mFileName As String                'ファイル名
    Private mDispMsg As String                 '表示用ファイル名

    ''' <summary>
    ''' One ArrayList per output line; PutToCsv casts each element to FieldType, so fields must be
    ''' added through AddField.
    ''' </summary>
    Private mRecData As List(Of ArrayList)   'データレコード

    ''' <summary>
    ''' フィールド用関数
    ''' </summary>
    ''' <remarks></remarks>
    Private Class FieldType
        ''' <summary>
        ''' att forces FieldData to quote the value even when it holds no comma or quote.
        ''' </summary>
        Public fldval As String
        Public att As Boolean
    End Class

    ''' <summary>
    ''' コンストラクタ1
    ''' </summary>
    ''' <param name="fpath">ファイルパス</param>
    ''' <param name="fname">ファイル名</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal fpath As String, ByVal fname As String)
        'ファイルパス設定
        mFilePath = fpath & "\" & fname
        mFileName = fname     'ファイル名は更新する可能性があるので保存
        mDispMsg = mFileName
        mRecData = New List(Of ArrayList)
    End Sub

    ''' <summary>
    ''' コンストラクタ2
    ''' </summary>
    ''' <param name="fullpath">フルパスファイル</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal fullpath As String)
        Dim p As Integer
        ' Keeps the text after the last backslash and cuts it before its last dot, so
        ' C:\data\list.csv gives the name list, while the full path is the one used for writing.
        p = fullpath.LastIndexOf("\"c)
        mFileName = fullpath.Substring(p + 1)
        mFileName = mFileName.Substring(0, mFileName.LastIndexOf("."))
        mFilePath = fullpath
        mDispMsg = mFileName

        mRecData = New List(Of ArrayList)
    End Sub

#Region "レコードの追加"
    ''' <summary>
    ''' レコードの追加
    ''' </summary>
    ''' <param name="rec">レコード</param>
    ''' <remarks></remarks>
    Public Sub AddRec(ByVal rec As ArrayList)
        'データレコードの設定
        mRecData.Add(rec)
    End Sub
#End Region

#Region "フィールドの生成"
    ''' <summary>
    ''' フィールドの生成
    ''' </summary>
    ''' <param name="lst">レコードリスト</param>
    ''' <param name="fldvalue">フィールド値</param>
    ''' <param name="att">属性化フラグ</param>
    ''' <remarks></remarks>
    Public Sub AddField(ByVal lst As ArrayList, ByVal fldvalue As String, Optional ByVal att As Boolean = False)
        ' A Nothing record is ignored without error.
        If lst Is Nothing Then
            Exit Sub
        End If
        Dim w As New FieldType
        w.fldval = fldvalue
        w.att = att
        lst.Add(w)
    End Sub
#End Region

#Region "Csvファイルの書込み"
    ''' <summary>
    ''' CSV書込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Function PutToCsv() As Boolean
        Dim sb As StringBuilder
        Dim r As Integer
        Dim f As Integer
        Try

            ' Append is False, so an existing file is truncated when the writer opens, before any
            ' record is formatted.
            Using sw As New StreamWriter(mFilePath, False, System.Text.Encoding.Default)
                sb = New StringBuilder()
                For r = 0 To mRecData.Count - 1

                    '項目を書くのと','の挿入
                    For f = 0 To mRecData(r).Count - 1
                        ' The third argument is True for every field but the last, so fields x and
                        ' y produce x,y with no trailing comma.
                        sb.Append(FieldData(CType(mRecData(r)(f), FieldType).fldval, CType(mRecData(r)(f), FieldType).att, f < mRecData(r).Count - 1))
                    Next
                    'レコード行の終端を表す\r\nを挿入
                    sb.Append(vbCrLf)
                Next

                'ファイルへ吐き出し
                If sb.Length > 0 Then
                    ' With no records the builder stays empty, and the file is left created but
                    ' empty.
                    sw.Write(sb.ToString())
                End If

            End Using

        Catch ex As Exception
            ' Bad casts and IO errors all end here and nothing is rethrown, so callers must check
            ' the False result and read ErrMsg, e.g. list: followed by the exception message.
            mErrMsg = mFileName + ":" + ex.Message
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "CSVファイル出力時の１項目を編集する"
    ''' <summary>
    ''' CSVファイル出力時の１項目を編集する
    ''' </summary>
    ''' <param name="s">文字列</param>
    ''' <param name="flg">属性フラグ</param>
    ''' <param name="AddComma">カンマフラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FieldData(ByVal s As String, ByVal flg As Boolean, _
                           ByVal AddComma As Boolean) As String
        Dim w As String
        w = ""
        ' Nothing counts as empty for the tests; quoting doubles every inner quote, so a"b becomes
        ' "a""b" and 1,2 becomes "1,2".
        Dim t As String = If(s, String.Empty)
        If flg OrElse t.Contains(",") OrElse t.Contains("""") Then
            w = """" & t.Replace("""", """""") & """"
        Else
            w = s
        End If
        If AddComma Then
            w = w & ","
        End If
        Return w
    End Function
#End Region

#Region "プロパティ"

    Public ReadOnly Property FileName() As String
        Get
            Return Me.mFileName
        End Get
    End Property

    Public Property ErrMsg() As String
        Get
            Return Me.mErrMsg
        End Get
        Set(ByVal value As String)
            Me.mErrMsg = value
        End Set
    End Property

#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Dim i As Integer
                ' Clears each record list and then the outer list, so ArrayLists a caller still
                ' holds are emptied as well.
                For i = 0 To mRecData.Count - 1
                    mRecData(i).Clear()
                Next
                mRecData.Clear()
            End If

        End If
        ' Set whether or not disposing is True, so every later call does nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region


End Class

''' <summary>
''' Sorts arbitrary objects by up to ten integer keys by storing each object and its keys as a row
''' in an in-memory DataTable and letting DataTable.Select order the rows. The constructor fixes the
''' key count and creates one Object column plus integer columns key0, key1 and so on. Add appends
''' rows. GetSortedList turns the per-key sort directions into a DataTable sort expression, strips
''' the keys marked none, and returns the stored objects in the resulting order. Clear empties the
''' rows but keeps the columns, so an instance can be refilled with the same key layout.
''' </summary>
Public Class MultiSort
    '-----------------------------------------------------------------------
    '   日付    ：  170620
    '   機能    ：  連携元機器No.の一覧のパースに使用
    '-----------------------------------------------------------------------

    '【複数の値をグループ化した状態でソートするクラス】
    '
    '1つのものに対して複数の値を持つようなオブジェクトを配列として集めた物に対し、
    '複数の値をキーに設定してソートを行う。
    'ソート順は各キーの優先度によって決定される。
    '(最初に設定したキー値で並び順が決定され、その値が同じものに限って2つめのキー値による並び順が決定され...と続く)
    '
    'ソートはSortedListに詰め直した形で返ってくるので、
    'クラス外で扱い易い形を作成し、GetSortedListで受け取ることで
    '複数キーのソートを容易に実現できる。
    '(クラス外で処理を行わなければならないため、格納データには制限がかかる。)
    '
    'あらかじめキーの数を決定しており、使用者はその数以下であればいくつでもキー設定が可能。
    '(キー数最小1、キー数最大10)
    '
    'ソート順は昇順(ASC:小→大)降順(DESC:大→小)ソート可能。
    '
    '【クラス外で処理しやすい形を作成したくない】とき(キーの数が1以下でいい時等)は
    'ListのSortメソッドやDataTable.Selectメソッドを使用した方が早く確実。
    '(格納するデータにも、設定できるキーの数にも制限が無い。)


    '【使い方】
    'INIT : MultiSort Objを生成。
    '       [使用するキー個数]を渡す(この個数分が、SortedListを作成する際に設定できるキーの数になる)
    '
    '格納 : Addメソッドを使用し、[格納する値](任意)と[キーとなる数値(複数可)]を追加する。
    '
    'ソート候補の中から任意にキーを設定してSortする。
    '必要なキーの数は[必ず使用するキー個数]より少なくならなければならない。
    'なお、設定したキーの順番が優先度となる。(添字0のオブジェクトが新しい優先度となる。)
    '   0個の時 : ソートせず、格納した順番のSortedListを返す
    '   1個以上の時 : ソートを行う
    'ソート順についてはMultiSort.SortTypeを参照。
    'GetSortedList : [各キーに設定するソート順](任意の個数)を渡す。
    '                (キーに設定する順番を指定するため、Enum値を指定する。)
    '＊引数の設定可能な上限はクラス初期化時にもっている。
    '  この数を超える引数を渡すと例外を吐く。


    '【格納データの制限】
    'コンストラクタでキーの最大設定数を指定する。(これは10以下でなければならない。)
    'クラスを使用する側で作成する[ソートすることとなる値]をキーの個数分だけ集めたクラスを作り、
    '[値]の部分に渡す。
    '渡すデータ群が複数の値を持たない場合、このクラスは利用できない。
    '格納データに制限がかかる。


    'データキー指定用文字列定数
    Private Const COLOBJ As String = "objValue"
    ''' <summary>
    ''' Key columns are named with this prefix plus a zero-based index, so the third key is column
    ''' key2; GetSortedList builds its sort expression from the same naming.
    ''' </summary>
    Private Const COLKEY As String = "key"


    Private mDt As DataTable = Nothing


    'ソート順種類
    Public Enum SortType
        none = 0    'なし(ソートしない)
        asc         '昇順(小→大)
        desc        '降順(大→小)
    End Enum


    '------------------------------------------------------------------------
    '   インスタンスの生成
    '
    '    パラメータ：   keyNum   :   キー設定数の最大値
    '------------------------------------------------------------------------
    Public Sub New(ByVal keyNum As Integer)
        ' Only 1 to 10 keys are accepted; any other count throws ArgumentOutOfRangeException
        ' before the table is created.
        If keyNum < 1 OrElse 10 < keyNum Then
            Throw New System.ArgumentOutOfRangeException
        End If

        '配列確保
        mDt = New DataTable

        'データキーを設定
        mDt.Columns.Add(COLOBJ, GetType(Object))
        ' The value column is added first, so it is column 0, which CreateSortedList reads back by
        ' position.
        For i As Integer = 0 To keyNum - 1
            mDt.Columns.Add(COLKEY & i.ToString, GetType(Integer))
        Next

        Clear()
    End Sub


    '------------------------------------------------------------------------
    '   既存データを消去
    '------------------------------------------------------------------------
    Public Sub Clear()
        mDt.Clear()
    End Sub

    '------------------------------------------------------------------------
    '   格納する配列にデータを追加
    '   配列をObjectType[]に可変(暗黙的変換)でき、添字0のみ、[{}]で囲まなくてもOK(必要なら囲う)
    '   例：Obj.Add(hoge) , Obj.Add(hoge, key1)
    '       Obj.Add(hoge, key1, key2, key3)
    '       Obj.Add(hoge, {key1, key2, key3})
    '
    '    パラメータ：   value   :   データ(任意)
    '               :     key   :   変数1つのデータ(オブジェクト)に設定されているキー値
    '                               キー数は[Add(数=key数+1)][ARRAY(数=key数)]
    '------------------------------------------------------------------------
    Public Sub Add(value As Object, ParamArray key As Integer())
        ' At least one key is required, and passing only a value throws ArgumentNullException.
        ' Keys fill key0 onward in order. Fewer keys than columns leave the remaining columns
        ' DBNull, and more keys than columns make the lookup by column name throw.
        If key Is Nothing OrElse key.Length < 1 Then
            Throw New System.ArgumentNullException
        End If

        Dim dr As DataRow = mDt.NewRow
        dr(COLOBJ) = value

        For i As Integer = 0 To key.Length - 1
            dr(COLKEY & i.ToString) = key(i)
        Next

        mDt.Rows.Add(dr)
    End Sub

    '------------------------------------------------------------------------
    '   キー設定とソート順設定によって並び替えた配列を生成して取得
    '    注意[引数の数≧キー数]であること
    '   配列をMultiSort.SortType[]に可変(暗黙的変換)でき、添字0のみ[{}]で囲って渡さなくてもOK
    '   (必要なら囲う)
    '   例：Obj.GetSortedList(hoge) , Obj.GetSortedList(hoge, fuga)
    '       Obj.GetSortedList(hoge, fuga, piyo)
    '       Obj.GetSortedList(hoge, {fuga, piyo})
    '
    '    パラメータ：   sortType     :   ソート順設定/添字0が優先度順位高(任意)
    '------------------------------------------------------------------------
    Public Function GetSortedList(ParamArray sortType As SortType()) As Object()
        If sortType Is Nothing OrElse sortType.Length < 1 Then
            Throw New System.ArgumentNullException
        End If

        'ソート文字列を作成
        Dim strSort As String = String.Empty

        '指定されたキーに設定されたソート方法を連結
        '※後から指定されたソート方法が[ORDER BY]句の後ろになる。
        For i As Integer = 0 To sortType.Length - 1
            ' The i-th direction applies to column keyi, so position in the argument list is
            ' priority. A none entry contributes an empty string, leaving a stray ", " that
            ' GetFormatOrderText removes. More directions than key columns produce a sort on a
            ' missing column, which DataTable.Select rejects with an exception.
            strSort &= GetSortText(COLKEY & i.ToString, sortType(i)) & ", "
        Next

        'ソート文字列を整形
        strSort = GetFormatOrderText(strSort)

        'ソートを行う
        GetSortedList = CreateSortedList(strSort)

        Return GetSortedList
    End Function

    '------------------------------------------------------------------------
    '   SortByを行い不要情報を削除して並べなおしたリストを作成
    '------------------------------------------------------------------------
    Private Function CreateSortedList(orderText As String) As Object()
        Dim dr As DataRow() = Nothing
        Dim drLen As Integer
        Dim formatObj As Object()

        Const SELECTCOL As String = COLOBJ


        ' An empty filter selects every row, and an empty sort expression, as when every direction
        ' is none, applies no ordering.
        dr = mDt.Select(String.Empty, orderText)

        '配列をデータ数ぴったりにして、できた配列に格納しなおす
        drLen = dr.Length - 1
        ' With no rows drLen is -1, so the array is empty and the loop does not run.
        formatObj = New Object(drLen) {}
        For i As Integer = 0 To drLen
            formatObj(i) = dr(i)(0)
        Next

        Return formatObj
    End Function

    '------------------------------------------------------------------------
    '   キー名称とソートタイプから文字列を整形して返す
    '------------------------------------------------------------------------
    Private Function GetSortText(keyName As String, type As SortType) As String
        ' Any value outside the enum also yields an empty string and is dropped just like none.
        Select Case type
            Case SortType.none
                Return String.Empty
            Case SortType.asc
                Return keyName & " ASC"
            Case SortType.desc
                Return keyName & " DESC"
        End Select

        '例外処理
        Return String.Empty
    End Function

    '------------------------------------------------------------------------
    '   ソート文字列を整形して返す
    '------------------------------------------------------------------------
    Private Function GetFormatOrderText(orderText As String) As String
        Dim strText As String = orderText.Trim
        Dim oText As String

        If strText = String.Empty Then
            Return String.Empty
        End If

        'NONE TYPEを除去しなければならない(SQL文で[ORDER BY]の後に設定を行わない形)
        Dim strArray As String() = strText.Split(","c)
        If strArray.Length < 1 Then
            Return strText
        End If

        Dim strList As List(Of String) = New List(Of String)
        For i As Integer = 0 To strArray.Length - 1
            If strArray(i).Trim <> String.Empty Then
                strList.Add(strArray(i))
            End If
        Next

        '最後に整形し直した配列を連結して文字列にして返却
        Dim arr As String() = strList.ToArray

        oText = String.Join(",", arr)
        Return oText
    End Function

End Class

' Edits which addresses belong to each of 50 groups and writes the result back through
' IFDataAccess, as an embedded child form. It keeps one buffer per EC, or a single buffer when EC
' is off. On load, SetDisp builds the 50 grid rows, LoadDataToBuf copies the stored group records
' into the buffers, and LoadData draws the selected buffer through RowDisp. Importing a Tag1 file
' replaces the selected buffer. IsRightInputValues must pass before SaveData clears the stored
' lists and records and rebuilds them from the buffers. The Modified and FormModified flags tell
' the host form whether there are unsaved edits or a completed save.
Option Explicit On

Public Class GroupForm
    Implements Def.IFormAccess

    ''' <summary>
    ''' Set True only by a successful SaveData and cleared by ResetModifiedFlg, so the host can tell
    ''' that data was written.
    ''' </summary>
    Private mFormModified As Boolean = False
    ''' <summary>
    ''' Set by a file import and cleared by LoadData, SaveData and ResetModifiedFlg.
    ''' </summary>
    Private mModified As Boolean = False
    Private mIFDatAcc As IFDataAccess

    '追加 20140407
    Private Class ECDATA_TYPE
        ''' <summary>
        ''' The lists are not created here but in LoadDataToBuf, so that method must run before
        ''' RowDisp, SaveData or IsRightInputValues reads a slot.
        ''' </summary>
        Public mAddressArr(250) As List(Of Integer)
    End Class

    '定数
#Region "Const value"
    ''' <summary>
    ''' Bounds the group numbers 1 to 50, the grid rows, and the UC address range 1 to 50 scanned in
    ''' RowDisp.
    ''' </summary>
    Private Const GROUPMAX As Integer = 50
#End Region

    '追加 20140407
#Region "EC private Field"
    Private mMnetAdrs(2) As Integer '各ECのユニット番号
    Private mUseEC As Boolean = False 'ECオプション
    Private mIsECBtn As Boolean = False 'ECボタン選択
    ''' <summary>
    ''' Index 0 to 2 into mECData that chooses the buffer shown and imported; without EC it stays 0.
    ''' </summary>
    Private mEcBtnNo As Integer = 0 '選択されているECタブのINDEX

    ''' <summary>
    ''' Without EC, only index 0 is loaded, shown and saved.
    ''' </summary>
    Private mECData(2) As ECDATA_TYPE '3つのセットバック設定
#End Region

    ''' <summary>
    ''' The caller's mnetAddress needs at least four elements when EC is used (indexes 1 to 3 are
    ''' read), otherwise at least one.
    ''' </summary>
    Public Sub New(ByVal ifDatAcc As IFDataAccess, ByVal mnetAddress() As Integer)

        Me.InitializeComponent()
        Me.BackColor = FormColors.FormBack
        Me.TopLevel = False
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.Dock = System.Windows.Forms.DockStyle.Fill

        Me.mIFDatAcc = ifDatAcc
        ' Only the exact value "USE" turns EC mode on; any other value leaves it off.
        If (Me.mIFDatAcc.SystemData.UseEc.Value = "USE") Then
            Me.mUseEC = True
            '手入力用バッファに値を保存
            Me.mMnetAdrs(0) = mnetAddress(1)
            Me.mMnetAdrs(1) = mnetAddress(2)
            Me.mMnetAdrs(2) = mnetAddress(3)
        Else
            Me.mMnetAdrs(0) = mnetAddress(0)
        End If

        Me.mECData(0) = New ECDATA_TYPE
        Me.mECData(1) = New ECDATA_TYPE
        Me.mECData(2) = New ECDATA_TYPE

    End Sub

#Region "Form Event"


    ''' <summary>
    ''' SetDisp must run first because RowDisp writes into Rows(groupNo - 1), which exist only after
    ''' SetDisp adds them; the buffers must be filled before LoadData reads them.
    ''' </summary>
    Private Sub GroupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()

        Me.LoadDataToBuf()
        Me.LoadData()

    End Sub

    ''' <summary>
    ''' Rebuilds all three buffers from the store. With EC, each list element whose EC is 1 to 3 and
    ''' whose SystemData(ec - 1) is non-empty loads that EC's records into buffer ec - 1. Without
    ''' EC, only an element with EC 0 is used; it loads record set 1 into buffer 0, and the loop
    ''' then stops.
    ''' </summary>
    Private Sub LoadDataToBuf()
        Dim ec As Integer
        Dim address As Integer
        Dim group As Integer
        Dim register As Boolean
        Dim ecNum As Integer

        Dim grpList As MnetGroupListElement() '20140409

        '20140409[
        Dim grp As MnetGroupRecordElement() 'グループ番号とアドレスを持つレコードクラス
        '20140409]


        '手入力バッファ初期化
        '最大アドレス分設定　アドレス値保存用リスト作成
        For eci = 0 To 2
            ' Every slot gets a new list, which discards any unsaved edits in all three buffers.
            For add = 0 To Me.mECData(eci).mAddressArr.Length - 1
                Me.mECData(eci).mAddressArr(add) = New List(Of Integer)
            Next
        Next

        'eco毎ループ　０～２
        '各ECオプションの有無及び、ECオプションの空白チェックは
        'メニューで行っている想定(ECオプションの空白があり、ECオプションを利用する場合、エラーページは表示されない想定）
        grpList = Me.mIFDatAcc.GetMnetGroupClassLists '20140407

        For Each ii As MnetGroupListElement In grpList '20140407
            address = 0
            group = 0
            ' CInt throws if the stored EC text is not numeric.
            ec = CInt(ii.EC.Value)
            ecNum = -1
            register = False

            'ECオプションの有無によりDBへの保存条件が異なる
            If (Me.mUseEC = True) Then
                If (ec > 0) AndAlso (ec <= 3) Then
                    '取得ECリストのデータが存在しているならば
                    If (Me.mIFDatAcc.SystemData(ec - 1).Value <> String.Empty) Then
                        register = True
                        ecNum = ec
                    End If
                End If
            Else
                If (ec = 0) Then
                    '取得結果リストにECオプション0として存在しているならば
                    register = True
                    ' Record set 1 is read because SaveData stores non-EC records under key eci +
                    ' 1, which is 1.
                    ecNum = 1
                End If
            End If

            If (register = True) Then
                'EC値が正しく、ユニット即値なしであれば
                'カレントEC値を0-2に変換し、手入力バッファのリストインデックスにする

                grp = Me.mIFDatAcc.GetMnetGroupRecords(ecNum)

                For Each jj As MnetGroupRecordElement In grp '20140409
                    ' The address is used directly as an index, so a stored address outside 0 to
                    ' 250 throws.
                    address = CInt(jj.Address.Value)
                    group = CInt(jj.Group.Value)

                    ' 手入力データにアドレスが含まれなければ 
                    If (Me.mECData(ecNum - 1).mAddressArr(address).Contains(group) = False) Then
                        Me.mECData(ecNum - 1).mAddressArr(address).Add(group)
                    End If
                Next

                'ECオプション無効時は最初の一件で終了
                If (Me.mUseEC = False) Then
                    Exit For
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Styles the controls and adds 50 rows whose first cell is the group number. It sets which
    ''' buttons are visible, so it must run after the constructor has fixed mUseEC.
    ''' </summary>
    Private Sub SetDisp()

        Me.SuspendLayout()

        'ラジオボタンの外観を四角に変更
        EC1Button.FlatStyle = FlatStyle.Flat
        EC2Button.FlatStyle = FlatStyle.Flat
        EC3Button.FlatStyle = FlatStyle.Flat
        Me.ReadFileButton.FlatStyle = FlatStyle.Flat

        FormSettings.SetTitle(Me.TitleLabel, Def.PageIndex.Group)
        FormSettings.SetButtonDisp(Me.OKButton)
        FormSettings.SetButtonDisp(Me.NGButton)
        FormSettings.SetButtonDisp(Me.ReadFileButton)
        FormSettings.SetSelectBtn(Me.EC1Button)

        With Me.GroupExDataGridView
            .IconList = New List(Of System.Drawing.Icon) From {Nothing, My.Resources.IC16, My.Resources.RC16, My.Resources.SC16}
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.Font = New System.Drawing.Font("MS Gothic", 9)
            ' Each added row gets the group number 1 to 50 in column 0; columns 1 to 3 stay empty
            ' until RowDisp fills them.
            Dim temp(3) As String
            temp(0) = "" : temp(1) = "" : temp(2) = "" : temp(3) = ""
            For Dim1 = 1 To GROUPMAX
                temp(0) = Dim1.ToString()
                .Rows.Add(temp)
            Next
        End With
        'EC有無によるボタン表示
        If (Me.mUseEC) Then
            Me.ECButtonPanel.Visible = True
        Else
            Me.ECButtonPanel.Visible = False
        End If
        '「インポート」ボタンを表示するかどうか
        If (Me.mUseEC) Then
            'おそらく、このパスに入ることはないはず。
        Else
            ' Without EC, the import button follows the shared MainForm.ImportSetting; with EC,
            ' the designer default is kept.
            Me.ReadFileButton.Visible = MainForm.ImportSetting
        End If

        'OKボタンは隠し設定
        Me.OKButton.Visible = False
        'NOボタンも隠し設定
        Me.NGButton.Visible = False
        '20140328 CellToolTipを表示しない
        Me.GroupExDataGridView.ShowCellToolTips = False
        Me.ResumeLayout(False)
    End Sub

#End Region

#Region "EC Event"
    ''' <summary>
    ''' One handler serves all three EC buttons. mIsECBtn tells LoadData that this redraw is only a
    ''' change of view.
    ''' </summary>
    Private Sub EcBtn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EC1Button.Click, EC2Button.Click, EC3Button.Click
        FormSettings.SetSelectBtn(CType(sender, System.Windows.Forms.Button))
        If sender Is EC1Button Then
            Me.mEcBtnNo = 0
        ElseIf sender Is EC2Button Then
            Me.mEcBtnNo = 1
        ElseIf sender Is EC3Button Then
            Me.mEcBtnNo = 2
        Else
            Me.mEcBtnNo = 0
        End If

        Me.mIsECBtn = True
        Me.LoadData()
    End Sub

    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GroupExDataGridView.CellDoubleClick
    End Sub

    Public Sub LoadData() Implements Def.IFormAccess.LoadData
        If (Me.mEcBtnNo < 0) OrElse (Me.mEcBtnNo > 2) Then Return

        ' Snapshot taken so an EC switch can be told apart from a real modification made during
        ' the redraw.
        Dim ModifiedState As Boolean = Me.mModified

        If Not (Me.mUseEC) Then
            'EC無し
        Else
            'EC有り
        End If
        For num As Integer = 1 To GROUPMAX
            '１～50
            Me.RowDisp(num)
        Next

        ' After an EC switch, the flag is reset only if it was False before the redraw, so an
        ' earlier import stays marked as modified. Every other call clears the flag outright.
        If (Me.mIsECBtn) Then
            Me.mIsECBtn = False
            If (ModifiedState = False) AndAlso (Me.mModified = True) Then
                Me.mModified = False
            End If
        Else
            Me.mModified = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the three address strings for one group from the selected buffer: UC addresses 1 to
    ''' 50 padded to width 2, RC addresses 101 to 200 and SC addresses 0 and 201 to 250 padded to
    ''' width 3. For example, group 4 holding addresses 3 and 12 shows " 3 12 " in the UC column.
    ''' Addresses 51 to 100 are not shown in any column.
    ''' </summary>
    Private Sub RowDisp(ByVal groupNo As Integer)
        Dim ucString As String = String.Empty
        Dim rcString As String = String.Empty
        Dim scString As String = String.Empty

        'UCグループ
        For add As Integer = 1 To GROUPMAX
            '手入力データにアドレスとグループが含まれるならば
            If Me.mECData(Me.mEcBtnNo).mAddressArr(add).Contains(groupNo) Then
                ucString &= add.ToString.PadLeft(2) & " "
            End If
        Next

        'RCグループ
        For add As Integer = 101 To 200
            '手入力データにアドレスとグループが含まれるならば
            If Me.mECData(Me.mEcBtnNo).mAddressArr(add).Contains(groupNo) Then
                rcString &= add.ToString.PadLeft(3) & " "
            End If
        Next

        'SCグループ
        If Me.mECData(Me.mEcBtnNo).mAddressArr(0).Contains(groupNo) Then
            ' Address 0 is listed first in the SC column as "  0 ".
            scString &= "  0 "
        End If
        For add As Integer = 201 To 250
            '手入力データにアドレスとグループが含まれるならば
            If Me.mECData(Me.mEcBtnNo).mAddressArr(add).Contains(groupNo) Then
                scString &= add.ToString.PadLeft(3) & " "
            End If
        Next

        '得たアドレスを入れる
        Me.GroupExDataGridView.Rows(groupNo - 1).Cells(1).Value = ucString
        Me.GroupExDataGridView.Rows(groupNo - 1).Cells(2).Value = rcString
        Me.GroupExDataGridView.Rows(groupNo - 1).Cells(3).Value = scString

    End Sub

    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified

        Get
            Return Me.mModified
        End Get

    End Property

    ''' <summary>
    ''' First clears the records under each stored list's EC, then clears the lists. It then adds
    ''' one list per buffer (only buffer 0 without EC) and one record per group and address pair, in
    ''' group then address order. On the first failed add it shows a warning and returns False,
    ''' leaving whatever was already cleared or added.
    ''' </summary>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData
        Dim eco As Integer
        Dim grp As MnetGroupListElement

        For Each jo As MnetGroupListElement In Me.mIFDatAcc.GetMnetGroupClassLists '20140409
            eco = CInt(jo.EC.Value)

            ' EC 0 maps to key 1 because non-EC records are stored and loaded under record set 1.
            If (eco = 0) Then
                eco = 1
            End If
            Me.mIFDatAcc.ClearMnetGroupClassRecords(eco)
        Next

        Me.mIFDatAcc.ClearMnetGroupClassLists()
        For eci As Integer = 0 To 2
            grp = New MnetGroupListElement
            If (Me.mUseEC) Then
                ' With EC the lists are tagged "1" to "3"; without EC a single list is tagged "0".
                ' Records always use key eci + 1.
                grp.EC.Value = (eci + 1).ToString
            Else
                grp.EC.Value = "0" '即値0:
            End If
            If (Me.mIFDatAcc.AddMnetGroupClassList(grp) = False) Then
                'エラーメッセージ
                MessageBox.Show(String.Format("AddMnetGroupClassList Operation Failed. Index={0}", eci.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            'UC1～GR50に対する処理
            For grp_num As Integer = 1 To GROUPMAX
                'Address000～Address250に対する処理
                For Addr As Integer = 0 To 250

                    ' バッファから目的のグループ番号のアドレスを取得
                    If (Me.mECData(eci).mAddressArr(Addr).Contains(grp_num) = True) Then
                        ' For example, address 12 holding group 4 in buffer 0 becomes a record
                        ' with Group "4" and Address "12" under key 1.
                        Dim ir As New MnetGroupRecordElement
                        ir.Group.Value = grp_num.ToString
                        ir.Address.Value = Addr.ToString

                        If (Me.mIFDatAcc.AddMnetGroupClassRecord(eci + 1, ir) = False) Then
                            'エラーメッセージ
                            MessageBox.Show(String.Format("AddMnetGroupRecord Operation Failed. group={0}", grp_num.ToString), "SaveData", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                Next
            Next

            If (Me.mUseEC = False) Then
                Exit For
            End If
        Next

        Me.mModified = False
        Me.mFormModified = True

        Return True
    End Function

    Private Sub ChangeCellBackcolor(ByVal UseNotUse As Boolean)
        '使用状態
        If (UseNotUse = True) Then
            Me.GroupExDataGridView.DefaultCellStyle.BackColor = Color.White
        Else
            '未使用状態
            Me.GroupExDataGridView.DefaultCellStyle.BackColor = Color.Gainsboro
        End If
    End Sub

    ''' <summary>
    ''' Each group that has an address the model lookup classes as "RC" or "SC" must also have a
    ''' "UC" address. The first group that breaks this shows a warning, and the function returns
    ''' False; a group with no addresses passes. Without EC only buffer 0 is checked.
    ''' </summary>
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Dim ret As Boolean = False
        Dim foundUC As Boolean = False
        Dim foundSC As Boolean = False
        Dim foundRC As Boolean = False
        Dim model As String
        '追加
        For eci As Integer = 0 To 2
            '   group 1 ~ 50
            For i As Integer = 1 To GROUPMAX
                foundUC = False
                foundSC = False
                foundRC = False
                For addr As Integer = 0 To 250
                    If Me.mECData(eci).mAddressArr(addr).Contains(i) Then
                        model = MnetGroupRecordElement.ConvertAddressToModel(addr)
                        If (model = "UC") Then
                            foundUC = True
                        ElseIf (model = "RC") Then
                            foundRC = True
                        ElseIf (model = "SC") Then
                            foundSC = True
                        End If

                        ' One UC address makes the group valid whatever else it holds, so the
                        ' address scan stops early.
                        If (foundUC = True) Then
                            Exit For
                        End If
                    End If
                Next

                If (foundUC = False) AndAlso ((foundRC = True) Or (foundSC = True)) Then
                    ret = True
                    MessageBox.Show(Def.AddMsgID("MSG21000004", 1), My.Resources.MSG90000092, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit For
                End If
            Next
            If (ret = True) Then
                Exit For
            End If
            If (Me.mUseEC = False) Then
                Exit For
            End If
        Next
        Return (Not ret)

    End Function

#End Region

#Region "Button Event"

    ''' <summary>
    ''' Reloads every buffer from the store and redraws, which drops unsaved edits and clears
    ''' mModified.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NGButton.Click
        Me.LoadDataToBuf()
        Me.LoadData()

    End Sub

    ''' <summary>
    ''' Validation runs first so an invalid buffer is never written; SaveData's return value is not
    ''' checked here.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKButton.Click
        If (Me.IsRightInputValues() = False) Then
            Exit Sub
        End If
        Me.SaveData()
    End Sub

    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            Return Me.mFormModified
        End Get
    End Property

    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        Me.mFormModified = False
        Me.mModified = False
    End Sub

    ''' <summary>
    ''' Imports a Tag1 file from a chosen folder into the selected EC buffer. The buffer is cleared
    ''' only after the folder choice and all three file checks succeed, so any earlier failure
    ''' leaves it as it was.
    ''' </summary>
    Private Sub ReadFileButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadFileButton.Click
        Dim ret As Integer
        Dim add As Integer
        Dim grp As Integer

        'フォルダ選択失敗の場合
        MainForm.FolderBrowserDialog.Description = "Please select the folder with the Group setting file 'Tag1+0'."
        If (MainForm.FolderBrowserDialog.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
            Return
        End If
        Dim folder As String = MainForm.FolderBrowserDialog.SelectedPath

        '選択されたディレクトリ中にあるファイルをチェック
        Dim Tag1 As New Tag1File(folder)
        If (Not Tag1.checkfile()) Then
            '失敗したらエラー表示、Tag1なし
            MessageBox.Show(Tag1.ErrMsg, "Read Files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'Tag1ファイルを読み込み
        If (Not Tag1.readfile()) Then
            'ファイルがあったけど、読み込みに二度失敗した場合、エラー表示
            MessageBox.Show(Tag1.ErrMsg, "Read Files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        'ファイルに決まったフォーマットになっていない部分がある場合、エラー表示
        If (Not Tag1.checkFileData()) Then
            MessageBox.Show(Tag1.ErrMsg, "Read Files", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        '手入力データの初期化
        '最大アドレスの領域を初期化
        For add = 0 To Me.mECData(Me.mEcBtnNo).mAddressArr.Length - 1
            Me.mECData(Me.mEcBtnNo).mAddressArr(add) = New List(Of Integer)
        Next
        ' ｸﾞﾙｰﾌﾟ1～50迄繰り返し
        ret = 0
        grp = 0
        With Me.mECData(Me.mEcBtnNo)
            For int_data1 As Integer = 0 To GROUPMAX - 1
                '変数（ｸﾞﾙｰﾌﾟ番号）に内部変数をセット
                grp = int_data1 + 1

                'アドレス0～3迄を繰り返し　アドレス設定がない場合は、ret=254で返ってくる。
                For add_data1 As Integer = 0 To 3
                    ' The returned address is used directly as an index into mAddressArr, so any
                    ' value other than &HFE must be within 0 to 250.
                    ret = Tag1.getRCSC(int_data1, add_data1)
                    If ret <> (&HFE) Then
                        ' 文字列の0をリターンする場合を考慮( 当プログラム中リターン値254は有効とする )
                        '見つかったアドレスが手入力リストに存在していないならば
                        If (.mAddressArr(ret).Contains(grp) = False) Then
                            '追加
                            .mAddressArr(ret).Add(grp)
                        End If
                    End If
                Next

                ' data1=ｸﾞﾙｰﾌﾟ番号 data2=UC番号
                '　アドレス1(add=0)に現在のグループ番号が含まれていること
                If (Tag1.GetgrpClass(int_data1) = 1) Then
                    'アドレス1に含まれるグループにおいて
                    For uc As Integer = 0 To 49
                        '該当内部変数に内部変数＋１が存在していれば
                        grp = Tag1(uc)
                        If (grp = int_data1 + 1) Then
                            ret = uc + 1
                            '見つかったアドレスが手入力リストに存在していないならば
                            If (.mAddressArr(ret).Contains(grp) = False) Then
                                '追加
                                .mAddressArr(ret).Add(grp)
                            End If
                        End If
                    Next
                End If '取得OK
            Next
        End With
        ' The flag is set after LoadData because LoadData clears mModified when no EC switch is
        ' pending.
        Me.LoadData()
        Me.mModified = True
    End Sub

#End Region


    ''' <summary>
    ''' A hidden toggle: double-clicking the title with Ctrl and Shift held flips the import
    ''' button's visibility and the shared MainForm.ImportSetting. It is ignored in EC mode.
    ''' </summary>
    Private Sub TitleLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TitleLabel.DoubleClick

        If (Me.mUseEC) Then
            Return
        End If

        If ((Control.ModifierKeys And Keys.Control) = Keys.Control) AndAlso ((Control.ModifierKeys And Keys.Shift) = Keys.Shift) Then
            If (MainForm.ImportSetting = False) Then
                Me.ReadFileButton.Visible = True
                MainForm.ImportSetting = True
            Else
                Me.ReadFileButton.Visible = False
                MainForm.ImportSetting = False
            End If
        End If

    End Sub
End Class

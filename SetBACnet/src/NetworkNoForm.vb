''' <summary>
''' Modal dialog for adding or editing one BACnet network entry: a network number, a network type
''' that offers only "IP", and a router IP address and port. The caller chooses add or edit mode in
''' the constructor, sets the public properties before showing the form, and reads them back after a
''' DialogResult of OK. On load in edit mode, the properties are copied into the controls, and
''' fields are locked according to the number's range. On OK, the inputs are validated and
''' normalized, then copied back into the backing fields. NetworkNoList supplies the numbers already
''' in use, for the duplicate check.
''' </summary>
Public Class NetworkNoForm

    ''' <summary>
    ''' True for add mode. LoadData is then skipped, so the controls keep their designer state and
    ''' the number box stays enabled, which is what lets the duplicate check in IsRightInputValues
    ''' run.
    ''' </summary>
    Private mUseAdd As Boolean

    ''' <summary>
    ''' ネットワーク番号
    ''' </summary>
    Private mNetworkNo As String
    ''' <summary>
    ''' ネットワークタイプ
    ''' </summary>
    Private mNetworkType As String
    ''' <summary>
    ''' BACnetアドレス
    ''' </summary>
    Private mRouterAdrs As String
    ''' <summary>
    ''' BACnetポート番号
    ''' </summary>
    Private mRouterPort As String

    ''' <summary>
    ''' ネットワーク番号(重複チェック用配列)
    ''' </summary>
    Private mNetworkNoList() As String
    ''' <summary>
    ''' useAdd is only stored here and acted on in NetworkNoForm_Load, so the properties may be set
    ''' after construction as long as this happens before the form loads.
    ''' </summary>
    Public Sub New(ByVal useAdd As Boolean)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .TopLevel = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            .BackColor = FormColors.FormBack
        End With
        FormSettings.SetFormClientSize(Me.NGButton)
        mUseAdd = useAdd
    End Sub
    ''' <summary>
    ''' 表示設定
    ''' </summary>
    Private Sub SetDisp()
        '画面は3つの矩形で描写しているので
        'それぞれの大きさを設定し位置が自動で設定されるようにする
        Me.SuspendLayout()

        FormSettings.SetRectBase(Me.BACnetRouterPanel)
        FormSettings.SetRectTitle(Me.BACnetRouterLabel)

        'ボタン設定
        FormSettings.SetButtonDisp(Me.OKButton)
        FormSettings.SetButtonDisp(Me.NGButton)

        ' The combo is filled at load, so its single item is added once per form instance;
        ' LoadData relies on index 0 being "IP".
        With Me.NetworkTypeCombo
            .Items.Add("IP")
            .SelectedIndex = 0
        End With

        'BACnetラベルのサイズの変更
        Dim sz As Size
        ' The title label keeps its own height but takes the panel's width, so it spans the whole
        ' top of the panel.
        With sz
            .Height = Me.BACnetRouterLabel.Size.Height
            .Width = Me.BACnetRouterPanel.Size.Width
        End With
        Me.BACnetRouterLabel.Size = sz

        ' ResumeLayout(False) ends the batch started by SuspendLayout without forcing an immediate
        ' layout pass.
        Me.ResumeLayout(False)
    End Sub

    Private Sub NetworkNoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetDisp()

        ' Edit mode only; in add mode the fields start as the designer left them.
        If mUseAdd = False Then
            LoadData()
        End If
    End Sub

    ''' <summary>
    ''' ネットワーク番号とBACnetアドレスの設定値入力
    ''' </summary>
    Private Sub LoadData()
        Me.NetworkNoText.Text = Me.mNetworkNo
        If Me.mNetworkType = "IP" Then
            Me.NetworkTypeCombo.SelectedIndex = 0
        End If

        Dim dataFlag As Boolean = False
        Const netForLocalAdr As Integer = Def.LOCAL_NETWORKNO
        Const netForSubScrVal As Integer = Def.GLOBAL_NETWORKNO
        Dim number As Integer = 0
        ' CInt needs NetworkNo to hold a number here, so the caller must set it before showing the
        ' form in edit mode.
        number = CInt(mNetworkNo)
        ' The local-address case is tested first, so it wins even if its value lies inside the 1
        ' to GLOBAL-1 range. Every other value, including 0 and anything at or above the global
        ' number, is shown as the global number.
        Select Case number
            Case netForLocalAdr
                '機器固有アドレスの場合
                Me.NetworkNoText.Text = netForLocalAdr.ToString
                '入力不可にする
                Me.NetworkNoText.Enabled = False
                dataFlag = False
            ' Only a routed network number keeps the router fields. LoadData runs only when
            ' mUseAdd is False, so the number box is disabled in this branch too. In edit mode the
            ' number therefore can't be changed, and the duplicate check is skipped.
            Case 1 To netForSubScrVal - 1
                Me.RouterIpText.IPText = Me.mRouterAdrs
                Me.PortNoText.Text = Me.mRouterPort
                dataFlag = True
                If mUseAdd = False Then
                    Me.NetworkNoText.Enabled = False
                End If
            Case Else
                '機器グローバルアドレスの場合
                Me.NetworkNoText.Text = netForSubScrVal.ToString
                '入力不可にする
                Me.NetworkNoText.Enabled = False
                dataFlag = False
        End Select
        ' For the local and global numbers the router fields are blanked and locked, so validation
        ' skips them and SaveData stores them empty.
        If dataFlag = False Then
            Me.RouterIpText.IPText = String.Empty
            Me.PortNoText.Text = String.Empty
            Me.RouterIpText.Enabled = False
            Me.PortNoText.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' メンバ変数にデータを保存する処理
    ''' </summary>
    Private Sub SaveData()
        Me.mNetworkNo = Me.NetworkNoText.Text
        Me.mNetworkType = Me.NetworkTypeCombo.Text
        ' Compared as text. For example, a number of "65535" saves an empty address and port even
        ' if the boxes held values; any other text saves both boxes as they are.
        Const netForSubScrVal As String = "65535"
        If Me.mNetworkNo = netForSubScrVal Then
            Me.mRouterAdrs = String.Empty
            Me.mRouterPort = String.Empty
        Else
            Me.mRouterAdrs = Me.RouterIpText.IPText
            Me.mRouterPort = Me.PortNoText.Text
        End If
    End Sub
    ''' <summary>
    ''' データに問題がないかチェック→問題の場合、エラー出してフォーカスセット
    ''' </summary>
    Private Function IsRightInputValues() As Boolean
        Dim value As String = String.Empty
        Const netForSubScrVal As String = "65535"
        'ネットワーク番号が有効の時のみ
        If Me.NetworkNoText.Enabled = True Then
            'DeviceAddressList頭使う関数使用（別クラス）
            If CheckValue.DeviceAddressList.TryParseNetworkNo(Me.NetworkNoText.Text, value) = False Then
                Me.NetworkNoText.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.Resources.MSG90000028, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' The parsed value replaces the typed text, so the duplicate comparison below and
            ' SaveData both see the normalized form.
            Me.NetworkNoText.Text = value

            'ネットワーク番号の一致確認（引数で渡された値まで）
            For count As Integer = 0 To Me.mNetworkNoList.Length - 1
                ' Exact string comparison against every entry, so the caller must assign
                ' NetworkNoList before OK is pressed while the number box is enabled.
                If Me.mNetworkNoList(count) = Me.NetworkNoText.Text Then
                    Me.NetworkNoText.Focus()
                    MessageBox.Show(Def.AddMsgID("MSG32100001", 1), My.Resources.Resources.MSG90000028, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Next
        End If

        Dim networkNo As String = Me.NetworkNoText.Text
        ' The global number skips all router checks. For any other number, the address is required
        ' only while its box is enabled, and it is then normalized and checked on its first octet.
        Select Case networkNo
            Case netForSubScrVal
            Case Else
                'BACnetルーターアドレス
                If Me.RouterIpText.Enabled = True Then
                    Select Case networkNo
                        Case netForSubScrVal
                        Case Else
                            If Me.RouterIpText.IPText = String.Empty Then
                                Me.RouterIpText.Focus()
                                MessageBox.Show(Def.AddMsgID("MSG32100002", 1), My.Resources.Resources.MSG90000051, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Return False
                            End If
                    End Select
                    'DeviceAddressList頭使う関数使用（別クラス）
                    '入力データをチェックしエラーのメッセージをセット
                    If CheckValue.DeviceAddressList.TryParseBACnetRouterAddress(Me.RouterIpText.IPText, value) = False Then
                        Me.RouterIpText.Focus()
                        MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.Resources.MSG90000051, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    ' Each successful parse writes its output back into the control, so the next
                    ' check and SaveData read the normalized text.
                    Me.RouterIpText.IPText = value
                    If Me.RouterIpText.IPText <> String.Empty Then
                        '機器別アドレスの上位がゼロの場合エラー
                        If CheckValue.CommonCheck.TryParseIP_Octet1(Me.RouterIpText.IPText, value) = False Then
                            Me.RouterIpText.Focus()
                            MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.Resources.MSG90000051, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                        Me.RouterIpText.IPText = value
                    End If
                End If

                'BACnetポート番号
                '有効、読取専用ではない場合
                If Me.PortNoText.Enabled = True AndAlso Me.PortNoText.ReadOnly = False Then
                    'DeviceAddressList頭使う関数使用（別クラス）
                    If CheckValue.DeviceAddressList.TryParseBACnetRouterPortNo(Me.PortNoText.Text, value) = False Then
                        Me.PortNoText.Focus()
                        MessageBox.Show(CheckValue.GetErrorMessage(), My.Resources.Resources.MSG90000051, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    End If
                    ' The port is checked only when its box is enabled and not read-only. While
                    ' read-only, its text is saved as it is; PortLabel_DoubleClick with Ctrl held
                    ' makes it editable.
                    Me.PortNoText.Text = value
                End If
        End Select
        '問題ない場合
        Return True
    End Function

    ''' <summary>
    ''' Cancel leaves the backing fields untouched, so the properties still return what the caller
    ''' set.
    ''' </summary>
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        'キャンセル
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        'プロセス終了
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saving happens only after validation succeeds, so the properties change only when the dialog
    ''' closes with OK.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        'データ正しいかどうか確認、問題あればエラー発行し終了
        If Me.IsRightInputValues() = False Then
            ' The dialog stays open; the check has already shown its message and focused the
            ' offending control.
            Exit Sub
        End If
        'メンバ変数にセット
        Me.SaveData()
        'OKにしてプロセス終了
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' ネットワーク番号
    ''' </summary>
    Public Property NetworkNo() As String
        Get
            Return Me.mNetworkNo
        End Get
        Set(ByVal value As String)
            Me.mNetworkNo = value
        End Set
    End Property

    ''' <summary>
    ''' ネットワークタイプ
    ''' </summary>
    Public Property NetworkType() As String
        Get
            Return Me.mNetworkType
        End Get
        Set(ByVal value As String)
            Me.mNetworkType = value
        End Set
    End Property

    ''' <summary>
    ''' BACnetアドレス
    ''' </summary>
    Public Property BACnetRouterAddress() As String
        Get
            Return Me.mRouterAdrs
        End Get
        Set(ByVal value As String)
            Me.mRouterAdrs = value
        End Set
    End Property

    ''' <summary>
    ''' BACnetポート
    ''' </summary>
    Public Property BACnetRouterPort() As String
        Get
            Return Me.mRouterPort
        End Get
        Set(ByVal value As String)
            Me.mRouterPort = value
        End Set
    End Property

    ''' <summary>
    ''' ネットワーク番号(重複チェック用配列)
    ''' </summary>
    Public Property NetworkNoList() As String()
        Get
            ' The same array reference is stored and returned; the form only reads it.
            Return Me.mNetworkNoList
        End Get
        Set(ByVal value As String())
            Me.mNetworkNoList = value
        End Set
    End Property

    Private Sub PortLabel_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortLabel.DoubleClick
        'コントロールキーを押しながらの場合編集可能にしておく
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
            ' Clearing ReadOnly here is what makes IsRightInputValues validate the port.
            Me.PortNoText.ReadOnly = False
            Return
        End If

    End Sub

    Private Sub NetworkNoText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NetworkNoText.TextChanged
        ' Only an editable number drives the router address box; text set while the box is
        ' disabled leaves it alone.
        If Me.NetworkNoText.Enabled = False Then
            Return
        End If
        'ルーターアドレスを無効にする
        Dim enabled As Boolean = True
        '機器グローバルアドレス(65535)の場合
        Dim netNo As Integer = 0
        ' Typing the global number disables the router address box, so validation skips it. Any
        ' other text, including non-numeric text, re-enables it. The port box is not toggled here.
        If Integer.TryParse(Me.NetworkNoText.Text, netNo) = True AndAlso netNo = Def.GLOBAL_NETWORKNO Then
            enabled = False
        End If
        Me.RouterIpText.Enabled = enabled
    End Sub

End Class

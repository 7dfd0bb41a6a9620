' Shows and edits, inside a host window, the settings held in an IFDataAccess store: two LAN
' addresses and masks, a shared gateway, the BACnet port, the temperature unit, the
' expansion-controller flag and the time-synchronization flag. On Load, SetDisp styles the
' controls and LoadData copies the store into them. Change handlers set mModified. OK runs
' IsRightInputValues, which rewrites fields with their normalized text and stops at the first
' invalid value. SaveData then writes the fields back, copies the port into the IP broadcast
' device records and sets mFormModified. Cancel reloads from the store, and the host reads and
' clears both flags through IFormAccess.
Imports SetBACnet.Def

Partial Public Class BasicSystemForm
    Implements Def.IFormAccess
    ''' <summary>
    ''' Set by every change handler and cleared by LoadData, SaveData and ResetModifiedFlg, so it
    ''' means unsaved edits since the last load or save. mFormModified is different: only SaveData
    ''' sets it, and only ResetModifiedFlg clears it.
    ''' </summary>
    Private mModified As Boolean = False
    ''' <summary>
    ''' Store passed to the constructor; every load, save and device-table update in this form reads
    ''' or writes through it.
    ''' </summary>
    Private mIFDatAcc As IFDataAccess

    ''' <summary>フォームを変更したかどうか
    ''' </summary>
    Private mFormModified As Boolean = False

    ''' <summary>
    ''' Default texts for a link-local and a multicast IPv6 address field, written uncompressed with
    ''' all eight colon-separated groups.
    ''' </summary>
    Const LINKLOCAL_DEFVAL As String = "fe80:0:0:0:0:0:0:0"
    Const MULTICAST_DEFVAL As String = "ff02:0:0:0:0:0:bac0:0"
    ''' <summary>
    ''' Starts True, is cleared at the end of LoadData and is set to True again by the cancel button
    ''' just before it reloads.
    ''' </summary>
    Dim mInit As Boolean = True
    Dim CancelFlg As Boolean = False
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="ifdatAcc"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ifdatAcc As IFDataAccess)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        With Me
            .BackColor = FormColors.FormBack
            ' A non-top-level form can be added to another control's Controls collection; with no
            ' border and Dock Fill it fills its host like a page.
            .TopLevel = False
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .Dock = Windows.Forms.DockStyle.Fill
        End With
        mIFDatAcc = ifdatAcc

    End Sub


    ''' <summary>
    ''' Styling runs before the data load, so the loaded values go into controls that are already
    ''' laid out.
    ''' </summary>
    Private Sub NetworkForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '表示設定
        SetDisp()

        'データ読み込み
        LoadData()
    End Sub
#Region " 表示設定 "
    Private Sub SetDisp()
        ' Layout is suspended while many controls are restyled and resized, then resumed once
        ' without forcing an immediate layout pass.
        Me.SuspendLayout()

        '共通設定
        FormSettings.SetTitle(TitleLabel, 0)                     'タイトル
        FormSettings.SetButtonDisp(OKButton)                    'OK
        FormSettings.SetButtonDisp(NGButton)                    '中止

        'パネル
        FormSettings.SetRectBase(LAN1Panel)
        FormSettings.SetRectBase(UnitDataPanel)
        FormSettings.SetRectBase(UnitofTemperaturePanel)
        FormSettings.SetRectBase(AirConNetworkSettingsPanel)
        FormSettings.SetRectBase(ECPanel)
        FormSettings.SetRectBase(TimeMasterPanel)

        'パネルタイトル
        FormSettings.SetRectTitle(NetworkSettingsLabel)
        FormSettings.SetRectTitle(UnitDataLabel)
        FormSettings.SetRectTitle(UnitOfTemperatureLabel)
        FormSettings.SetRectTitle(AirConNetworkSettingsLabel)

        '----- ADD 2008/03/10 -------------------------------->>>>>>>>>>>>>>>>>>>>>>>>>>>
        '他言語対応
        Dim s As Size
        ' The check box caption comes from the resource file, so it follows the UI language.
        Me.UseAirConSystemTimeSynchro.myText = My.Resources.MSG91000002

        'サイズ設定
        s = New System.Drawing.Size()
        ' Each panel title label is widened to its panel's width and keeps its own height, so the
        ' title bar spans the panel whatever the caption length; the same is done for the air-con
        ' and unit-data titles.
        s.Width = LAN1Panel.Size.Width
        s.Height = NetworkSettingsLabel.Size.Height
        NetworkSettingsLabel.Size = s

        s = New System.Drawing.Size()
        s.Width = AirConNetworkSettingsPanel.Size.Width
        s.Height = AirConNetworkSettingsLabel.Size.Height
        AirConNetworkSettingsLabel.Size = s

        s = New System.Drawing.Size()
        s.Width = UnitDataPanel.Size.Width
        s.Height = UnitDataLabel.Size.Height
        UnitDataLabel.Size = s
        '----- ADD 2008/03/10 --------------------------------<<<<<<<<<<<<<<<<<<<<<<<<<<<

        Me.ResumeLayout(False)
    End Sub
#End Region

#Region " 初期データ取得 & 保存 "
    ''' <summary>
    ''' データの読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadData() Implements Def.IFormAccess.LoadData
        ' IP2Text and MaskIP2Text take the Lan2 entries, while IPText and MaskIPText take the Lan
        ' entries. Setting PortText.Text and the radio buttons raises the change handlers, which
        ' set mModified, so the flag is cleared only after every assignment.
        IP2Text.IPText = mIFDatAcc.SystemData.IPAdrsLan2.Value              'LAN2用ローカルIPアドレス
        MaskIP2Text.IPText = mIFDatAcc.SystemData.SubnetMaskLan2.Value      'LAN2用サブネットマスク
        ' One gateway field serves both LANs; SaveData writes it to both GwLan and GwLan2.
        GWIPText.IPText = mIFDatAcc.SystemData.GwLan.Value                  'LAN1とLAN2で共有
        IPText.IPText = mIFDatAcc.SystemData.IPAdrsLan.Value                'LAN1用ローカルIPアドレス
        MaskIPText.IPText = mIFDatAcc.SystemData.SubnetMaskLan.Value        'LAN1用サブネットマスク
        ' The MAC addresses are shown in labels, so they are display-only here, but SaveData still
        ' writes the label text back unchanged.
        MAC2Label.Text = mIFDatAcc.SystemData.MacAddress2.Value  'LAN2用MACアドレス
        MACLabel.Text = mIFDatAcc.SystemData.MacAddress.Value    'LAN1用MACアドレス

        PortText.Text = mIFDatAcc.BACnet.BACnetPortNo.Value                 'BACnetポート

        '温度単位
        If mIFDatAcc.BACnet.TempUnit.Value = "C" Then
            ' Only the exact text "C" selects Celsius; any other stored value, including empty,
            ' selects Fahrenheit, and the next save then stores "F".
            Me.degrees_CelsiusRadio.Checked = True
        Else
            Me.degrees_FahrenheitRadio.Checked = True
        End If

        'シリアル番号
        SerialLabel.Text = mIFDatAcc.SystemData.Number.Value

        'バージョン
        ProgramVersionLabel.Text = CutSubNo(mIFDatAcc.SystemData.VersionDetail.Value)                        'MPU
        '----- ADD 2013/01/11 BACnetバージョン追加 ------------------------------------->>>>>
        BACnetVersionLabel.Text = CutSubNo(mIFDatAcc.BACnet.BACnetVersion.Value)                        'BACnet
        '----- ADD 2013/01/11 BACnetバージョン追加 -------------------------------------<<<<<
        Dim strVersionDB As String = mIFDatAcc.SystemData.VersionDb.Value
        'バージョン(DB
        If (strVersionDB.Length > 0) Then
            ' Shows "0" followed by the last character of the stored DB version, e.g. "12" is
            ' shown as "02"; an empty value shows nothing.
            DBVersionLabel.Text = "0" + strVersionDB.Substring(strVersionDB.Length - 1)    'DB
        Else
            DBVersionLabel.Text = String.Empty
        End If

        'Expansion Controler Using
        If mIFDatAcc.SystemData.UseEc.Value = "USE" Then
            ' Only the exact text "USE" checks the box; SaveData writes back either "USE" or
            ' "NOT_USE".
            UseECCheck.Checked = True
        Else
            UseECCheck.Checked = False
        End If

        'タイム・マスターの設定
        If mIFDatAcc.BACnet.SetAETimeSynchro.Value = "1" Then
            ' Only "1" checks the box; SaveData writes "1" or "0".
            UseAirConSystemTimeSynchro.Checked = True
        Else
            UseAirConSystemTimeSynchro.Checked = False
        End If

        Me.MACLabel.Text = mIFDatAcc.SystemData.MacAddress.Value
        PortText.Text = mIFDatAcc.BACnet.BACnetPortNo.Value

        '項目をクリア
        mModified = False

        ' Set last, after all controls hold the stored values.
        mInit = False
    End Sub

    ''' <summary>
    ''' Reports unsaved edits to the host; it becomes True on any edit and False after a load, a
    ''' save or ResetModifiedFlg.
    ''' </summary>
    Public ReadOnly Property Modified() As Boolean Implements Def.IFormAccess.Modified
        Get
            Return mModified
        End Get
    End Property
    ''' <summary>
    ''' データを保存する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveData() As Boolean Implements Def.IFormAccess.SaveData

        ' The fields hold whatever text IsRightInputValues left in them, so values it normalized
        ' are the ones stored.
        mIFDatAcc.SystemData.IPAdrsLan2.Value = IP2Text.IPText
        mIFDatAcc.SystemData.SubnetMaskLan2.Value = MaskIP2Text.IPText
        ' The single gateway field is written to both LAN gateway entries.
        mIFDatAcc.SystemData.GwLan2.Value = GWIPText.IPText
        mIFDatAcc.SystemData.GwLan.Value = GWIPText.IPText
        mIFDatAcc.SystemData.MacAddress2.Value = MAC2Label.Text
        mIFDatAcc.BACnet.BACnetPortNo.Value = PortText.Text

        mIFDatAcc.SystemData.IPAdrsLan.Value = IPText.IPText
        mIFDatAcc.SystemData.SubnetMaskLan.Value = MaskIPText.IPText
        ' The MAC and serial labels are not editable here, so these assignments store back the
        ' values LoadData showed.
        mIFDatAcc.SystemData.MacAddress.Value = MACLabel.Text

        '温度単位　チェックされている方の値を保存
        If degrees_CelsiusRadio.Checked Then
            ' The unit is stored from the radio pair: Celsius gives "C", otherwise "F".
            mIFDatAcc.BACnet.TempUnit.Value = "C"
        Else
            mIFDatAcc.BACnet.TempUnit.Value = "F"
        End If

        'EC使用の場合
        If UseECCheck.Checked Then
            ' Stored as "USE" or "NOT_USE", the two texts LoadData distinguishes between.
            mIFDatAcc.SystemData.UseEc.Value = "USE"
        Else
            mIFDatAcc.SystemData.UseEc.Value = "NOT_USE"
        End If

        'シリアル番号
        mIFDatAcc.SystemData.Number.Value = SerialLabel.Text

        'タイムマスタの設定をデータに反映
        If UseAirConSystemTimeSynchro.Checked Then
            ' Stored as "1" or "0" to match the test in LoadData.
            mIFDatAcc.BACnet.SetAETimeSynchro.Value = "1"
        Else
            mIFDatAcc.BACnet.SetAETimeSynchro.Value = "0"
        End If

        mIFDatAcc.BACnet.BACnetPortNo.Value = PortText.Text

        'ネットワーク設定テーブルに値を設定
        SetPortNoToNetworkDeviceBroadcast()

        'データをクリア
        mModified = False
        ' Marks that this page has saved into the store; unlike mModified, it stays True until the
        ' host calls ResetModifiedFlg.
        mFormModified = True

        ' No step above reports failure, so the result is always True; validation happens
        ' beforehand in IsRightInputValues.
        Return True

    End Function

    ''' <summary>
    ''' ネットワーク設定画面のポート番号をネットワークデバイステーブルに設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPortNoToNetworkDeviceBroadcast()
        ' Copies the port text into the broadcast entries of the device-address tables, so that
        ' broadcast records follow the port set on this page.
        Dim num As String = PortText.Text

        Dim dev As DeviceAddressListElement
        Dim index As Integer
        Dim devrec As DeviceAddressRecordElement
        Dim devreci As Integer

        ' Only device lists whose type is "IP" and whose network number equals the name of
        ' NETWORKNO.LAN are touched. The enum values are compared by their ToString names.
        For Each dev In mIFDatAcc.GetDeviceAddressLists()

            '全体送信------------------------------------------------
            If dev.NetworkType.Value = "IP" And dev.NetworkNo.Value = NETWORKNO.LAN.ToString Then
                ' A list whose Index text is not an integer is skipped, not reported.
                If (Int32.TryParse(dev.Index.Value, index)) Then
                    For Each devrec In mIFDatAcc.GetDeviceAddressRecords(index)
                        ' Within a matching list, only records identified by the name of
                        ' DEVICEADDRVAL.IP_GLOBAL get the new port; other records keep theirs.
                        If devrec.DeviceIdentifier.Value = DEVICEADDRVAL.IP_GLOBAL.ToString Then
                            devrec.PortNo.Value = num
                        End If
                    Next
                End If
            End If
        Next

    End Sub
#End Region

#Region " 入力チェック "
    ''' <summary>
    ''' Checks the fields in a fixed order: LAN address, mask, their combinations, gateway, then the
    ''' same for the second pair, then the port, then whether both pairs are on the same network.
    ''' Passing checks overwrite the field with the normalized text in sbuf. The first failure
    ''' focuses the field, shows a message and returns False.
    ''' </summary>
    Public Function IsRightInputValues() As Boolean Implements Def.IFormAccess.IsRightInputValues
        Dim sbuf As String = String.Empty


        Dim enValue As Integer


        enValue = 0
        ' All warning branches below test enValue = 6. With enValue at 4, each failed check takes
        ' the message-and-return path; with 6 it would set flgWarning and replace the field with
        ' the default assigned after that check.
        enValue = 4 '警告設定メニューの「入力値不正で機器を停止する」が無効なら 2


        '-----ローカルIPアドレス(LAN1)-----
        '書式、Unit番号、フェイルセーフ（0.0.0.0からのIP）をチェック
        Dim flgWarning As Boolean = False
        ' The format is checked first, and on success the text is replaced with the parser's
        ' normalized form before the first-octet check reads it.
        If Not CheckValue.SystemData.TryParseIPAdrsLan(Me.IP2Text.IPText, sbuf) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.IP2Text.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000008, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            Me.IP2Text.IPText = sbuf
        End If

        ' A second, separate check is made on the first octet of the already normalized address.
        If Not CheckValue.CommonCheck.TryParseIP_Octet1(Me.IP2Text.IPText, sbuf) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.IP2Text.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000008, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            Me.IP2Text.IPText = sbuf
        End If
        If flgWarning Then
            ' Fallback address used only when a check above set flgWarning.
            Me.IP2Text.IPText = "192.168.1.254"
        End If

        '-----サブネットマスク(LAN1)-----
        '右詰めを強制、最大三桁に整形、補正なし
        flgWarning = False
        ' The mask is normalized before IsRightSubnetMask and the combination checks parse it as
        ' an address.
        If Not CheckValue.SystemData.TryParseSubnetMaskLan(Me.MaskIP2Text.IPText, sbuf) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.MaskIP2Text.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000009, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            Me.MaskIP2Text.IPText = sbuf
        End If


        'サブネットマスクが1連で0だけになっているかチェック
        If Not (IsRightSubnetMask(Me.MaskIP2Text.IPText)) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.MaskIP2Text.Focus()
                MessageBox.Show(AddMsgID("MSG11000001", 1), My.Resources.MSG90000009, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        If flgWarning Then
            Me.MaskIP2Text.IPText = "255.255.255.0"
        End If

        '-----ローカルIPアドレス、サブネットマスク(LAN1)-----
        'IPが0.0.0.0の場合、無条件エラーにする
        flgWarning = False
        If Not IsRightCombinationIPAndSubnet(Me.IP2Text.IPText, Me.MaskIP2Text.IPText) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.IP2Text.Focus()
                MessageBox.Show(AddMsgID("MSG11000002", 1), My.Resources.MSG90000010, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        If flgWarning Then
            Me.IP2Text.IPText = "192.168.2.1"
            Me.MaskIP2Text.IPText = "255.255.255.0"
        End If

        '-----ローカルIPアドレス、サブネットマスク(LAN1)-----
        '追加チェックル－チン(1990年にしか通信できないというルール)
        flgWarning = False
        ' Rejects an address whose host part is all ones for this mask, i.e. the broadcast address
        ' of its network.
        If Not IsRightCombinationIPAndSubnet2(Me.IP2Text.IPText, Me.MaskIP2Text.IPText) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.IP2Text.Focus()
                MessageBox.Show(AddMsgID("MSG11000002", 1), My.Resources.MSG90000010, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        If flgWarning Then
            Me.IP2Text.IPText = "192.168.2.1"
            Me.MaskIP2Text.IPText = "255.255.255.0"
        End If


        '-----ゲートウェイ(LAN1)-----
        '右詰めを強制、最大三桁に整形、フェイルセーフ（0.0.0.0へ)、補正なし
        flgWarning = False
        ' The gateway is normalized first; the octet check below runs only when the result is not
        ' blank.
        If Not CheckValue.SystemData.TryParseGwLan(Me.GWIPText.IPText, sbuf) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.GWIPText.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000011, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            Me.GWIPText.IPText = sbuf
        End If

        'ゲートウェイが0.0.0.0でない場合、ローカルIPアドレスのUnit番号が0と等しくなっていないか、255と等しくなっていないかをチェック
        If (Me.GWIPText.IPText.Trim <> String.Empty) Then
            ' An empty gateway is allowed and skips the first-octet check.
            If Not CheckValue.CommonCheck.TryParseIP_Octet1(Me.GWIPText.IPText, sbuf) Then
                If (enValue = 6) Then
                    flgWarning = True
                Else
                    Me.GWIPText.Focus()
                    MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000011, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Else
                Me.GWIPText.IPText = sbuf
            End If

        End If
        If flgWarning Then
            ' On the warning path the gateway is cleared, not replaced with an address.
            Me.GWIPText.IPText = String.Empty
        End If

        '-----ローカルIPアドレス(LAN2)-----
        '書式、Unit番号、フェイルセーフ（0.0.0.0からのIP）をチェック
        flgWarning = False
        ' The second address pair has no warning branch: every failure here shows its message and
        ' returns False whatever enValue is.
        If Not CheckValue.SystemData.TryParseIPAdrsLan2(IPText.IPText, sbuf) Then

            Me.IPText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000012, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.IPText.IPText = sbuf
        End If

        If Not CheckValue.CommonCheck.TryParseIP_Octet1(Me.IPText.IPText, sbuf) Then

            Me.IPText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000012, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            Me.IPText.IPText = sbuf
        End If


        '-----サブネットマスク(LAN2)-----
        '右詰めを強制、最大三桁に整形、補正なし
        flgWarning = False
        If Not CheckValue.SystemData.TryParseSubnetMaskLan2(MaskIPText.IPText, sbuf) Then
            Me.MaskIPText.Focus()
            MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000013, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        Else
            MaskIPText.IPText = sbuf
        End If

        'サブネットマスクが1連で0だけになっているかチェック
        If Not (IsRightSubnetMask(MaskIPText.IPText)) Then
            MaskIPText.Focus()
            MessageBox.Show(AddMsgID("MSG11000001", 1), My.Resources.MSG90000013, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '-----ローカルIPアドレス、サブネットマスク(LAN2)-----
        'IPが0.0.0.0の場合、無条件エラーにする
        flgWarning = False
        If Not IsRightCombinationIPAndSubnet(IPText.IPText, MaskIPText.IPText) Then
            IPText.Focus()
            MessageBox.Show(AddMsgID("MSG11000002", 1), My.Resources.MSG90000014, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '-----ローカルIPアドレス、サブネットマスク(LAN2)-----
        '追加チェックル－チン(1990年にしか通信できないというルール)
        flgWarning = False
        If Not IsRightCombinationIPAndSubnet2(IPText.IPText, MaskIPText.IPText) Then
            IPText.Focus()
            MessageBox.Show(AddMsgID("MSG11000002", 1), My.Resources.MSG90000014, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        '-----BACnetが使用するポートナンバー-----
        '0-65,535内をUShort型に置き換え可能な数字をチェック、整形
        '補正なし

        flgWarning = False
        ' The port text is normalized by the BACnet port parser and written back on success.
        If Not CheckValue.BACnet.TryParseBACnetPortNo(PortText.Text, sbuf) Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.PortText.Focus()
                MessageBox.Show(CheckValue.GetErrorMessage, My.Resources.MSG90000015, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Else
            Me.PortText.Text = sbuf
        End If
        If flgWarning Then
            ' Fallback port used only on the warning path.
            PortText.Text = "47808"
        End If

        '-----ネットワークアドレス-----
        'ネットワークアドレスの重複チェック
        Dim k As Integer = 0
        flgWarning = False
        For idx As Integer = 0 To 3
            Dim ip2 As Byte = CByte(Me.IP2Text(idx)) And CByte(Me.MaskIP2Text(idx))
            Dim ip1 As Byte = CByte(Me.IPText(idx)) And CByte(Me.MaskIPText(idx))
            If ip2 <> ip1 Then
                Exit For
            End If
            k += 1
        Next
        ' Four matches mean both interfaces are on the same network, which is rejected.
        If k = 4 Then
            If (enValue = 6) Then
                flgWarning = True
            Else
                Me.IP2Text.Focus()
                MessageBox.Show(AddMsgID("MSG11000003", 1), My.Resources.MSG90000016, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        ' The warning path replaces both pairs with defaults on different networks.
        If flgWarning Then
            IP2Text.IPText = "192.168.2.1"
            MaskIP2Text.IPText = "255.255.255.0"
            IPText.IPText = "192.168.1.1"
            MaskIPText.IPText = "255.255.255.0"
        End If


        Return True
    End Function

    ''' <summary>
    ''' ローカルIPとサブネットマスクの組み合わせが正しいかを返します。
    ''' </summary>
    ''' <param name="ipString">ローカルIP</param>
    ''' <param name="subnetString">サブネットマスク</param>
    ''' <returns></returns>
    ''' <remarks>ホスト部がすべて1ならFALSEを返す</remarks>
    Private Function IsRightCombinationIPAndSubnet2(ByVal ipString As String, ByVal subnetString As String) As Boolean
        Dim j As Integer = 0
        ' IPAddress.Parse throws on text that is not an address; in IsRightInputValues this runs
        ' only after the format checks have passed and rewritten the fields.
        Dim ipAddress As Net.IPAddress = System.Net.IPAddress.Parse(ipString)
        Dim subnetMask As Net.IPAddress = System.Net.IPAddress.Parse(subnetString)
        If ((ipAddress.GetAddressBytes().Length > 0) And (subnetMask.GetAddressBytes().Length > 0)) Then
            Dim ip() As Byte = ipAddress.GetAddressBytes()
            Dim mask As Byte() = subnetMask.GetAddressBytes()

            For i As Integer = 0 To ip.Length - 1

                If ip(i) = (ip(i) Or Not mask(i)) Then
                    j += 1
                End If
            Next
            ' Only a count of exactly four bytes is rejected.
            If (j = 4) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' 1連で0だけになっているか？
    ''' </summary>
    ''' <param name="ipString">サブネットマスク</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsRightSubnetMask(ByVal ipstring As String) As Boolean
        ' Returns False for text that does not parse as an address, for a first byte below 224,
        ' and for masks that are not one run of ones followed by one run of zeros.
        Dim flg As Boolean
        Dim param As String = ipstring

        ' The initial value only fills the ByRef argument of TryParse; the parsed result is taken
        ' again with Parse below.
        Dim address As New System.Net.IPAddress(0)
        If Not (System.Net.IPAddress.TryParse(param, address)) Then
            Return False
        End If

        Dim subnetMask As Net.IPAddress = System.Net.IPAddress.Parse(ipstring)


        If 0 < subnetMask.GetAddressBytes.Length Then

            flg = False
            If subnetMask.GetAddressBytes()(0) < 224 Then
                flg = True
            Else
                Dim si As Byte = 1
                Dim cnt As Integer = 0
                For Each p As Byte In subnetMask.GetAddressBytes
                    For i2 As Integer = 7 To 0 Step -1
                        ' Extracts bit i2 of the byte as 0 or 1; the And 7 keeps the shift count
                        ' within a byte.
                        Dim sn As Byte = CByte((p >> (i2 And 7)) And CByte(1))
                        If si <> sn Then
                            cnt += 1
                        End If
                        si = sn
                    Next
                Next
                ' Exactly one transition means a contiguous mask that ends in at least one zero
                ' bit.
                If cnt <> 1 Then
                    flg = True
                End If
            End If
            If flg Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' ローカルIPとサブネットマスクの組み合わせが正しいかを返す
    ''' </summary>
    ''' <param name="ipString">ローカルIP</param>
    ''' <param name="subnetString">サブネットマスク</param>
    ''' <returns></returns>
    ''' <remarks>ローカルIPとサブネットマスクの組み合わせが不正ならFALSEを返す</remarks>
    Private Function IsRightCombinationIPAndSubnet(ByVal ipString As String, ByVal subnetString As String) As Boolean
        Dim ipAddress As Net.IPAddress = System.Net.IPAddress.Parse(ipString)
        Dim subnetMask As Net.IPAddress = System.Net.IPAddress.Parse(subnetString)

        If 0 < ipAddress.GetAddressBytes().Length And 0 < subnetMask.GetAddressBytes().Length Then
            Dim flg As Boolean = False
            Dim wk As Byte
            Dim lim As Integer
            lim = ipAddress.GetAddressBytes().Length - 1
            Dim work(lim) As Byte
            wk = 0
            For i2 As Integer = 0 To lim
                work(i2) = CByte((ipAddress.GetAddressBytes()(i2) And (subnetMask.GetAddressBytes()(i2) Xor CByte(255))))
                wk = CByte(wk Or work(i2))
            Next
            If wk = 0 Then
                flg = True
            End If
            If flg Then
                Return False
            End If
        End If

        Return True
    End Function

#End Region

#Region " 値が変更された時のイベント "
    ''' <summary>
    ''' One handler covers all five address fields; any change, including those made by LoadData or
    ''' by validation normalizing the text, marks the page as modified.
    ''' </summary>
    Private Sub IPText_IPTextChanged(ByVal sender As Object) Handles IPText.IPTextChanged, GWIPText.IPTextChanged, MaskIPText.IPTextChanged, IP2Text.IPTextChanged, MaskIP2Text.IPTextChanged
        mModified = True
    End Sub

    Private Sub PortText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortText.TextChanged
        mModified = True
    End Sub

    '----- ADD 2009/09/24 >>>
    Private Sub Radio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles degrees_CelsiusRadio.CheckedChanged, degrees_FahrenheitRadio.CheckedChanged
        mModified = True
    End Sub
    '----- ADD 2009/09/24 <<<

    '----- ADD 2010/01/13 >>>
    Private Sub Check_CheckedChanged(ByVal sender As Object) Handles UseAirConSystemTimeSynchro.CheckedChanged
        mModified = True
    End Sub
    '----- ADD 2010/01/13 <<<

    Private Sub CheckBox_CheckedChanged(ByVal sender As Object) Handles UseECCheck.CheckedChanged
        mModified = True
    End Sub

    '----- ADD 2012/12/24 >>>
    ''' <summary>
    ''' Expansion Controllerの有無によって初期化するデータを変更する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub subClearBuff()
        ' Resets expansion-controller data in the store. With the box checked, the single M-NET
        ' address, KA address and prohibit state are reset. Unchecked, the three indexed sets are
        ' reset instead. In both cases the old group-class records and lists are then cleared.
        Dim i As Integer
        Dim j As Integer
        Dim ec As MnetGroupListElement

        If Me.UseECCheck.Checked Then
            'Expansion Controller 使用時の初期値

            'SDデータ
            mIFDatAcc.SystemData.MnetAdrs.Value = "0"                       'M-NETアドレス
            mIFDatAcc.SystemData.KaAdrs.Value = String.Empty                'KAアドレス
            mIFDatAcc.SystemData.Prohibit.Value = "SC_ALL"                  '設定項目禁止状態

        Else
            'Expansion Controller 未使用時の初期値
            For i = 0 To 2
                'SDデータ
                mIFDatAcc.SystemData(i).Value = String.Empty                                       'グループ名
                mIFDatAcc.SystemData.MnetAdrsEc(i).Value = "0"                 'パッケージエアコントローラ(グループ)M-NETアドレス
                mIFDatAcc.SystemData.KaAdrsEc(i).Value = String.Empty          'パッケージエアコントローラ(グループ)KAアドレス
                mIFDatAcc.SystemData.ProhibitEc(i).Value = "SC_ALL"            'パッケージエアコントローラ(グループ)設定項目禁止状態
                mIFDatAcc.SystemData.ExternalEc(i).Value = "WITHOUT"           'パッケージエアコントローラ 外部入出力制御
                ' This assignment does not depend on i, so it stores the same "OFF" on each of the
                ' three passes.
                mIFDatAcc.SystemData.SettingMode.Value = "OFF"                 '設定モードMODE
            Next
        End If


        '旧Ec関連データのクリア

        For Each ec In mIFDatAcc.GetMnetGroupClassLists
            ' The EC number of each group list selects the record set to clear; a value of 0 is
            ' treated as 1. CInt throws on text that is not numeric.
            j = CInt(ec.EC.Value)
            If j = 0 Then
                j = 1
            End If
            ' Records are cleared per list before the lists themselves, because the lists supply
            ' the EC numbers that locate the records.
            mIFDatAcc.ClearMnetGroupClassRecords(j)
        Next

        '旧Ec関連テーブルのクリア
        mIFDatAcc.ClearMnetGroupClassLists()

        '完了!
    End Sub
#End Region

#Region " ボタンイベント "
    Private Sub NGButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NGButton.Click
        ' Cancel discards edits by reloading every field from the store, which also clears
        ' mModified.
        mInit = True
        '前に戻す
        LoadData()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Validation shows its own message on failure, so nothing is saved and no further message
        ' is needed here.
        If Not Me.IsRightInputValues Then
            Exit Sub
        End If

        SaveData()
    End Sub
#End Region

#Region "フォームモディファイフラグ(プロパティ)"
    ''' <summary>フォームモディファイフラグ
    ''' </summary>
    Public ReadOnly Property FormModified() As Boolean Implements Def.IFormAccess.FormModified
        Get
            ' Set by SaveData and cleared only by ResetModifiedFlg.
            Return mFormModified
        End Get
    End Property
#End Region

    Private Sub BACnetPortLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BACnetPortv4Label.Click
        ' A Ctrl+click on the port label unlocks the port field for editing; nothing in this form
        ' locks it again.
        If ((Control.ModifierKeys And Keys.Control) = Keys.Control) Then
            PortText.ReadOnly = False
        End If
    End Sub

#Region "フォームをリセットする"
    Public Sub ResetModifiedFlg() Implements Def.IFormAccess.ResetModifiedFlg
        ' Clears both the saved-this-session flag and the unsaved-edits flag, for the host to call
        ' once it has handled them.
        mFormModified = False
        mModified = False
    End Sub
#End Region


#Region "ReadOnly設定する"
    ''' <summary>
    ''' マルチキャストのテキストボックスをReadOnlyにするかどうか
    ''' </summary>
    ''' <param name="flg"></param>
    ''' <remarks></remarks>
    Private Sub SetReadOnlyToMcast(ByVal flg As Boolean)
    End Sub

    ''' <summary>
    ''' リンクローカルアドレスのテキストボックスをReadOnlyにするかどうかを設定する
    ''' </summary>
    ''' <param name="flg"></param>
    ''' <remarks></remarks>
    Private Sub SetReadOnlyToLinkLocal(ByVal flg As Boolean)
        SetBKColorToLinkLocal()
    End Sub

    ''' <summary>
    ''' リンクローカルアドレスの背景色を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetBKColorToLinkLocal()
    End Sub
#End Region

#Region "ネットワークデバイスの初期化,MAXアドレス変更時 2007/08/09 STTS_0070 (起動モード判定対応)"
    ''' <summary>
    ''' ネットワークデバイスの初期化,MAXアドレス変更時に呼ばれる
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initilizing_networkdevice()
        '起動モード判断を別オブジェクトに対応

        Dim dev As DeviceAddressListElement
        Dim devrec As DeviceAddressRecordElement

        For Each dev In mIFDatAcc.GetDeviceAddressLists()
            ' Empties the device address of every record in every device list. Unlike
            ' SetPortNoToNetworkDeviceBroadcast, the list index is converted with CInt, which
            ' throws on text that is not numeric.
            For Each devrec In mIFDatAcc.GetDeviceAddressRecords(CInt(dev.Index.Value))
                devrec.DeviceAddress.Value = ""
            Next
        Next


        '完了!
        Exit Sub
    End Sub
#End Region

#Region " バージョン表示処理 - サブバージョン切り取り "
    ''' <summary>
    ''' サブバージョンを切り取る
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CutSubNo(ByVal str As String) As String
        ' Cuts the text at its second dot, so "1.02.03" becomes "1.02"; text with fewer than two
        ' dots is returned unchanged.
        Dim rtn As String = ""
        Dim tmp As Integer
        Dim cnt As Integer = 0
        Dim point As Integer = 0
        Dim i As Integer = 0

        tmp = 0
        cnt = 0
        rtn = str
        For i = 0 To str.Length - 1 Step 1
            ' The scan stops at the second dot, and point keeps that dot's position.
            If str.Substring(i, 1) = "." Then
                cnt = cnt + 1
                If cnt > 1 Then
                    point = i
                    Exit For
                End If
            End If
        Next
        ' point stays 0 when no second dot was found, so the original text is returned.
        If point > 0 And point < str.Length Then
            rtn = str.Substring(0, point)
        End If
        CutSubNo = rtn
    End Function
#End Region

End Class

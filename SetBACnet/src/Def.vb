' Holds application-wide constants and shared helpers that translate between stored codes and the
' text shown on screen. Network numbers, device IDs, control types and polarity each have
' converters that map special values to resource strings and pass ordinary numbers through.
' Anything unmatched comes back as an empty string. Message lookup, a check for characters that
' XML reserves, and small nested types used as named values complete the set.
Imports System
Imports Microsoft

Public Class Def

    Public Shared APPNAME As String = My.Application.Info.AssemblyName
    ''' <summary>
    ''' Major, minor, build and revision are appended as plain integers with no separator, so parts
    ''' 2, 1, 0 and 5 give SetBACnet_v2105_DEV.
    ''' </summary>
    Public Shared XML_DEFAULTNAME As String = "SetBACnet_v" & My.Application.Info.Version.Major.ToString() & _
                                         String.Format("{0:0}", My.Application.Info.Version.Minor) & _
                                         String.Format("{0:0}", My.Application.Info.Version.Build) & _
                                         String.Format("{0:0}", My.Application.Info.Version.Revision) & "_DEV"
    Public Shared LocaleValue As Integer = 0
    Public Const HLP_FILENAME As String = "WT07921X05.pdf"

    Public Const LOCAL_NETWORKNO As Integer = 0              'ローカルデバイス
    Public Const GLOBAL_NETWORKNO As Integer = 65535         'グローバルブロードキャスト(BACnet上不使用)

    ''' <summary>
    ''' ConvertDeviceIdToName treats 0 to 4194303 as plain IDs, so the two pseudo IDs sit just above
    ''' that range: 4194304 for broadcast and 4194305 for BBMD.
    ''' </summary>
    Public Const BROADCAST_DEVICEID As Integer = 4194303 + 1 '4194304 0x400000：ブロードキャスト要求受信のデバイスインスタンス
    Public Const BBMD_DEVICEID As Integer = 4194303 + 2      'BBMD(マルチキャスト)
    Public Const MAX_COVLIST_NUM As Integer = 5              'COV用アドレスリスト数
    Public Const MAX_COVRECORD_NUM As Integer = 5            'COV用アドレスリストレコード数

    Public Const MAX_NOTIFICATIONCLASSLIST_NUM As Integer = 5         '通知クラス／通知先設定アドレスリスト数
    Public Const MAX_NOTIFICATIONCLASSRECORD_NUM As Integer = 5       '通知クラス／通知先設定アドレスリストレコード数
    Public Const MAX_DEVICEADDRESSLIST_NUM As Integer = 5             '通知クラス／通知先設定アドレスリスト数
    ''' <summary>
    ''' 5 * 2 + 1 evaluates to 11 records.
    ''' </summary>
    Public Const MAX_DEVICEADDRESSRECORD_NUM As Integer = 5 * 2 + 1   '通知クラス／通知先設定アドレスリストレコード数

    Public Const MAX_LINKAGEBLOCKLIST_NUM As Integer = 50        '連動ブロック設定用アドレスリスト数
    Public Const MAX_LINKAGEBLOCKRECORD_NUM As Integer = 50      '連動ブロック設定用アドレスリスト数
    Public Const MAX_LINKAGEINPUTPOINTLIST_NUM As Integer = 14   '入力ポイント連動条件(アドレスリスト数)

    Public Const MAX_FIREALARMAREALIST_NUM As Integer = 3            '火災受信機設定用 火災警戒エリア(アドレスリスト数)
    Public Const MAX_FIREALARMAREARECORD_NUM As Integer = 50         '火災受信機設定用 火災警戒エリア(アドレスリストレコード数)
    Public Const MAX_FIREALARMCONTROLLIST_NUM As Integer = 3         '火災受信機設定用 火災警戒連動装置制御(アドレスリスト数)
    Public Const MAX_FIREALARMCONTROLRECORD_NUM As Integer = 1       '火災受信機設定用 火災警戒連動装置制御(アドレスリストレコード数)
    Public Const MAX_FIREALARMCONTROLAREALIST_NUM As Integer = 3     '火災受信機設定用 火災警戒連動装置制御(制御エリアリスト数)
    Public Const MAX_FIREALARMCONTROLAREARECORD_NUM As Integer = 5   '火災受信機設定用 火災警戒連動装置制御(制御エリアレコード数)

    Public Const MAX_POWERFAILUREAREALIST_NUM As Integer = 1         '停電受信機設定用 停電監視エリア(アドレスリスト数)
    Public Const MAX_POWERFAILUREAREARECORD_NUM As Integer = 50      '停電受信機設定用 停電監視エリア(アドレスリストレコード数)
    Public Const MAX_POWERFAILURECONTROLLIST_NUM As Integer = 1      '停電受信機設定用 停電連動装置制御(アドレスリスト数)
    Public Const MAX_POWERFAILURECONTROLRECORD_NUM As Integer = 1    '停電受信機設定用 停電連動装置制御(アドレスリストレコード数)
    Public Const MAX_POWERFAILURECONTROLAREALIST_NUM As Integer = 1  '停電受信機設定用 停電連動装置制御(制御エリアリスト数)
    Public Const MAX_POWERFAILURECONTROLAREARECORD_NUM As Integer = 5 '停電受信機設定用 停電連動装置制御(制御エリアレコード数)

    Public Const MAX_LINKAGEAREALIST_NUM As Integer = 10             '連動ブロック設定用 連動監視エリア(アドレスリスト数)
    Public Const MAX_LINKAGEAREARECORD_NUM As Integer = 50           '連動ブロック設定用 連動監視エリア(アドレスリストレコード数)
    Public Const MAX_LINKAGECONTROLLIST_NUM As Integer = 10          '連動ブロック設定用 連動制御(アドレスリスト数)
    Public Const MAX_LINKAGECONTROLRECORD_NUM As Integer = 1         '連動ブロック設定用 連動制御(アドレスリストレコード数)
    Public Const MAX_LINKAGECONTROLAREALIST_NUM As Integer = 10     '連動ブロック設定用 連動制御(制御エリアリスト数)
    Public Const MAX_LINKAGECONTROLAREARECORD_NUM As Integer = 50   '連動ブロック設定用 連動制御(制御エリアレコード数)

    Public Const MAX_EC_NUM As Integer = 3    'ECの数

    Public Const MAX_GROUP As Integer = 50    'グループ数

    Public Enum SetCondition
        INIT = 0
        OK = 1
        NG = 2
    End Enum

    Public Interface IFormAccess
        ReadOnly Property Modified() As Boolean 'データの変更有無(普通はBindingNavigator連動)
        ReadOnly Property FormModified() As Boolean 'フォーム上の表示用の変更有無(Grid選択用)
        Sub ResetModifiedFlg() 'Modified,FormModifiedフラグを初期化する
        Function IsRightInputValues() As Boolean '入力項目チェック
        Sub LoadData()  'データの読込処理
        Function SaveData() As Boolean   'データの保存処理
    End Interface

    ' Tag1 
    Public Const TAG1_FILENAME As String = "Tag1+0"
    Public Const TAG1_FILESIZE As Integer = 901

    ' Tag5 通信設定
    Public Const TAG5_FILENAME As String = "Tag5+0"
    Public Const TAG5_FILESIZE As Integer = 501

#Region "ネットワーク番号変換"
    ''' <summary>
    ''' Nothing or empty gives an empty string; otherwise the text must convert with CInt, which is
    ''' not guarded. 0 maps to the local-network message, 1 to 65534 are echoed unchanged, and 65535
    ''' maps to the global message. Anything else, such as -1 or 70000, gives an empty string.
    ''' </summary>
    Public Shared Function ConvertNetworkNoToName(ByVal networkNo As String) As String
        If networkNo Is Nothing OrElse networkNo.Length = 0 Then
            Return ""
        End If

        Dim w As Integer
        w = CInt(networkNo)
        Select Case w
            Case 0
                Return My.Resources.MSG92000003
            Case 1 To 65534
                Return networkNo.ToString()
            Case GLOBAL_NETWORKNO '65535
                Return My.Resources.MSG92000004
            Case Else
        End Select

        Return ""
    End Function

    ''' <summary>
    ''' Reverse of ConvertNetworkNoToName. Numeric text is tested first and returned reformatted
    ''' with no range check, so 007 becomes 7 and 70000 passes through. Otherwise the two resource
    ''' names map back to 0 and 65535, and any other text gives an empty string.
    ''' </summary>
    Public Shared Function ConvertNameToNetworkNo(ByVal networkNo As String) As String

        Dim w As Integer

        If Integer.TryParse(networkNo, w) Then
            Return w.ToString()
        End If

        Select Case networkNo
            Case My.Resources.MSG92000003
                Return LOCAL_NETWORKNO.ToString()
            Case My.Resources.MSG92000004
                Return GLOBAL_NETWORKNO.ToString()
            Case Else
        End Select

        Return ""
    End Function
#End Region

#Region "デバイスID変換"
    ''' <summary>
    ''' deviceID must convert with CInt. 0 to 4194303 are echoed as given. 4194304 picks one of two
    ''' broadcast messages by comparing MainForm.isIPVer with IPTYPE_v4, so any other IP type gets
    ''' the second message. 4194305 gives the BBMD message, and everything else, including
    ''' negatives, gives an empty string.
    ''' </summary>
    Public Shared Function ConvertDeviceIdToName(ByVal deviceID As String) As String

        Dim w As Integer
        w = CInt(deviceID)
        If w >= 0 And w <= BROADCAST_DEVICEID - 1 Then
            Return deviceID.ToString()
        ElseIf w = BROADCAST_DEVICEID Then
            If MainForm.isIPVer = IPTYPE_v4 Then
                Return My.Resources.MSG92000005
            Else
                Return My.Resources.MSG92001005
            End If
        ElseIf w = BBMD_DEVICEID Then
            Return My.Resources.MSG92000006
        End If

        Return ""
    End Function
#End Region

#Region "メッセージID変換"
    ''' <summary>
    ''' AddFlg 0 puts the ID on its own line above the text, 1 returns the text alone, and 2 or any
    ''' other value returns an empty string. ResourceManager.GetString returns Nothing for an
    ''' unknown ID, which flag 1 passes on, and any exception from the lookup becomes an empty
    ''' string.
    ''' </summary>
    Public Shared Function AddMsgID(ByVal msgid As String, Optional ByVal AddFlg As Integer = 1) As String
        Dim rtnStr As String = String.Empty
        Try
            Select Case AddFlg
                Case 0
                    rtnStr = msgid & vbCrLf & My.Resources.ResourceManager.GetString(msgid)
                Case 1
                    rtnStr = My.Resources.ResourceManager.GetString(msgid)
                Case 2
                    rtnStr = ""
                Case Else
            End Select
        Catch ex As Exception
            rtnStr = String.Empty
        End Try

        Return rtnStr
    End Function
#End Region

#Region "不正な文字の確認処理"
    ''' <summary>
    ''' Returns False as soon as s contains any of the five characters for which XML predefines
    ''' entities, and True otherwise; s must not be Nothing, since Contains is called on it
    ''' directly.
    ''' </summary>
    Public Shared Function CheckIllegalWord(ByVal s As String) As Boolean
        If s.Contains("<") Then Return False                 '小なり記号
        If s.Contains(">") Then Return False                 '大なり記号
        If s.Contains("&") Then Return False                 'アンパサンド
        If s.Contains("'") Then Return False                 'クォーテーション
        If s.Contains("""") Then Return False                'ダブルクォーテーション
        Return True
    End Function
#End Region

#Region "Tabページのコントロールタイプをセット"
    ''' <summary>
    ''' Maps combo-box display text from resources to a fixed key, and GetControlTypeSub maps the
    ''' key back, so the stored key does not depend on the resource text; unmatched input gives an
    ''' empty string in both directions.
    ''' </summary>
    Public Shared Function GetControlType(ByVal s As String) As String

        Dim rtnStr As String = ""

        Select Case s
            Case My.Resources.COMBO_FIRE_ALARM
                rtnStr = "FireAlarm"
            Case My.Resources.COMBO_POWER_FAILURE
                rtnStr = "PowerFailure"
            Case My.Resources.COMBO_LINKAGE
                rtnStr = "Linkage"
            Case Else
                rtnStr = ""
        End Select

        Return rtnStr

    End Function

    Public Shared Function GetControlTypeSub(ByVal s As String) As String

        Dim rtnStr As String = ""

        Select Case s
            Case "FireAlarm"
                rtnStr = My.Resources.COMBO_FIRE_ALARM
            Case "PowerFailure"
                rtnStr = My.Resources.COMBO_POWER_FAILURE
            Case "Linkage"
                rtnStr = My.Resources.COMBO_LINKAGE
            Case Else
                rtnStr = ""
        End Select

        Return rtnStr

    End Function
#End Region

#Region "極性情報をセット"
    ''' <summary>
    ''' Same pairing as the control-type converters: resource text to Normal or Reverse here and
    ''' back in GetPolaritySub, with an empty string for anything else.
    ''' </summary>
    Public Shared Function GetPolarity(ByVal s As String) As String

        Dim rtnStr As String = ""

        Select Case s
            Case My.Resources.MSG92000031
                rtnStr = "Normal"
            Case My.Resources.MSG92000032
                rtnStr = "Reverse"
            Case Else
        End Select

        Return rtnStr

    End Function

    Public Shared Function GetPolaritySub(ByVal s As String) As String

        Dim rtnStr As String = ""

        Select Case s
            Case "Normal"
                rtnStr = My.Resources.MSG92000031
            Case "Reverse"
                rtnStr = My.Resources.MSG92000032
            Case Else
        End Select

        Return rtnStr

    End Function
#End Region

    '------
    'IPタイプの定義
    Public Const IPTYPE_v6 As Integer = 6
    ''' <summary>
    ''' Compared with MainForm.isIPVer in ConvertDeviceIdToName to choose the broadcast message.
    ''' </summary>
    Public Const IPTYPE_v4 As Integer = 4

    'ネットワーク番号・デバイスIDの定義
    Public Class NETWORKNO
        ''' <summary>
        ''' Alias of the outer constant, so NETWORKNO.LAN is 0.
        ''' </summary>
        Public Const LAN As Integer = LOCAL_NETWORKNO
    End Class
    Public Class DEVICEADDRVAL
        ''' <summary>
        ''' Alias of the broadcast pseudo ID, 4194304.
        ''' </summary>
        Public Const IP_GLOBAL As Integer = BROADCAST_DEVICEID
    End Class

    'タイトル位置(SetTitleのoffset)
    Public Enum PageIndex
        ''' <summary>
        ''' Group is 0, so a title placed with it keeps SetTitle's base top of 5.
        ''' </summary>
        Group = 0
    End Enum

End Class

'メッセージ種別(AddMsgIDのAddFlg: 1 = メッセージのみ)
Public Class InputValue
    Public Enum MsgType
        Err = 1
    End Enum
End Class

' Builds the XML requests that read or write interface settings by switching item "Use" flags on
' one IFDataAccess object, asking it for get or set XML, and wrapping each result in an
' XmlSequence together with a shared response check. A public entry method first sets the get/set
' mode and the combine-all mode, then a builder runs ResetAllUse, one or more SetUse routines and
' GetXml, and resets again before the next group. Each check receives an IFDataAccess and returns
' True as soon as an item its builder switched on is not in use there, so a builder and its check
' must list the same items. Shared fields (mUseEC, mGetReq, mIPver) carry values from the latest
' build into the shared checks, so every instance sees the most recent build.
Option Explicit On
Option Strict On

Public Class IFDataXml
#Region "フィールド"
    ''' <summary>
    ''' Every builder changes the Use flags and some values on this one object, so builds on the
    ''' same instance must not interleave.
    ''' </summary>
    Private mIFDatAcc As IFDataAccess
    ''' <summary>
    ''' Cleared at the start of each GetRequestXml run and filled in send order; callers receive a
    ''' separate array made by ToArray.
    ''' </summary>
    Private mSendXmlSequences As List(Of XmlSequence)
    ''' <summary>
    ''' Starts False. GetXml reads it to choose between the get and the set serializer.
    ''' </summary>
    Private mUseGetRequest As New Boolean
    ''' <summary>
    ''' When True, groups add their flags to a single combined request instead of each producing its
    ''' own sequence.
    ''' </summary>
    Private mUseALL As New Boolean
    ''' <summary>
    ''' Set from outside through IsPutSetting. Only the set path of SetUseSystemDataAE200 reads it.
    ''' </summary>
    Private mUsePutSetting As New Boolean

    ''' <summary>
    ''' Written by SetUseSystemDataAE200 and read by the shared SystemData check. Because it is
    ''' Shared, a build on any instance replaces the value for all of them.
    ''' </summary>
    Private Shared mUseEC As New Boolean
    ''' <summary>
    ''' Three slots, indexes 0 to 2, the same range the EC loops use. Any other index throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Shared mIsEc(2) As Boolean
    ''' <summary>
    ''' Written in GetRequestXml so that the shared IsNotResponcedMnetGroup can tell whether the
    ''' most recent build was a get or a set.
    ''' </summary>
    Private Shared mGetReq As New Boolean ' GetRequest→True, SetRequest→False
    ''' <summary>
    ''' Compared with "IPV6" in both the SystemData builder and its set check. Any other value
    ''' selects the branches that include the primary LAN address and mask.
    ''' </summary>
    Private Shared mIPver As String = String.Empty
    Private Shared mIPv6Mode As String = String.Empty
    Private Shared mIPv6LinkLocalMode As String = String.Empty
#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="value">IFDataAccessクラス</param>
    Public Sub New(ByVal value As IFDataAccess)
        ' Every method dereferences mIFDatAcc, so a missing object is rejected here rather than
        ' causing failures later.
        If value Is Nothing Then
            Throw New ArgumentNullException
        Else
            Me.mIFDatAcc = value
            Me.mSendXmlSequences = New List(Of XmlSequence)
        End If
    End Sub
#End Region

#Region "プロパティ"
    Private Shared Property UseEC() As Boolean
        Get
            Return mUseEC
        End Get
        Set(ByVal value As Boolean)
            mUseEC = value
        End Set
    End Property

    ''' <summary>
    ''' Indexed shared accessor for mIsEc. idx must be between 0 and 2.
    ''' </summary>
    Public Shared Property IsEc(ByVal idx As Integer) As Boolean
        Get
            Return mIsEc(idx)
        End Get
        Set(ByVal value As Boolean)
            mIsEc(idx) = value
        End Set
    End Property

    ''' <summary>
    ''' In set mode this switches on the primary LAN items (when mIPver is not "IPV6") and the
    ''' per-EC items, and it drops OldTypeMode.
    ''' </summary>
    Public Property IsPutSetting() As Boolean
        Get
            Return mUsePutSetting
        End Get
        Set(ByVal value As Boolean)
            mUsePutSetting = value
        End Set
    End Property
    Private Property UseGetRequest() As Boolean
        Get
            Return Me.mUseGetRequest
        End Get
        Set(ByVal value As Boolean)
            Me.mUseGetRequest = value
        End Set
    End Property

    Private Property UseALL() As Boolean
        Get
            Return Me.mUseALL
        End Get
        Set(ByVal value As Boolean)
            Me.mUseALL = value
        End Set
    End Property


#End Region

#Region "メソッド"

    ''' <summary>
    ''' Copies each sequence's XmlString into an array with the same order and indexes. Nothing or
    ''' an empty input returns a zero-length array rather than Nothing.
    ''' </summary>
    Public Function GetXmlStrings(ByVal xmlSequences As XmlSequence()) As String()
        Dim ret() As String = New String() {}
        If xmlSequences Is Nothing OrElse xmlSequences.Length < 1 Then
            Return ret
        End If

        Dim max As Integer = xmlSequences.Length - 1
        ' ReDim with max as the upper bound gives Length slots. For example, 3 sequences give max
        ' = 2 and indexes 0 to 2.
        ReDim ret(max)
        For cnt As Integer = 0 To max
            ret(cnt) = xmlSequences(cnt).XmlString
        Next

        Return ret
    End Function

#Region "RequestSET"
    ''' <summary>
    ''' リクエストXML取得(アイテムロードBACnet)
    ''' </summary>
    ''' <returns>XmlSequence()</returns>
    ''' <remarks></remarks>
    Public Function GetGetRequestXml() As XmlSequence()
        ' In get mode GetRequestXml returns BACnet, System1, System2, DeviceAddress and
        ' SystemData, plus MnetGroup when the EC test allows it, so 5 or 6 sequences.
        Me.UseGetRequest = True
        Me.UseALL = False
        Return Me.GetRequestXml
    End Function

    ''' <summary>
    ''' In set mode the result is Operation START, BACnet, System1, System2, DeviceAddress,
    ''' SystemData and Operation END, 7 sequences. The set path never adds an MnetGroup sequence.
    ''' </summary>
    Public Function GetSetRequestXml() As XmlSequence()
        Me.UseGetRequest = False
        Me.UseALL = False
        Return Me.GetRequestXml
    End Function

    ''' <summary>
    ''' With UseALL set, GetRequestXml emits only one set request named "ALL". It holds every group
    ''' plus Version, and this method returns its XML string, or an empty string if the array is
    ''' empty.
    ''' </summary>
    Public Function GetSaveXml() As String
        Me.UseGetRequest = False
        Me.UseALL = True
        Dim xmlseq As XmlSequence() = Me.GetRequestXml
        Dim ret As String = String.Empty
        If 0 < xmlseq.Length Then
            ret = xmlseq(0).XmlString
        End If
        Return ret
    End Function
#End Region

#Region "GetClock"
    ''' <summary>
    ''' 時刻GetRequest時のXmlSequenceを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetClockRequestXml() As XmlSequence
        Me.UseGetRequest = True
        Me.UseALL = False
        Return Me.GetClockXmlSequence
    End Function

    Public Function GetClockSetXml() As XmlSequence
        Me.UseGetRequest = False
        Me.UseALL = False
        Return Me.GetClockXmlSequence
    End Function

    ''' <summary>
    ''' Unlike GetRequestXml, this builder does not reset after calling GetXml, so the clock flags
    ''' stay on the shared object until the next ResetAllUse.
    ''' </summary>
    Private Function GetClockXmlSequence() As XmlSequence
        Me.mIFDatAcc.ResetAllUse()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.Clock.Use = True
        Me.mIFDatAcc.Clock.Year.Use = True
        Me.mIFDatAcc.Clock.Month.Use = True
        Me.mIFDatAcc.Clock.Day.Use = True
        Me.mIFDatAcc.Clock.Hour.Use = True
        Me.mIFDatAcc.Clock.Minute.Use = True
        Me.mIFDatAcc.Clock.Second.Use = True
        Dim ret As New XmlSequence
        ret.SequenceNoString = ""
        ret.XmlString = Me.GetXml
        ' The check is IsNotResponcedClock, which tests the same ten flags set above.
        ret.SetResponseCheckDelegate(AddressOf IsNotResponcedClock)
        Return ret
    End Function

    ''' <summary>
    ''' Returns True at the first item that is not in use. The order of the tests only decides where
    ''' it stops, not the result.
    ''' </summary>
    Private Shared Function IsNotResponcedClock(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.Clock.Use Then Return True
        If Not ifdatAcc.Clock.Year.Use Then Return True
        If Not ifdatAcc.Clock.Month.Use Then Return True
        If Not ifdatAcc.Clock.Day.Use Then Return True
        If Not ifdatAcc.Clock.Hour.Use Then Return True
        If Not ifdatAcc.Clock.Minute.Use Then Return True
        If Not ifdatAcc.Clock.Second.Use Then Return True

        Return False
    End Function
#End Region

#Region "GetSystemMode"
    ''' <summary>
    ''' システムモードGetRequest時のXmlSequenceを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSystemModeRequestXml() As XmlSequence
        Me.UseGetRequest = True
        Me.UseALL = False
        Return Me.GetUseSystemModeXmlSequence
    End Function

    ''' <summary>
    ''' Same item set as the get variant. Only the serializer chosen by GetXml differs.
    ''' </summary>
    Public Function GetSystemModeSetXml() As XmlSequence
        Me.UseGetRequest = False
        Me.UseALL = False
        Return Me.GetUseSystemModeXmlSequence
    End Function

#End Region

#Region "GetXMLVersion"
    ''' <summary>
    ''' GetRequest時のXmlSequenceを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetXMLVersionRequestXml() As XmlSequence
        ' Only a get form exists here. The same Version items are added to the combined save
        ' request by SetUseVersion.
        Me.UseGetRequest = True
        Me.UseALL = False
        Return Me.GetUseXMLVersionXmlSequence
    End Function
    ''' <summary>
    ''' Shares IsNotResponcedVersion with SetUseVersion, so both builders must keep the same three
    ''' version items.
    ''' </summary>
    Private Function GetUseXMLVersionXmlSequence() As XmlSequence
        Me.mIFDatAcc.ResetAllUse()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.MAJORVersion.Use = True
        Me.mIFDatAcc.BACnet.MINORVersion.Use = True
        Me.mIFDatAcc.BACnet.BACnetVersion.Use = True

        Dim ret As New XmlSequence
        ret.SequenceNoString = ""
        ret.XmlString = Me.GetXml
        ret.SetResponseCheckDelegate(AddressOf IsNotResponcedVersion)
        Return ret
    End Function
#End Region

#Region "UseSystemMode"
    ''' <summary>
    ''' Requests only BACnet.SystemMode inside the Packet, Command and DatabaseManager envelope.
    ''' </summary>
    Private Function GetUseSystemModeXmlSequence() As XmlSequence
        Me.mIFDatAcc.ResetAllUse()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.SystemMode.Use = True

        Dim ret As New XmlSequence
        ret.SequenceNoString = ""
        ret.XmlString = Me.GetXml
        ret.SetResponseCheckDelegate(AddressOf IsNotResponcedSystemMode)
        Return ret
    End Function
    Private Shared Function IsNotResponcedSystemMode(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.SystemMode.Use Then Return True

        Return False
    End Function
#End Region

#Region "共通"
    ''' <summary>
    ''' The result depends entirely on which Use flags are on at the moment of the call, so it must
    ''' run after the SetUse routines and before ResetAllUse.
    ''' </summary>
    Private Function GetXml() As String
        If Me.UseGetRequest Then
            Return Me.mIFDatAcc.GetGetRequestXml
        Else
            Return Me.mIFDatAcc.GetSetRequestXml
        End If
    End Function

    ''' <summary>
    ''' Groups run in a fixed order. In set mode that is Operation START, then the setting groups,
    ''' then Operation END. Without UseALL, each group sets its flags, serializes and resets, so
    ''' each XML string holds only that group's items.
    ''' </summary>
    Private Function GetRequestXml() As XmlSequence()
        Dim isEc_Lower As Boolean

        'IF設定データアクセス削除
        Me.mIFDatAcc.ResetAllUse()
        ' Without this, a second call on the same instance would return the previous call's
        ' sequences as well.
        Me.mSendXmlSequences.Clear()

        If Not Me.UseGetRequest Then
#Region "Operation"
            Me.SetUseOperation()
            Me.mIFDatAcc.BACnet.Operation.Value = "START"
            If Not Me.UseALL Then
                Dim xmlseq As New XmlSequence
                xmlseq.SequenceNoString = ""
                xmlseq.XmlString = Me.GetXml
                xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedOperation)
                Me.mSendXmlSequences.Add(xmlseq)

                'IF設定データアクセス削除
                Me.mIFDatAcc.ResetAllUse()
            End If
#End Region
        End If

#Region "BACnet"
        ' SetUseBACnet also switches on the ObjectList, NotificationClassList and SubscribeCOVList
        ' lists, so this one sequence carries all three.
        Me.SetUseBACnet()

        If Not Me.UseALL Then
            Dim xmlseq As New XmlSequence
            If Me.UseGetRequest Then
                xmlseq.SequenceNoString = ""
            Else
                xmlseq.SequenceNoString = ""
            End If
            xmlseq.XmlString = Me.GetXml
            xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedBACnet)
            Me.mSendXmlSequences.Add(xmlseq)

            'IF設定データアクセス削除
            Me.mIFDatAcc.ResetAllUse()
        End If
#End Region

#Region "System1"
        Me.SetUseSystem1()
        If Not Me.UseALL Then
            Dim xmlseq As New XmlSequence
            If Me.UseGetRequest Then
                xmlseq.SequenceNoString = ""
            Else
                xmlseq.SequenceNoString = ""
            End If
            xmlseq.XmlString = Me.GetXml
            xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedSystem1)
            Me.mSendXmlSequences.Add(xmlseq)

            'IF設定データアクセス削除
            Me.mIFDatAcc.ResetAllUse()
        End If
#End Region

#Region "System2"
        Me.SetUseSystem2()
        If Not Me.UseALL Then
            Dim xmlseq As New XmlSequence
            If Me.UseGetRequest Then
                xmlseq.SequenceNoString = ""
            Else
                xmlseq.SequenceNoString = ""
            End If
            xmlseq.XmlString = Me.GetXml
            xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedSystem2)
            Me.mSendXmlSequences.Add(xmlseq)

            'IF設定データアクセス削除
            Me.mIFDatAcc.ResetAllUse()
        End If
#End Region

#Region "Version"
        ' Version goes only into the combined request. It adds no separate sequence here.
        If Me.UseALL Then
            Me.SetUseVersion()
        End If
#End Region

#Region "DeviceAddress"
        Me.SetUseDeviceAddress()
        If Not Me.UseALL Then
            Dim xmlseq As New XmlSequence
            If Me.UseGetRequest Then
                xmlseq.SequenceNoString = ""
            Else
                xmlseq.SequenceNoString = ""
            End If

            xmlseq.XmlString = Me.GetXml
            xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedDeviceAddress)
            Me.mSendXmlSequences.Add(xmlseq)

            'IF設定データアクセス削除
            Me.mIFDatAcc.ResetAllUse()
        End If
#End Region

#Region "SystemData"
        ' Besides switching on flags, this recomputes the shared UseEC from
        ' SystemData.UseEc.Value.
        Me.SetUseSystemDataAE200()

        If Not Me.UseALL Then
            Dim xmlseq As New XmlSequence
            If Me.UseGetRequest Then
                xmlseq.SequenceNoString = ""
            Else
                xmlseq.SequenceNoString = ""
            End If
            xmlseq.XmlString = Me.GetXml
            ' A get reply is checked for the full read set, including Number and the MAC items. A
            ' set reply goes through the shared AE200 check that also looks at EC slots.
            If Me.UseGetRequest Then
                xmlseq.SetResponseCheckDelegate(AddressOf IsNotGetResponcedSystemDataAE200)
            Else
                xmlseq.SetResponseCheckDelegate(AddressOf IsNotSetResponcedSystemDataAE200)
            End If
            Me.mSendXmlSequences.Add(xmlseq)

            'IF設定データアクセス削除
            Me.mIFDatAcc.ResetAllUse()
        End If
#End Region

        ' ECの有無
        mGetReq = Me.UseGetRequest
        ' True here means the MnetGroup step is skipped. Get mode: UseEc "USE" with
        ' SystemData(0..2) all empty gives True, and one non-empty slot gives False. Set mode:
        ' "USE" with SettingMode "ON" applies the same slot test, "USE" with any other SettingMode
        ' gives True. A UseEc other than "USE" leaves False.
        isEc_Lower = False
        If Me.UseGetRequest Then
            If Me.mIFDatAcc.SystemData.UseEc.Value = "USE" Then
                ' ECList が存在するか cf) GN,KNTが存在しない場合がある
                isEc_Lower = True

                For idx As Integer = 0 To 2
                    If Me.mIFDatAcc.SystemData(idx).Value <> String.Empty Then
                        isEc_Lower = False
                        Exit For
                    End If
                Next
            End If
        Else
            If Me.mIFDatAcc.SystemData.UseEc.Value = "USE" Then
                If Me.mIFDatAcc.SystemData.SettingMode.Value = "ON" Then
                    ' ECList が存在するか cf) GN,KNTが存在しない場合がある
                    isEc_Lower = True

                    For idx As Integer = 0 To 2
                        If Me.mIFDatAcc.SystemData(idx).Value <> String.Empty Then
                            isEc_Lower = False
                            Exit For
                        End If
                    Next
                Else
                    ' ECList が存在するか cf) GN,KNTが存在しない場合がある
                    isEc_Lower = True
                End If
            End If
        End If
        ' When the step is not skipped, the combined mode adds the group's flags, get mode adds
        ' its own sequence, and set mode adds nothing.
        If Not isEc_Lower Then
            If Me.UseALL Then
#Region "MnetGroupList"
                Me.SetUseMnetGroup()
#End Region
            ElseIf Me.UseGetRequest Then
#Region "MnetGroupList"
                Me.SetUseMnetGroup()
                Dim xmlseq As New XmlSequence
                xmlseq.SequenceNoString = ""
                xmlseq.XmlString = Me.GetXml
                xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedMnetGroup)
                Me.mSendXmlSequences.Add(xmlseq)

                'IF設定データアクセス削除
                Me.mIFDatAcc.ResetAllUse()
#End Region
            End If
        End If

        ' Mirrors the START step, so a set request sequence ends by sending Operation "END".
        If Not Me.UseGetRequest Then
#Region "Operation"
            Me.SetUseOperation()
            Me.mIFDatAcc.BACnet.Operation.Value = "END"
            If Not Me.UseALL Then
                Dim xmlseq As New XmlSequence
                xmlseq.SequenceNoString = ""
                xmlseq.XmlString = Me.GetXml
                xmlseq.SetResponseCheckDelegate(AddressOf IsNotResponcedOperation)
                Me.mSendXmlSequences.Add(xmlseq)

                'IF設定データアクセス削除
                Me.mIFDatAcc.ResetAllUse()
            End If
#End Region
        End If

#Region "All"
        ' The single combined sequence gets no response check because Nothing is passed as the
        ' delegate.
        If Me.UseALL Then
            Dim xmlseq As New XmlSequence
            xmlseq.SequenceNoString = "ALL"
            xmlseq.XmlString = Me.GetXml
            xmlseq.SetResponseCheckDelegate(Nothing)
            Me.mSendXmlSequences.Add(xmlseq)
        End If
#End Region

        'IF設定データアクセス削除
        Me.mIFDatAcc.ResetAllUse()

        ' The list keeps its contents until the next GetRequestXml call clears it.
        Return Me.mSendXmlSequences.ToArray
    End Function

#Region "Operation"
    ''' <summary>
    ''' Does not reset first. The caller resets or keeps earlier flags, depending on UseALL.
    ''' </summary>
    Private Sub SetUseOperation()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.Operation.Use = True
    End Sub
    Private Shared Function IsNotResponcedOperation(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.Operation.Use Then Return True

        Return False
    End Function
#End Region

#Region "BACnet"
    ''' <summary>
    ''' Both the get and the set request carry every BACnet item listed here.
    ''' </summary>
    Private Sub SetUseBACnet()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        '弊社にてUSEの制限をなくしたためすべての項目をまず読み込む
        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.DeviceObjectIdentifier.Use = True
        Me.mIFDatAcc.BACnet.DeviceObjectName.Use = True
        Me.mIFDatAcc.BACnet.VendorID.Use = True
        Me.mIFDatAcc.BACnet.APDU_SegmentTimeout.Use = True
        Me.mIFDatAcc.BACnet.APDU_SegmentSupported.Use = True
        Me.mIFDatAcc.BACnet.APDU_Timeout.Use = True
        Me.mIFDatAcc.BACnet.APDU_Retries.Use = True
        Me.mIFDatAcc.BACnet.UseRemoteBBMD.Use = True
        Me.mIFDatAcc.BACnet.TimeToLive.Use = True
        'ObjectList、NotificationClassList、SubscribeCOVListを読み込む
        Me.mIFDatAcc.UseObjectList = True
        Me.mIFDatAcc.UseNotificationClassList = True
        Me.mIFDatAcc.UseSubscribeCOVList = True

    End Sub
    ''' <summary>
    ''' Mirrors SetUseBACnet item by item, including the three list flags.
    ''' </summary>
    Private Shared Function IsNotResponcedBACnet(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.DeviceObjectIdentifier.Use Then Return True
        If Not ifdatAcc.BACnet.DeviceObjectName.Use Then Return True
        If Not ifdatAcc.BACnet.VendorID.Use Then Return True
        If Not ifdatAcc.BACnet.APDU_SegmentTimeout.Use Then Return True
        If Not ifdatAcc.BACnet.APDU_SegmentSupported.Use Then Return True
        If Not ifdatAcc.BACnet.APDU_Timeout.Use Then Return True
        If Not ifdatAcc.BACnet.APDU_Retries.Use Then Return True
        If Not ifdatAcc.BACnet.UseRemoteBBMD.Use Then Return True
        If Not ifdatAcc.BACnet.TimeToLive.Use Then Return True
        'ObjectList、NotificationClassList、SubscribeCOVListを見る
        If Not ifdatAcc.UseObjectList Then Return True
        If Not ifdatAcc.UseNotificationClassList Then Return True
        If Not ifdatAcc.UseSubscribeCOVList Then Return True

        Return False
    End Function
#End Region

#Region "System1"
    ''' <summary>
    ''' Adds CheckInterval, BACnetPortNo and the RestartNotificationRecipientList to the BACnet
    ''' envelope.
    ''' </summary>
    Private Sub SetUseSystem1()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        '弊社にてUSEの制限をなくしたためすべての項目をまず読み込む
        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.CheckInterval.Use = True
        Me.mIFDatAcc.BACnet.BACnetPortNo.Use = True
        ' Getはもちろん、Setもすべての項目を読み書きする
        Me.mIFDatAcc.UseRestartNotificationRecipientList = True
    End Sub
    Private Shared Function IsNotResponcedSystem1(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.CheckInterval.Use Then Return True
        If Not ifdatAcc.BACnet.BACnetPortNo.Use Then Return True
        ' Getはもちろん、Setもすべての項目を読み書きする
        If Not ifdatAcc.UseRestartNotificationRecipientList Then Return True

        Return False
    End Function
#End Region

#Region "System2"
    ''' <summary>
    ''' LC24h is overwritten with "0" each time this group is built, in any mode, so an earlier
    ''' LC24h value on the shared object does not reach the request.
    ''' </summary>
    Private Sub SetUseSystem2()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        '弊社にてUSEの制限をなくしたためすべての項目をまず読み込む
        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.Mode.Use = True
        Me.mIFDatAcc.BACnet.Fan.Use = True
        Me.mIFDatAcc.BACnet.UnSetAlarm.Use = True
        Me.mIFDatAcc.BACnet.SetAETimeSynchro.Use = True
        Me.mIFDatAcc.BACnet.OperationModeStateAuto.Use = True
        Me.mIFDatAcc.BACnet.RCOperationToBOMO.Use = True
        Me.mIFDatAcc.BACnet.TempUnit.Use = True

        Me.mIFDatAcc.BACnet.LC24h.Use = True
        Me.mIFDatAcc.BACnet.LC24h.Value = "0"
    End Sub
    ''' <summary>
    ''' Tests the same nine BACnet items that SetUseSystem2 switches on, in a different order.
    ''' </summary>
    Private Shared Function IsNotResponcedSystem2(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.Mode.Use Then Return True
        If Not ifdatAcc.BACnet.Fan.Use Then Return True
        If Not ifdatAcc.BACnet.UnSetAlarm.Use Then Return True
        If Not ifdatAcc.BACnet.SetAETimeSynchro.Use Then Return True
        If Not ifdatAcc.BACnet.TempUnit.Use Then Return True
        If Not ifdatAcc.BACnet.LC24h.Use Then Return True
        If Not ifdatAcc.BACnet.OperationModeStateAuto.Use Then Return True
        If Not ifdatAcc.BACnet.RCOperationToBOMO.Use Then Return True

        Return False
    End Function
#End Region

#Region "Version"
    ''' <summary>
    ''' Reached only from the combined path of GetRequestXml.
    ''' </summary>
    Private Sub SetUseVersion()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        '変更されないのでsetには書き込まれないが、
        '変更されないからといってsetにも書き込むとBCMが動かない
        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.MAJORVersion.Use = True
        Me.mIFDatAcc.BACnet.MINORVersion.Use = True
        Me.mIFDatAcc.BACnet.BACnetVersion.Use = True

    End Sub
    Private Shared Function IsNotResponcedVersion(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.MAJORVersion.Use Then Return True
        If Not ifdatAcc.BACnet.MINORVersion.Use Then Return True
        If Not ifdatAcc.BACnet.BACnetVersion.Use Then Return True

        Return False
    End Function
#End Region

#Region "DeviceAddress"
    ''' <summary>
    ''' The device address group is just the BACnet envelope plus the DeviceAddressList.
    ''' </summary>
    Private Sub SetUseDeviceAddress()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.UseDeviceAddressList = True
    End Sub
    Private Shared Function IsNotResponcedDeviceAddress(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.UseDeviceAddressList Then Return True

        Return False
    End Function
#End Region

#Region "SystemData"
    ''' <summary>
    ''' Ecの制限解除、UseEcかSettingMode=OFFの場合でも全てのEcを制限しない
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUseSystemDataAE200()
        ' Recomputed on every SystemData build. Only the exact value "USE" turns it on.
        UseEC = False
        If Me.mIFDatAcc.SystemData.UseEc.Value = "USE" Then
            UseEC = True
        End If

        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.SystemData.Use = True

        ' Number and VersionDetail are sent only in get or combined requests. A plain set omits
        ' them.
        Me.mIFDatAcc.SystemData.Number.Use = Me.UseGetRequest Or Me.UseALL
        Me.mIFDatAcc.SystemData.VersionDetail.Use = Me.UseGetRequest Or Me.UseALL

        ' Get and combined requests always include the primary LAN address, mask and gateway. A
        ' plain set includes them only with IsPutSetting and an mIPver other than "IPV6".
        If Me.UseALL Or Me.UseGetRequest Then
            Me.mIFDatAcc.SystemData.IPAdrsLan.Use = True
            Me.mIFDatAcc.SystemData.SubnetMaskLan.Use = True
            Me.mIFDatAcc.SystemData.GwLan.Use = True
        ElseIf Me.IsPutSetting Then
            If Not mIPver = "IPV6" Then
                Me.mIFDatAcc.SystemData.IPAdrsLan.Use = True
                Me.mIFDatAcc.SystemData.SubnetMaskLan.Use = True
                'GwLan(ADR=5など)に設定が存在しないにも関わらずsetRequestを送りエラーになる問題を修正
                Me.mIFDatAcc.SystemData.GwLan2.Value = Me.mIFDatAcc.SystemData.GwLan.Value
                Me.mIFDatAcc.SystemData.GwLan.Use = True
            End If
        End If
        Me.mIFDatAcc.SystemData.MacAddress.Use = Me.UseGetRequest Or Me.UseALL
        Me.mIFDatAcc.SystemData.VersionDb.Use = Me.UseGetRequest Or Me.UseALL
        ' The secondary LAN address, mask and gateway are included in every mode.
        Me.mIFDatAcc.SystemData.IPAdrsLan2.Use = True
        Me.mIFDatAcc.SystemData.SubnetMaskLan2.Use = True
        Me.mIFDatAcc.SystemData.GwLan2.Use = True
        Me.mIFDatAcc.SystemData.MacAddress2.Use = Me.UseGetRequest Or Me.UseALL
        ' The M-NET items are included in every mode, except where the EC case below drops them.
        Me.mIFDatAcc.SystemData.MnetAdrs.Use = True
        Me.mIFDatAcc.SystemData.KaAdrs.Use = True
        Me.mIFDatAcc.SystemData.Prohibit.Use = True

        ' UseEc and SettingMode are never serialized, but their Values are still read as inputs
        ' here, in GetRequestXml and in SetUseMnetGroup.
        Me.mIFDatAcc.SystemData.UseEc.Use = False
        Me.mIFDatAcc.SystemData.SettingMode.Use = False

        ' OldTypeMode is included in every build except when IsPutSetting is on.
        Me.mIFDatAcc.SystemData.OldTypeMode.Use = True
        If Me.IsPutSetting Then
            Me.mIFDatAcc.SystemData.OldTypeMode.Use = False
        End If

        ' Applies only with IsPutSetting or UseALL. A plain get keeps MnetAdrs, KaAdrs and
        ' Prohibit even with UseEC, which its get check requires.
        If Me.IsPutSetting OrElse Me.UseALL Then
            If UseEC Then
                Me.mIFDatAcc.SystemData.MnetAdrs.Use = False
                Me.mIFDatAcc.SystemData.KaAdrs.Use = False
                Me.mIFDatAcc.SystemData.Prohibit.Use = False

                ' For example, with UseEc "USE", SettingMode "ON" and IsPutSetting, this loop
                ' switches on 15 items: three slots with four EC items each. With UseALL, each
                ' slot also gets VersionEc and VersionDbEc.
                For idx As Integer = 0 To 2
                    Me.mIFDatAcc.SystemData(idx).Use = True
                    If Me.mIFDatAcc.SystemData.SettingMode.Value = "ON" Then
                        Me.mIFDatAcc.SystemData.MnetAdrsEc(idx).Use = True
                        Me.mIFDatAcc.SystemData.KaAdrsEc(idx).Use = True
                        Me.mIFDatAcc.SystemData.ProhibitEc(idx).Use = True
                        Me.mIFDatAcc.SystemData.ExternalEc(idx).Use = True
                    End If
                    If Me.UseALL Then
                        Me.mIFDatAcc.SystemData.VersionEc(idx).Use = True       'Getは見ない
                        Me.mIFDatAcc.SystemData.VersionDbEc(idx).Use = True     'Getは見ない
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    '''  Ecの制限解除、UseEcかSettingMode=OFFの場合でも全てのEcを制限しない
    ''' </summary>
    ''' <param name="ifdatAcc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsNotResponcedSystemDataAE200(ByVal ifdatAcc As IFDataAccess) As Boolean
        ' Set-reply check. GwLan and the secondary LAN items are required whatever mIPver
        ' holds; the primary address and mask are required only when mIPver is not "IPV6".
        ' With UseEC, all three EC slots must be present, otherwise MnetAdrs, KaAdrs and
        ' Prohibit. With SettingMode "ON", each slot also needs its MnetAdrsEc, KaAdrsEc,
        ' ProhibitEc and ExternalEc.
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.SystemData.Use Then Return True

        If Not ifdatAcc.SystemData.IPAdrsLan2.Use Then Return True
        If Not ifdatAcc.SystemData.SubnetMaskLan2.Use Then Return True
        If Not ifdatAcc.SystemData.GwLan2.Use Then Return True
        If Not ifdatAcc.SystemData.GwLan.Use Then Return True

        If Not mIPver = "IPV6" Then
            If Not (ifdatAcc.SystemData.IPAdrsLan.Use AndAlso ifdatAcc.SystemData.SubnetMaskLan.Use AndAlso ifdatAcc.SystemData.GwLan.Use) Then Return True
        End If


        ' UseEC and mIPver are read when the check runs, so they reflect the latest SystemData
        ' build on any instance.
        If UseEC Then
            For idx As Integer = 0 To 2
                ' Ecの有無のチェック
                If Not ifdatAcc.SystemData(idx).Use Then Return True

                If ifdatAcc.SystemData.SettingMode.Value = "ON" Then
                    If ifdatAcc.SystemData.MnetAdrsEc(idx).Use Then
                        If Not (ifdatAcc.SystemData.KaAdrsEc(idx).Use AndAlso _
                                ifdatAcc.SystemData.ProhibitEc(idx).Use AndAlso _
                                ifdatAcc.SystemData.ExternalEc(idx).Use) Then Return True
                    Else
                        Return True
                    End If
                End If
            Next
        ElseIf Not (ifdatAcc.SystemData.MnetAdrs.Use AndAlso ifdatAcc.SystemData.KaAdrs.Use AndAlso ifdatAcc.SystemData.Prohibit.Use) Then
            Return True
        End If


        Return False
    End Function
    ''' <summary>
    ''' SystemData取得 
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared Function IsNotGetResponcedSystemDataAE200(ByVal ifdatAcc As IFDataAccess) As Boolean
        ' A get reply must hold both LAN sets, OldTypeMode and the M-NET trio. Number then gates
        ' the version and MAC items.
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.SystemData.Use Then Return True

        If Not ifdatAcc.SystemData.IPAdrsLan.Use Then Return True
        If Not ifdatAcc.SystemData.SubnetMaskLan.Use Then Return True
        If Not ifdatAcc.SystemData.IPAdrsLan2.Use Then Return True
        If Not ifdatAcc.SystemData.SubnetMaskLan2.Use Then Return True
        If Not ifdatAcc.SystemData.GwLan2.Use Then Return True
        If Not ifdatAcc.SystemData.GwLan.Use Then Return True

        If Not ifdatAcc.SystemData.OldTypeMode.Use Then Return True
        If Not (ifdatAcc.SystemData.MnetAdrs.Use AndAlso ifdatAcc.SystemData.KaAdrs.Use AndAlso ifdatAcc.SystemData.Prohibit.Use) Then Return True

        ' A reply without Number is treated as incomplete in all cases, whatever else it holds.
        If ifdatAcc.SystemData.Number.Use Then
            '本体情報G/W1,Detailを追加
            If Not ifdatAcc.SystemData.VersionDetail.Use Then Return True
            If Not ifdatAcc.SystemData.VersionDb.Use Then Return True
            If Not ifdatAcc.SystemData.MacAddress.Use Then Return True
            If Not ifdatAcc.SystemData.MacAddress2.Use Then Return True
        Else
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Defers entirely to IsNotResponcedSystemDataAE200, so a change there also changes set-reply
    ''' checking.
    ''' </summary>
    Private Shared Function IsNotSetResponcedSystemDataAE200(ByVal ifdatAcc As IFDataAccess) As Boolean
        If IsNotResponcedSystemDataAE200(ifdatAcc) Then Return True
        Return False
    End Function
#End Region

#Region "MnetGroupList"
    ''' <summary>
    ''' Only UseEc "USE" together with SettingMode "OFF" drops ControlGroup and the list. For
    ''' example, "USE" with "ON", or "NOT_USE", keeps both.
    ''' </summary>
    Private Sub SetUseMnetGroup()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True


        Me.mIFDatAcc.ControlGroup.Use = True
        Me.mIFDatAcc.UseMnetGroupClassList = True

        If Me.mIFDatAcc.SystemData.UseEc.Value = "USE" AndAlso _
           Me.mIFDatAcc.SystemData.SettingMode.Value = "OFF" Then
            'Ec使用可X Ecの制限ONのとき は不要にする
            Me.mIFDatAcc.ControlGroup.Use = False
            Me.mIFDatAcc.UseMnetGroupClassList = False
        Else
            Me.mIFDatAcc.ControlGroup.Use = True
            Me.mIFDatAcc.UseMnetGroupClassList = True
        End If
    End Sub
    ''' <summary>
    ''' Branches on SystemData.UseEc.Value. Here isEc_Lower becomes True when an EC slot has a
    ''' value, the reverse sense of the local with the same name in GetRequestXml.
    ''' </summary>
    Private Shared Function IsNotResponcedMnetGroup(ByVal ifdatAcc As IFDataAccess) As Boolean
        Dim isEc_Lower As Boolean = False
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        ' EC使用時にNo "/MnetGrouplist" があるか
        If ifdatAcc.SystemData.UseEc.Value = "NOT_USE" AndAlso _
            Not ifdatAcc.ControlGroup.Use Then Return True

        ' Shared by the slot scan and the EC number scan below.
        Dim idx As Integer
        ' ECの有無を調査する
        If ifdatAcc.SystemData.UseEc.Value = "USE" Then
            For idx = 0 To 2
                If ifdatAcc.SystemData(idx).Value <> String.Empty Then
                    ' mGetReq holds the mode of the most recent GetRequestXml on any instance.
                    If mGetReq Then
                        ' GetRequestの時
                        isEc_Lower = True
                        Exit For
                    ElseIf ifdatAcc.SystemData.SettingMode.Value = "ON" Then
                        ' SetRequestの時
                        isEc_Lower = True
                        Exit For
                    End If
                End If
            Next
            If isEc_Lower Then
                If Not ifdatAcc.ControlGroup.Use Then Return True
            End If
        End If

        ' mnetgrouplist の EC有無を調査する
        If ifdatAcc.SystemData.UseEc.Value = "NOT_USE" Then
            ' With "NOT_USE", any list element that carries an EC item makes the reply incomplete.
            For Each item As MnetGroupListElement In ifdatAcc.GetMnetGroupClassLists()
                If item.EC.Use Then Return True
            Next
        ElseIf isEc_Lower Then
            Dim get_EC_num As Integer
            Dim get_EC_exist As Boolean = False
            For Each item As MnetGroupListElement In ifdatAcc.GetMnetGroupClassLists()
                get_EC_exist = False
                ' 宣言されたEC番号が有効かチェック
                If Not item.EC.Use Then Return True
                ' CInt throws on a non-numeric value. For example, EC "2" matches idx 1 and needs
                ' SystemData(1) to be non-empty. A number outside 1 to 3 never matches, so the
                ' reply is incomplete.
                get_EC_num = CInt(item.EC.Value)
                For idx = 0 To 2
                    If idx + 1 = get_EC_num Then
                        If ifdatAcc.SystemData(idx).Value <> String.Empty Then
                            get_EC_exist = True
                            Exit For
                        End If
                    End If
                Next
                If Not get_EC_exist Then
                    Return True
                End If
            Next
        Else
            ' Reached with UseEc "USE" and no qualifying slot, or with a UseEc value other than
            ' "USE" and "NOT_USE". In either case, any element in use marks the reply as
            ' incomplete.
            For Each item As MnetGroupListElement In ifdatAcc.GetMnetGroupClassLists()
                If item.Use Then Return True
            Next
        End If
        Return False
    End Function
#End Region

#Region "InterLock"
    ''' <summary>
    ''' Same ControlGroup rule as SetUseMnetGroup, but without the group class list.
    ''' </summary>
    Private Sub SetUseInterlock()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True


        Me.mIFDatAcc.ControlGroup.Use = True

        If Me.mIFDatAcc.SystemData.UseEc.Value = "USE" AndAlso _
           Me.mIFDatAcc.SystemData.SettingMode.Value = "OFF" Then
            'Ec使用可X Ecの制限ONのとき は不要にする
            Me.mIFDatAcc.ControlGroup.Use = False
        Else
            Me.mIFDatAcc.ControlGroup.Use = True
        End If
    End Sub
    ''' <summary>
    ''' Reports every reply as complete.
    ''' </summary>
    Private Shared Function IsNotResponcedInterlock(ByVal ifdatAcc As IFDataAccess) As Boolean
        Return False
    End Function
#End Region

#Region "RefSystem"
    ''' <summary>
    ''' Adds the Mnet block and the RefSystemList to the common envelope.
    ''' </summary>
    Private Sub SetUseRefsystem()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True


        Me.mIFDatAcc.Mnet.Use = True
        Me.mIFDatAcc.UseRefSystemList = True
    End Sub
    Private Shared Function IsNotResponcedRefsystem(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True

        If Not ifdatAcc.Mnet.Use Then Return True
        If Not ifdatAcc.UseRefSystemList Then Return True

        Return False
    End Function
#End Region

#End Region

#Region "共通"
    ''' <summary>強制OFFリセットSetRequest時のXmlSequenceを返す</summary>
    Public Function GetForcedOffResetSetXml() As XmlSequence
        ' Set-only entry. It returns one sequence that writes ForcedOffReset = "ON".
        Me.UseGetRequest = False
        Me.UseALL = False
        Return Me.GetForcedOffResetXmlSequence
    End Function

    ''' <summary>
    ''' Resets first, so the request holds only the envelope and ForcedOffReset. The flags stay on
    ''' after GetXml.
    ''' </summary>
    Private Function GetForcedOffResetXmlSequence() As XmlSequence
        Me.mIFDatAcc.ResetAllUse()
        Me.mIFDatAcc.Packet.Use = True
        Me.mIFDatAcc.Command.Use = True
        Me.mIFDatAcc.DatabaseManager.Use = True

        Me.mIFDatAcc.BACnet.Use = True
        Me.mIFDatAcc.BACnet.ForcedOffReset.Use = True
        Me.mIFDatAcc.BACnet.ForcedOffReset.Value = "ON"

        Dim ret As New XmlSequence
        ret.SequenceNoString = ""
        ret.XmlString = Me.GetXml
        ret.SetResponseCheckDelegate(AddressOf IsNotResponcedFireAlarmReset)
        Return ret
    End Function
#End Region

#Region "FireAlarmReset"

    ''' <summary>
    ''' Checks the ForcedOffReset item written by GetForcedOffResetXmlSequence, inside the usual
    ''' envelope.
    ''' </summary>
    Private Shared Function IsNotResponcedFireAlarmReset(ByVal ifdatAcc As IFDataAccess) As Boolean
        If Not ifdatAcc.Packet.Use Then Return True
        If Not ifdatAcc.Command.Use Then Return True
        If Not ifdatAcc.DatabaseManager.Use Then Return True


        If Not ifdatAcc.BACnet.Use Then Return True
        If Not ifdatAcc.BACnet.ForcedOffReset.Use Then Return True
        Return False
    End Function
#End Region

#End Region

End Class

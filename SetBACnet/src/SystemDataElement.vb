' Models the SystemData element, which holds a set of settings: identity and version text, two
' sets of LAN address fields (Lan and Lan2), Mnet and Ka addresses, a prohibit mode, an Ec on/off
' switch with three slots of Ec settings, a time-master role and an old-type mode. The constructor
' creates every attribute with a default and a CheckValue.SystemData parser, then registers it
' with AddAttribute. The properties hand back those same AttributeNode objects for reading and
' writing, and the indexed properties reach the three Ec slots by a 0-based index. Unlike the
' record elements, it adds no IsEqualElement override.
Option Strict On
Option Explicit On
Option Infer Off

'System 系の要素
Public Class SystemDataElement
	Inherits ElementNode

	''' <summary>
	''' Named text values grouped by prefix; the constructor draws defaults from PROHIBIT_
	''' (Prohibit, ProhibitEc), EC_ (UseEc), SETMODE_ (SettingMode, OldTypeMode), EXTERNAL_
	''' (ExternalEc) and TIME_ (TimeMaster).
	''' </summary>
	Public Const PROHIBIT_SC_ALL As String = "SC_ALL"
	Public Const PROHIBIT_RC_ONLY As String = "RC_ONLY"
	Public Const EC_USE As String = "USE"
	Public Const EC_NOTUSE As String = "NOT_USE"
	Public Const SETMODE_ON As String = "ON"
	Public Const SETMODE_OFF As String = "OFF"
	Public Const EXTERNAL_WITHOUT As String = "WITHOUT"
	Public Const EXTERNAL_EMERGENCY As String = "EMERGENCY"
	Public Const EXTERNAL_ONOFF As String = "ONOFF"
	Public Const EXTERNAL_ALL As String = "ALL"
	Public Const TIME_MASTER As String = "MASTER"
	Public Const TIME_ALONE As String = "ALONE"
	Public Const LAN6_MODE_AUTO As String = "AUTO"
	Public Const LAN6_MODE_MANUAL As String = "MANUAL"
	Public Const IPVERSION_V4 As String = "IPV4"
	Public Const IPVERSION_V6 As String = "IPV6"

	''' <summary>
	''' Single-value attributes, one AttributeNode each, set only in the constructor and never
	''' replaced afterwards, so callers can keep the references the properties return.
	''' </summary>
	Private mNumber As AttributeNode
	Private mVersionDetail As AttributeNode
	Private mVersionDb As AttributeNode
	Private mIPAdrsLan As AttributeNode
	Private mSubnetMaskLan As AttributeNode
	Private mGwLan As AttributeNode
	Private mMacAddress As AttributeNode
	Private mMnetAdrs As AttributeNode
	Private mKaAdrs As AttributeNode
	Private mProhibit As AttributeNode
	Private mIPAdrsLan2 As AttributeNode
	Private mSubnetMaskLan2 As AttributeNode
	Private mGwLan2 As AttributeNode
	Private mMacAddress2 As AttributeNode

	Private mUseEc As AttributeNode
	Private mSettingMode As AttributeNode
	''' <summary>
	''' Each array is declared with upper bound 2, so it has three slots, indexes 0 to 2, which the
	''' loops in the constructor fill.
	''' </summary>
	Private mIPEc(2) As AttributeNode
	Private mMnetAdrsEc(2) As AttributeNode
	Private mKaAdrsEc(2) As AttributeNode
	Private mProhibitEc(2) As AttributeNode
	Private mExternalEc(2) As AttributeNode
	Private mVersionEc(2) As AttributeNode
	Private mVersionDbEc(2) As AttributeNode
	Private mTimeMaster As AttributeNode
	Private mOldTypeMode As AttributeNode

	Shared ReadOnly Property Name() As String
		Get
			Return "SystemData"
		End Get
	End Property

	'コンストラクタで各属性を定義
	Public Sub New()
		' Name is Shared, so it can be the argument to MyBase.New, which must come first and
		' cannot use instance members.
		MyBase.New(Name)

		mNumber = New AttributeNode("Number")
		mNumber.Value = ""
		mNumber.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseNumber)
		AddAttribute(mNumber)

		mVersionDetail = New AttributeNode("VersionDetail")
		mVersionDetail.Value = ""
		mVersionDetail.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseVersionDetail)
		AddAttribute(mVersionDetail)

		mVersionDb = New AttributeNode("VersionDb")
		mVersionDb.Value = ""
		mVersionDb.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseVersionDb)
		AddAttribute(mVersionDb)

		mIPAdrsLan = New AttributeNode("IPAdrsLan")
		mIPAdrsLan.Value = "192.168.1.1"
		mIPAdrsLan.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseIPAdrsLan)
		AddAttribute(mIPAdrsLan)

		mSubnetMaskLan = New AttributeNode("SubnetMaskLan")
		mSubnetMaskLan.Value = "255.255.255.0"
		mSubnetMaskLan.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseSubnetMaskLan)
		AddAttribute(mSubnetMaskLan)

		mGwLan = New AttributeNode("GwLan")
		mGwLan.Value = ""
		mGwLan.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseGwLan)
		AddAttribute(mGwLan)

		mMacAddress = New AttributeNode("MacAddress")
		mMacAddress.Value = ""
		mMacAddress.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseMacAddress)
		AddAttribute(mMacAddress)

		' The second LAN set is registered before MnetAdrs, so AddAttribute receives the
		' attributes in a different order from the field declarations.
		mIPAdrsLan2 = New AttributeNode("IPAdrsLan2")
		mIPAdrsLan2.Value = "192.168.2.1"
		mIPAdrsLan2.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseIPAdrsLan2)
		AddAttribute(mIPAdrsLan2)

		mSubnetMaskLan2 = New AttributeNode("SubnetMaskLan2")
		mSubnetMaskLan2.Value = "255.255.255.0"
		mSubnetMaskLan2.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseSubnetMaskLan2)
		AddAttribute(mSubnetMaskLan2)

		mGwLan2 = New AttributeNode("GwLan2")
		mGwLan2.Value = ""
		mGwLan2.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseGwLan2)
		AddAttribute(mGwLan2)

		mMacAddress2 = New AttributeNode("MacAddress2")
		mMacAddress2.Value = ""
		mMacAddress2.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseMacAddress2)
		AddAttribute(mMacAddress2)

		mMnetAdrs = New AttributeNode("MnetAdrs")
		mMnetAdrs.Value = "0"
		mMnetAdrs.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseMnetAdrs)
		AddAttribute(mMnetAdrs)

		mKaAdrs = New AttributeNode("KaAdrs")
		mKaAdrs.Value = ""
		mKaAdrs.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseKaAdrs)
		AddAttribute(mKaAdrs)

		' Prohibit starts at PROHIBIT_SC_ALL, the same default that each ProhibitEc slot gets
		' below.
		mProhibit = New AttributeNode("Prohibit")
		mProhibit.Value = PROHIBIT_SC_ALL
		mProhibit.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseProhibit)
		AddAttribute(mProhibit)

		' UseEc starts at EC_NOTUSE and SettingMode at SETMODE_OFF; each is a single attribute
		' validated by its own delegate.
		mUseEc = New AttributeNode("UseEc")
		mUseEc.Value = EC_NOTUSE
		mUseEc.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseUseEc)
		AddAttribute(mUseEc)

		mSettingMode = New AttributeNode("SettingMode")
		mSettingMode.Value = SETMODE_OFF
		mSettingMode.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseSettingMode)
		AddAttribute(mSettingMode)

		' Each loop builds a 1-based attribute name from the 0-based slot: ct = 0 gives "IPEc1"
		' and ct = 2 gives "IPEc3". All three slots share the same ...Ec1 parser delegate.
		For ct As Integer = 0 To 2
			mIPEc(ct) = New AttributeNode("IPEc" & (ct + 1).ToString)
			mIPEc(ct).Value = ""
			mIPEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseIPEc1)
			AddAttribute(mIPEc(ct))
		Next

		' The Mnet addresses of the three Ec slots start at "0", matching the default of MnetAdrs.
		For ct As Integer = 0 To 2
			mMnetAdrsEc(ct) = New AttributeNode("MnetAdrsEc" & (ct + 1).ToString)
			mMnetAdrsEc(ct).Value = "0"
			mMnetAdrsEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseMnetAdrsEc1)
			AddAttribute(mMnetAdrsEc(ct))
		Next

		For ct As Integer = 0 To 2
			mKaAdrsEc(ct) = New AttributeNode("KaAdrsEc" & (ct + 1).ToString)
			mKaAdrsEc(ct).Value = ""
			mKaAdrsEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseKaAdrsEc1)
			AddAttribute(mKaAdrsEc(ct))
		Next

		' ProhibitEc slots default to PROHIBIT_SC_ALL and ExternalEc slots to EXTERNAL_WITHOUT, so
		' every slot in a new element starts at the first constant of its group.
		For ct As Integer = 0 To 2
			mProhibitEc(ct) = New AttributeNode("ProhibitEc" & (ct + 1).ToString)
			mProhibitEc(ct).Value = PROHIBIT_SC_ALL
			mProhibitEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseProhibitEc1)
			AddAttribute(mProhibitEc(ct))
		Next

		For ct As Integer = 0 To 2
			mExternalEc(ct) = New AttributeNode("ExternalEc" & (ct + 1).ToString)
			mExternalEc(ct).Value = EXTERNAL_WITHOUT
			mExternalEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseExternalEc1)
			AddAttribute(mExternalEc(ct))
		Next

		' Version text for each Ec slot starts empty, like VersionDetail and VersionDb.
		For ct As Integer = 0 To 2
			mVersionEc(ct) = New AttributeNode("VersionEc" & (ct + 1).ToString)
			mVersionEc(ct).Value = ""
			mVersionEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseVersionEc1)
			AddAttribute(mVersionEc(ct))
		Next

		For ct As Integer = 0 To 2
			mVersionDbEc(ct) = New AttributeNode("VersionDbEc" & (ct + 1).ToString)
			mVersionDbEc(ct).Value = ""
			mVersionDbEc(ct).SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseVersionDbEc1)
			AddAttribute(mVersionDbEc(ct))
		Next

		' TimeMaster defaults to TIME_ALONE, and OldTypeMode to SETMODE_OFF, reusing the
		' SettingMode constants.
		mTimeMaster = New AttributeNode("TimeMaster")
		mTimeMaster.Value = TIME_ALONE
		mTimeMaster.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseTimeMaster)
		AddAttribute(mTimeMaster)

		mOldTypeMode = New AttributeNode("OldTypeMode")
		mOldTypeMode.Value = SETMODE_OFF
		mOldTypeMode.SetTryParseDelegate(AddressOf CheckValue.SystemData.TryParseOldTypeMode)
		AddAttribute(mOldTypeMode)

	End Sub

	''' <summary>
	''' The properties return the live AttributeNode, so setting Value through them changes what
	''' this element holds.
	''' </summary>
	Public ReadOnly Property Number() As AttributeNode
		Get
			Return mNumber
		End Get
	End Property

	Public ReadOnly Property VersionDetail() As AttributeNode
		Get
			Return mVersionDetail
		End Get
	End Property

	Public ReadOnly Property VersionDb() As AttributeNode
		Get
			Return mVersionDb
		End Get
	End Property

	Public ReadOnly Property IPAdrsLan() As AttributeNode
		Get
			Return mIPAdrsLan
		End Get
	End Property

	Public ReadOnly Property IPAdrsLan2() As AttributeNode
		Get
			Return mIPAdrsLan2
		End Get
	End Property

	Public ReadOnly Property SubnetMaskLan() As AttributeNode
		Get
			Return mSubnetMaskLan
		End Get
	End Property

	Public ReadOnly Property SubnetMaskLan2() As AttributeNode
		Get
			Return mSubnetMaskLan2
		End Get
	End Property

	Public ReadOnly Property GwLan() As AttributeNode
		Get
			Return mGwLan
		End Get
	End Property

	Public ReadOnly Property GwLan2() As AttributeNode
		Get
			Return mGwLan2
		End Get
	End Property

	Public ReadOnly Property MacAddress() As AttributeNode
		Get
			Return mMacAddress
		End Get
	End Property

	Public ReadOnly Property MacAddress2() As AttributeNode
		Get
			Return mMacAddress2
		End Get
	End Property

	Public ReadOnly Property MnetAdrs() As AttributeNode
		Get
			Return mMnetAdrs
		End Get
	End Property

	Public ReadOnly Property KaAdrs() As AttributeNode
		Get
			Return mKaAdrs
		End Get
	End Property

	Public ReadOnly Property Prohibit() As AttributeNode
		Get
			Return mProhibit
		End Get
	End Property

	''' <summary>
	''' UseEc and SettingMode are separate attributes from the Ec slot arrays, and nothing in this
	''' class links their values.
	''' </summary>
	Public ReadOnly Property UseEc() As AttributeNode
		Get
			Return mUseEc
		End Get
	End Property

	Public ReadOnly Property SettingMode() As AttributeNode
		Get
			Return mSettingMode
		End Get
	End Property

	''' <summary>
	''' Default property, so element(i) is the same as element.IPEc(i). idx must be 0 to 2: idx 1
	''' returns the "IPEc2" attribute, and 3 throws IndexOutOfRangeException.
	''' </summary>
	Default Public ReadOnly Property IPEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mIPEc(idx)
		End Get
	End Property

	''' <summary>
	''' Uses the same 0-based indexing as IPEc, as do the other Ec arrays; the attribute name
	''' carries idx + 1.
	''' </summary>
	Public ReadOnly Property MnetAdrsEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mMnetAdrsEc(idx)
		End Get
	End Property

	Public ReadOnly Property KaAdrsEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mKaAdrsEc(idx)
		End Get
	End Property

	Public ReadOnly Property ProhibitEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mProhibitEc(idx)
		End Get
	End Property

	Public ReadOnly Property ExternalEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mExternalEc(idx)
		End Get
	End Property

	Public ReadOnly Property VersionEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mVersionEc(idx)
		End Get
	End Property

	Public ReadOnly Property VersionDbEc(ByVal idx As Integer) As AttributeNode
		Get
			Return mVersionDbEc(idx)
		End Get
	End Property

	Public ReadOnly Property TimeMaster() As AttributeNode
		Get
			Return mTimeMaster
		End Get
	End Property
	Public ReadOnly Property OldTypeMode() As AttributeNode
		Get
			Return mOldTypeMode
		End Get
	End Property
End Class

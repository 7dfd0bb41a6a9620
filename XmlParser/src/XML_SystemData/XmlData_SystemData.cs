/*
 * Holds the system settings as typed attribute objects, each a class nested in XmlElm_SystemData,
 * and keeps no per-setting fields of its own. Each public property reads through the base class's
 * generic get and writes by wrapping the value in a fresh attribute object handed to set. A static
 * table pairs each MonitorValue key with its attribute class and is given to the DataIfBase
 * constructor when an instance is made. The outside temperature address and channel share one
 * two-string attribute that is written only through SetOutTempAdrs and read back as two nullable
 * ints. The parser in the same folder fills an instance with load from the first SystemData
 * element and turns one into an element with createXmlElm.
 */
using System.Collections.Generic;
using System.Linq;
using System;


namespace XmlParser.XML_SystemData
{
	/// <summary>
	/// クラス名   ：XmlData_SystemData<br/>
	/// クラス概要 ：Xmlの設定項目値<br/>
	/// </summary>
	public class XmlData_SystemData : DataIfBase
	{
		/// <summary>
		/// These values are the keys of the monitoring table below, and each key in the table maps
		/// to one attribute class.
		/// </summary>
		public enum MonitorValue
		{
			/// <summary>
			/// Numbering starts at 0 and counts up in the order written, so Name is 1 and
			/// MnetStatus is 46; inserting a member in the middle shifts the number of every member
			/// after it.
			/// </summary>
			LocationID= 0,
			/// <summary>
			/// The table keys are boxed as Enum, and Enum equality also compares the enum type, so
			/// a lookup matches only a MonitorValue; a value of 1 from some other enum is a
			/// different key from Name.
			/// </summary>
			Name ,
			TimeMaster ,
			HoldType ,
			OldTypeMode ,
			Number ,
			Version ,
			VersionIF ,
			Model ,
			TempUnit ,
			PressUnit ,
			FilterSign ,
			ShortName ,
			DecimalPoint ,
			CSVSeparator ,
			DateFormat ,
			TimeFormat ,
			RoomTemp ,
			Occupancy ,
			Brightness ,
			RoomHumidity ,
			IPAdrsLan1 ,
			SubnetMaskLan1 ,
			GwLan1 ,
			MacAddress1 ,
			IPAdrsLan2 ,
			SubnetMaskLan2 ,
			MacAddress2 ,
			/// <summary>
			/// This key maps to the single attribute that holds both the address and the channel,
			/// not to the two int properties derived from it further down.
			/// </summary>
			OutTempAdrs ,
			UseMnet ,
			MnetAdrs ,
			Prohibit ,
			External ,
			ExOutput ,
			Apportion ,
			LocalAddress ,
			PopUser ,
			PopPass ,
			SmtpServer ,
			PortNo ,
			SmtpAuth ,
			PopServer ,
			PopInterval ,
			MailTitle ,
			DNSPri ,
			DNSSec ,
			/// <summary>
			/// MnetStatus closes the enum; a new monitored setting needs an enum member, a property
			/// and a table entry that pairs the two.
			/// </summary>
			MnetStatus
		};

		//--- プロパティ ---
		public string LocationID
		{
			// The value comes from the attribute object held by the base class; what is returned
			// when LocationID was never set or loaded depends on that base class's get.
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_LocationID>().Value;
			}
			// Each write creates a new XmlAttr_LocationID carrying the value and passes it to set;
			// every other setter in this class follows the same pattern with its own attribute
			// class.
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_LocationID(){Value = value});
			}
		}

		public string Name
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Name>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Name(){Value = value});
			}
		}

		/// <summary>
		/// Enum-typed properties return the Value type that the attribute class declares, so the
		/// property type and the attribute's Value type must match for this to compile.
		/// </summary>
		public TimeMasterValues TimeMaster
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_TimeMaster>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_TimeMaster(){Value = value});
			}
		}

		public HoldTypeValues HoldType
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_HoldType>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_HoldType(){Value = value});
			}
		}

		public OldTypeModeValues OldTypeMode
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_OldTypeMode>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_OldTypeMode(){Value = value});
			}
		}

		/// <summary>
		/// Version and VersionIF are plain strings here, separate from the ScVersion value that the
		/// parser classes take and compare as a double.
		/// </summary>
		public string Version
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Version>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Version(){Value = value});
			}
		}
		public string VersionIF
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_VersionIF>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_VersionIF(){Value = value});
			}
		}

		public string Number
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Number>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Number(){Value = value});
			}
		}
		/// <summary>
		/// Model uses ScModelTypes, the same type the parser constructor takes together with
		/// ScVersion.
		/// </summary>
		public ScModelTypes Model
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Model>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Model(){Value = value});
			}
		}

		public TempUnitValues TempUnit
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_TempUnit>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_TempUnit(){Value = value});
			}
		}

		public PressUnitValues PressUnit
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PressUnit>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PressUnit(){Value = value});
			}
		}

		public FilterSignValues FilterSign
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_FilterSign>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_FilterSign(){Value = value});
			}
		}

		public ShortNameValues ShortName
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_ShortName>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_ShortName(){Value = value});
			}
		}

		public DecimalPointValues DecimalPoint
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_DecimalPoint>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_DecimalPoint(){Value = value});
			}
		}

		public CSVSeparatorValues CSVSeparator
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_CSVSeparator>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_CSVSeparator(){Value = value});
			}
		}

		public DateFormatValues DateFormat
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_DateFormat>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_DateFormat(){Value = value});
			}
		}

		public TimeFormatValues TimeFormat
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_TimeFormat>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_TimeFormat(){Value = value});
			}
		}

		public RoomTempValues RoomTemp
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_RoomTemp>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_RoomTemp(){Value = value});
			}
		}
		
		public OccupancyValues Occupancy
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Occupancy>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Occupancy(){Value = value});
			}
		}
		
		public BrightnessValues Brightness
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Brightness>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Brightness(){Value = value});
			}
		}
		
		public RoomHumidityValues RoomHumidity
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_RoomHumidity>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_RoomHumidity(){Value = value});
			}
		}
		
		public string IPAdrsLan
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_IPAdrsLan>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_IPAdrsLan(){Value = value});
			}
		}
		
		/// <summary>
		/// The LAN address, mask, gateway and MAC strings are passed through unchanged; this class
		/// checks no format, so any limit must come from the attribute classes.
		/// </summary>
		public string IPAdrsLan1
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_IPAdrsLan1>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_IPAdrsLan1(){Value = value});
			}
		}

		public string SubnetMaskLan1
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_SubnetMaskLan1>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_SubnetMaskLan1(){Value = value});
			}
		}
		
		public string GwLan1
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_GwLan1>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_GwLan1(){Value = value});
			}
		}
		
		public string MacAddress1
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_MacAddress1>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_MacAddress1(){Value = value});
			}
		}
						
		public string IPAdrsLan2
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_IPAdrsLan2>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_IPAdrsLan2(){Value = value});
			}
		}

		public string SubnetMaskLan2
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_SubnetMaskLan2>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_SubnetMaskLan2(){Value = value});
			}
		}

		public string MacAddress2
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_MacAddress2>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_MacAddress2(){Value = value});
			}
		}

		public string GwLan2
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_GwLan2>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_GwLan2(){Value = value});
			}
		}

		/// <summary>
		/// This is private so the pair can only be written through SetOutTempAdrs, which keeps both
		/// entries present.
		/// </summary>
		private IEnumerable<string> OutTempAdrs
		{
			// Returns the attribute's sequence as it is; the two get-only properties below turn it
			// into a list on every call.
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_OutTempAdrs>().Value;
			}
			// Only SetOutTempAdrs calls this setter, and both of its branches pass exactly two
			// strings, which the index reads below rely on.
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_OutTempAdrs(){Value = value});
			}
		}
		/// <summary>
		/// Get-only: the address cannot be changed alone, so address and channel always change
		/// together through SetOutTempAdrs.
		/// </summary>
		public int? OutTempAdrs_Adrs
		{
			get
			{
				// OutTempAdrs holds two strings, the address at index 0 and the channel at index
				// 1, as written by SetOutTempAdrs.
				List<string> list = OutTempAdrs.ToList();
				// A blank address is returned as null rather than parsed; any other text is read
				// by int.Parse, so it must be numeric.
				if(list[0].Trim().Equals(""))
				{
					// Because of Trim, a whitespace-only entry such as "  " also counts as blank
					// and gives null instead of reaching int.Parse.
					return null;
				}
				// int.Parse drops the leading zero that SetOutTempAdrs adds, so "05" reads back as
				// 5 and the pair (5, 3) comes back as 5 and 3.
				return int.Parse(list[0]);
			}
		}
		/// <summary>
		/// Reads the sequence again rather than sharing a list with OutTempAdrs_Adrs; index 1 needs
		/// at least two stored entries, which SetOutTempAdrs always writes.
		/// </summary>
		public int? OutTempAdrs_Ch
		{
			get
			{
				List<string> list = OutTempAdrs.ToList();
				// The channel is treated the same way: blank gives null, and anything else must
				// parse as an int.
				if (list[1].Trim().Equals(""))
				{
					return null;
				}
				// No padding is added to the channel on write, so "3" parses straight back to 3.
				return int.Parse(list[1]);
			}
		}

		public UseMnetValues UseMnet
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_UseMnet>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_UseMnet(){Value = value});
			}
		}

		/// <summary>
		/// MnetAdrs is a plain int, unlike the nullable address parts above, so this property
		/// cannot express an unset value as null.
		/// </summary>
		public int MnetAdrs
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_MnetAdrs>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_MnetAdrs(){Value = value});
			}
		}

		public ProhibitValues Prohibit
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Prohibit>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Prohibit(){Value = value});
			}
		}

		public ExternalValues External
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_External>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_External(){Value = value});
			}
		}

		public ExOutputValues ExOutput
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_ExOutput>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_ExOutput(){Value = value});
			}
		}

		public ApportionValues Apportion
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_Apportion>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Apportion(){Value = value});
			}
		}

		public string LocalAddress
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_LocalAddress>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_LocalAddress(){Value = value});
			}
		}

		public string PopUser
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PopUser>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PopUser(){Value = value});
			}
		}

		public string PopPass
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PopPass>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PopPass(){Value = value});
			}
		}

		public string SmtpServer
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_SmtpServer>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_SmtpServer(){Value = value});
			}
		}

		/// <summary>
		/// The port number is held as text, so a value such as "25" is stored as a string and not
		/// checked as a number here.
		/// </summary>
		public string PortNo
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PortNo>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PortNo(){Value = value});
			}
		}

		public SmtpAuthValues SmtpAuth
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_SmtpAuth>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_SmtpAuth(){Value = value});
			}
		}

		public string PopServer
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PopServer>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PopServer(){Value = value});
			}
		}

		/// <summary>
		/// PopInterval is an int; its unit and any range are not defined in this class.
		/// </summary>
		public int PopInterval
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_PopInterval>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_PopInterval(){Value = value});
			}
		}

		public string MailTitle
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_MailTitle>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_MailTitle(){Value = value});
			}
		}

		public string DNSPri
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_DNSPri>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_DNSPri(){Value = value});
			}
		}

		public string DNSSec
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_DNSSec>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_DNSSec(){Value = value});
			}
		}

		/// <summary>
		/// This property has a setter only, so Operation can be written but not read back through
		/// this class.
		/// </summary>
		public OperationValues Operation
		{
			// Builds a new XmlAttr_Operation like the other setters, but because there is no
			// getter, callers cannot read a stored Operation back through this property.
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_Operation(){Value = value});
			}
		}

		/// <summary>
		/// MnetStatus is the last member of MonitorValue and the last pair in the monitoring table.
		/// </summary>
		public MnetStatusValues MnetStatus
		{
			get
			{
				return this.get<XmlElm_SystemData.XmlAttr_MnetStatus>().Value;
			}
			set
			{
				this.set(new XmlElm_SystemData.XmlAttr_MnetStatus(){Value = value});
			}
		}

		#region コンストラクタ
		/// <summary>コンストラクタ</summary>
		public XmlData_SystemData() : base(tbl)
		{
		}
		#endregion コンストラクタ

		//--- publicメソッド ---
		/// <summary>
		/// 外気温度のアドレスと番号を設定する。どちらかが未設定の場合は空にする。
		/// </summary>
		public void SetOutTempAdrs(int? adrNo, int? chNo)
		{
			// Both parts must be present; ToString("00") sets a minimum of two digits without
			// cutting longer numbers, so 123 is stored as "123".
			if (adrNo != null && chNo != null)
			{
				// The address is padded to two digits while the channel is not; for example (5, 3)
				// is stored as "05" and "3".
				this.OutTempAdrs = new List<string> { adrNo.Value.ToString("00"), chNo.ToString() };
				// Returning here stops the clearing assignment below from overwriting the pair
				// that was just stored.
				return;
			}
			// If either value is null, both entries are cleared, so a lone address or a lone
			// channel is never stored.
			this.OutTempAdrs = new List<string> { "", "" };
		}
		#region モニタリング用
		/// <summary>
		/// This table is passed to the base constructor and must be initialised before any instance
		/// is made. The static field initialiser runs first, so this holds.
		/// </summary>
		private static Dictionary<Enum, Type> tbl = new Dictionary<Enum, Type>
		{
			{MonitorValue.LocationID		, typeof(XmlElm_SystemData.XmlAttr_LocationID)},
			{MonitorValue.Name 				, typeof(XmlElm_SystemData.XmlAttr_Name)},
			{MonitorValue.TimeMaster		, typeof(XmlElm_SystemData.XmlAttr_TimeMaster)},
			{MonitorValue.HoldType			, typeof(XmlElm_SystemData.XmlAttr_HoldType)},
			{MonitorValue.OldTypeMode		, typeof(XmlElm_SystemData.XmlAttr_OldTypeMode)},
			{MonitorValue.Number			, typeof(XmlElm_SystemData.XmlAttr_Number)},
			{MonitorValue.Version			, typeof(XmlElm_SystemData.XmlAttr_Version)},
			{MonitorValue.VersionIF			, typeof(XmlElm_SystemData.XmlAttr_VersionIF)},
			{MonitorValue.Model				, typeof(XmlElm_SystemData.XmlAttr_Model)},
			{MonitorValue.TempUnit			, typeof(XmlElm_SystemData.XmlAttr_TempUnit)},
			{MonitorValue.PressUnit			, typeof(XmlElm_SystemData.XmlAttr_PressUnit)},
			{MonitorValue.FilterSign		, typeof(XmlElm_SystemData.XmlAttr_FilterSign)},
			{MonitorValue.ShortName			, typeof(XmlElm_SystemData.XmlAttr_ShortName)},
			{MonitorValue.DecimalPoint		, typeof(XmlElm_SystemData.XmlAttr_DecimalPoint)},
			{MonitorValue.CSVSeparator		, typeof(XmlElm_SystemData.XmlAttr_CSVSeparator)},
			{MonitorValue.DateFormat		, typeof(XmlElm_SystemData.XmlAttr_DateFormat)},
			{MonitorValue.TimeFormat		, typeof(XmlElm_SystemData.XmlAttr_TimeFormat)},
			{MonitorValue.RoomTemp			, typeof(XmlElm_SystemData.XmlAttr_RoomTemp)},
			{MonitorValue.Occupancy			, typeof(XmlElm_SystemData.XmlAttr_Occupancy)},
			{MonitorValue.Brightness		, typeof(XmlElm_SystemData.XmlAttr_Brightness)},
			{MonitorValue.RoomHumidity		, typeof(XmlElm_SystemData.XmlAttr_RoomHumidity)},
			{MonitorValue.IPAdrsLan1		, typeof(XmlElm_SystemData.XmlAttr_IPAdrsLan1)},
			{MonitorValue.SubnetMaskLan1	, typeof(XmlElm_SystemData.XmlAttr_SubnetMaskLan1)},
			{MonitorValue.GwLan1			, typeof(XmlElm_SystemData.XmlAttr_GwLan1)},
			{MonitorValue.MacAddress1		, typeof(XmlElm_SystemData.XmlAttr_MacAddress1)},
			{MonitorValue.IPAdrsLan2		, typeof(XmlElm_SystemData.XmlAttr_IPAdrsLan2)},
			{MonitorValue.SubnetMaskLan2	, typeof(XmlElm_SystemData.XmlAttr_SubnetMaskLan2)},
			{MonitorValue.MacAddress2		, typeof(XmlElm_SystemData.XmlAttr_MacAddress2)},
			{MonitorValue.OutTempAdrs		, typeof(XmlElm_SystemData.XmlAttr_OutTempAdrs)},
			{MonitorValue.UseMnet			, typeof(XmlElm_SystemData.XmlAttr_UseMnet)},
			{MonitorValue.MnetAdrs			, typeof(XmlElm_SystemData.XmlAttr_MnetAdrs)},
			{MonitorValue.Prohibit			, typeof(XmlElm_SystemData.XmlAttr_Prohibit)},
			{MonitorValue.External			, typeof(XmlElm_SystemData.XmlAttr_External)},
			{MonitorValue.ExOutput			, typeof(XmlElm_SystemData.XmlAttr_ExOutput)},
			{MonitorValue.Apportion			, typeof(XmlElm_SystemData.XmlAttr_Apportion)},
			{MonitorValue.LocalAddress		, typeof(XmlElm_SystemData.XmlAttr_LocalAddress)},
			{MonitorValue.PopUser			, typeof(XmlElm_SystemData.XmlAttr_PopUser)},
			{MonitorValue.PopPass			, typeof(XmlElm_SystemData.XmlAttr_PopPass)},
			{MonitorValue.SmtpServer		, typeof(XmlElm_SystemData.XmlAttr_SmtpServer)},
			{MonitorValue.PortNo			, typeof(XmlElm_SystemData.XmlAttr_PortNo)},
			{MonitorValue.SmtpAuth			, typeof(XmlElm_SystemData.XmlAttr_SmtpAuth)},
			{MonitorValue.PopServer			, typeof(XmlElm_SystemData.XmlAttr_PopServer)},
			{MonitorValue.PopInterval		, typeof(XmlElm_SystemData.XmlAttr_PopInterval)},
			{MonitorValue.MailTitle			, typeof(XmlElm_SystemData.XmlAttr_MailTitle)},
			{MonitorValue.DNSPri			, typeof(XmlElm_SystemData.XmlAttr_DNSPri)},
			{MonitorValue.DNSSec			, typeof(XmlElm_SystemData.XmlAttr_DNSSec)},
			{MonitorValue.MnetStatus		, typeof(XmlElm_SystemData.XmlAttr_MnetStatus)},
		};
		#endregion モニタリング用
	}
}

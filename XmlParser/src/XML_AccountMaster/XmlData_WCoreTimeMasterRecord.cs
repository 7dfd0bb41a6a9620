namespace XmlParser.XML_AccountMaster {
///////////////////////////////////////////////////////////////////////////////
// XmlData - 詳細
///////////////////////////////////////////////////////////////////////////////

	/// <summary>
	/// 「時間帯マスタ(W_CORE時間)」Record
	/// </summary>
	public class XmlData_WCoreTimeMasterRecord : DataIfBase {

		// === 連番
		/// <summary>
		/// 連番(1～50) (セレクタ)
		/// </summary>
		public int Index {
			// Index (1 to 50) is the selector that orders records. CoreIndex chooses the target
			// CORE, from 1 to 160.
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_Index>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_Index { Value = value }); }
		}

		// === "CORE-W時間"　共通操作
		/// <summary>
		/// 対象CORE番号(1～160)
		/// </summary>
		public int CoreIndex {
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_CoreIndex>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_CoreIndex { Value = value }); }
		}

		// === "CORE-W時間"　開始時間
		/// <summary>
		/// 「時」(0～23)
		/// </summary>
		public int StartHour {
			// The start and end times use hours 0 to 23 and minutes 0 to 59. The code does not
			// check that the end time comes after the start time.
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_StartHour>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_StartHour { Value = value }); }
		}
		/// <summary>
		/// 「分」(0～59)
		/// </summary>
		public int StartMinute {
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_StartMinute>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_StartMinute { Value = value }); }
		}
		// === "CORE-W時間"　終了時間
		/// <summary>
		/// 「時」(0～23)
		/// </summary>
		public int EndHour {
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_EndHour>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_EndHour { Value = value }); }
		}
		/// <summary>
		/// 「分」(0～59)
		/// </summary>
		public int EndMinute {
			get { return get<XmlElm_WCoreTimeMasterRecord.XmlAttr_EndMinute>().Value; }
			private set { set(new XmlElm_WCoreTimeMasterRecord.XmlAttr_EndMinute { Value = value }); }
		}

		// === 以下共通操作
		private void AddMonitorValue(System.Enum e) { }
		/// <summary>
		/// 全要素指定コンストラクタ
		/// </summary>
		/// <param name="index">連番</param>
		/// <param name="coreIndex">CORE番号-Index</param>
		/// <param name="startHour">開始時間(時)</param>
		/// <param name="startMinute">開始時間(分)</param>
		/// <param name="endHour">終了時間(時)</param>
		/// <param name="endMinute">終了時間(分)</param>
		public XmlData_WCoreTimeMasterRecord(int index, int coreIndex, int startHour, int startMinute, int endHour, int endMinute) {
			// All six values are assigned through private setters, so this constructor is the only
			// way to fill a record in code.
			Index = index;
			CoreIndex = coreIndex;
			StartHour = startHour;
			StartMinute = startMinute;
			EndHour = endHour;
			EndMinute = endMinute;
		}
		/// <summary>
		/// 全要素未指定コンストラクタ
		/// </summary>
		public XmlData_WCoreTimeMasterRecord() { }
	}
}

/*
 * Builds the get and set XML requests for pump-unit apportion data and for meter-to-pump-unit
 * connections. It also applies the server's answers back onto the CC family, tracks setting
 * differences and floor image differences, and stores received XML in recvXml. Set requests go
 * through the same UseApportion and Available_ApportionRefSystem_PumpUnit guards as get requests,
 * and are also skipped when Diff reports no change. Loaded records are routed to the right CC
 * through GetSystemCc. ParentCC holds its sub CCs in a sorted dictionary, and SubCC forwards
 * GetSystemCc and SystemCCs to its parent, so lookups started from any member of the family
 * resolve against the same set of CCs.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using XmlParser;
using XmlParser.XML_Unit;
using XmlParser.XML_SystemData;
using XmlParser.XML_GuiData;
using XmlParser.XML_ScheduleControl;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_AHC;
using XmlParser.XML_Measure;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_InterlockControl;
using XmlParser.XML_SensibleControl;
using XmlParser.XML_AutoChangeover;
using XmlParser.XML_EnergyManagement;
using XmlParser.XML_AdvancedWeb;
using XmlParser.XML_EneBlock;
using XmlParser.XML_Apportion;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_Account;


namespace CcModel
{
    public abstract partial class CC : IComparable<CC>, IGetCurrentInstance<CC>
    {
        #region xml取得
        #region 案分比
        /// <summary>
        /// Returns null when apportion is off or the pump-unit reference system is unavailable.
        /// Otherwise it emits a GetRequest with one empty list per sub number in GetAeSubNoRange,
        /// so a single request asks for every sub number whether or not a CC exists for it.
        /// </summary>
        public string CreateGetXml_PuApportionDataList()
        {
            if (!UseApportion) return null;
            if (!Available_ApportionRefSystem_PumpUnit) return null;

            // The parser is created with this CC's model and version so that the request it
            // serializes carries them.
            var xml = new XMLParser_Apportion(Model_xml, Version_xml);
            foreach (var ccSubNo in XmlData_PuApportionDataList.GetAeSubNoRange())
            {
                var puApportionData = new XmlData_PuApportionDataList(ccSubNo);
                xml.AddData_PuApportionDataList(puApportionData);
            }
            return xml.ToFullXmlString(XmlCommandType.GetRequest);
        }
        /// <summary>メータとPUの接続情報を取得</summary>
        public string CreateGetXml_MeterPuConnectionList()
        {
            // Uses the same two guards as the pump-unit data request; the request itself carries
            // only an empty connection list.
            if (!UseApportion) return null;
            if (!Available_ApportionRefSystem_PumpUnit) return null;

            var xml = new XMLParser_Apportion(Model_xml, Version_xml);
            var xmlData = new XmlData_MeterPuConnectionList();
            xml.AddData_MeterPuConnectionList(xmlData);
            return xml.ToFullXmlString(XmlCommandType.GetRequest);
        }
        /// <summary>XmlからPUの案分比情報をセット</summary>
        public void LoadXml_PuApportionDataList(string xmlString)
        {
            // This parser is built without model or version because it is only used to read the
            // response.
            var xml = new XMLParser_Apportion();
            xml.LoadXml(xmlString);
            var datas = xml.GetData_PuApportionDataList();

            // The raw XML and parsed data are stored before being applied; Item.Set leaves the
            // stored value null when the XML string is blank or whitespace.
            RecvXml.PuApportionDataList.Set(xmlString, datas);
            foreach (var item in datas)
            {
                int ccSubNo;
                // An entry whose sub number cannot be read is skipped instead of aborting the
                // whole load.
                try { ccSubNo = item.AeSubNo; }
                catch (Exception) { continue; }

                // GetSystemCc maps 0 to the parent and other numbers to registered sub CCs;
                // entries for sub numbers with no CC are dropped. The records are applied on the
                // target CC, not on this one.
                var cc = GetSystemCc(ccSubNo);
                if (cc != null) cc.loadXmlData_PuAppotionData(item.Records);
            }
        }
        /// <summary>CCに収納済のPUにデータを適用する</summary>
        private void loadXmlData_PuAppotionData(IEnumerable<XmlData_PuApportionDataRecord> datas)
        {
            foreach (var item in datas)
            {
                int unitAddress;
                double standbyPowerConsumption;
                try
                {
                    // Both values are read inside one try, so a record with either value
                    // unreadable is skipped as a whole.
                    unitAddress = item.Address;
                    standbyPowerConsumption = item.StandbyPowerConsumption;
                }
                catch (Exception) { continue; }

                // The unit is looked up by address, and the value is applied only when that unit
                // implements IUnitOutdoorCapacity; other unit types keep their setting.
                var unit = Units[unitAddress] as IUnitOutdoorCapacity;
                // The received double is stored as decimal, for example 1.5 becomes 1.5m.
                if (unit != null) unit.OutdoorStandbyPowerConsumption = (decimal)standbyPowerConsumption;

            }
        }
        /// <summary>XmlからメータとPUの接続情報をセット</summary>
        public void LoadXml_MeterPuConnectionList(string xmlString)
        {
            var xml = new XMLParser_Apportion();
            xml.LoadXml(xmlString);
            var datas = xml.GetData_MeterPuConnectionList();

            // Each stored connection list holds its records in m_records, which the nested loop
            // walks.
            RecvXml.MeterPuConnectionList.Set(xmlString, datas);
            foreach (var item in datas)
            {
                foreach (var record in item.m_records)
                {
                    int meterAeSubNo, meterAeAddress, meterChannelNo, connectedUnitAeSubNo, connectedUnitAddress;
                    try
                    {
                        // All five fields are read together; failing to read any one skips only
                        // that record, and the remaining records are still processed.
                        meterAeSubNo = record.MeterAeSubNo;
                        meterAeAddress = record.MeterAddress;
                        meterChannelNo = record.MeterChannelNo;
                        connectedUnitAeSubNo = record.ConnectedUnitAeSubNo;
                        connectedUnitAddress = record.ConnectedUnitAddress;
                    }
                    catch (Exception) { continue; }

                    // A connection is added only when the whole chain resolves: meter CC,
                    // watt-hour meter at that address and channel, connected unit's CC, and the
                    // unit at that address.
                    var meterCC = GetSystemCc(meterAeSubNo);
                    if (meterCC != null)
                    {
                        // Null means the meter CC has no watt-hour meter for this address and
                        // channel, and the record is ignored.
                        var mCp = meterCC.getMCpAsWhm(meterAeAddress, meterChannelNo);
                        if (mCp != null)
                        {
                            var connectedCC = GetSystemCc(connectedUnitAeSubNo);
                            if (connectedCC != null)
                            {
                                var connectedUnit = connectedCC.Units[connectedUnitAddress];
                                if (connectedUnit != null)
                                {
                                    // The unit must belong to a reference system without being its
                                    // parent unit, and must not be listed in that system's
                                    // m_subOcs.
                                    var refsystem = connectedCC.RefSystem.FindByUnitAddress(connectedUnit.Address);
                                    if (refsystem != null && refsystem.ParentUnit.Address != connectedUnit.Address)
                                    {
                                        // A meter that already has an entry in
                                        // Charge.MeterConnection gets no further unit from this
                                        // load, so for a given meter the earliest matching record
                                        // is the one applied.
                                        if (!refsystem.m_subOcs.Contains(connectedUnit) &&
                                            Charge.MeterConnection.Get(mCp) == null)
                                        {
                                            Charge.MeterConnection.AddPuConnection(mCp, connectedUnit);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        #endregion 案分比

        #endregion xml取得
        #region xmlセット
        #region 案分比

        /// <summary>
        /// Diff.PuApportionDataList.Same means nothing changed since the last
        /// UpdateDifferentXmlFlag, so no set request is produced.
        /// </summary>
        public string CreateSetXml_PuApportionDataList()
        {
            if (!UseApportion) return null;
            if (!Available_ApportionRefSystem_PumpUnit) return null;
            if (Diff.PuApportionDataList.Same) return null;
            
            var xml = new XMLParser_Apportion(Model_xml, Version_xml);
            // The request carries one list per sub number, built from the current in-memory pump
            // units.
            xml.AddData_PuApportionDataLists(CreateXmlData_PuApportionDataList());
            return xml.ToFullXmlString(XmlCommandType.SetRequest);
        }
        /// <summary>メータとPUの接続情報を設定</summary>
        public string CreateSetXml_MeterPuConnectionList()
        {
            if (!UseApportion) return null;
            if (!Available_ApportionRefSystem_PumpUnit) return null;
            // As with apportion data, an unchanged connection list yields null, so the caller
            // sends nothing.
            if (Diff.MeterPuConnectionList.Same) return null;

            var xml = new XMLParser_Apportion(Model_xml, Version_xml);
            xml.AddData_MeterPuConnectionList(CreateXmlData_MeterPuConnectionList());
            return xml.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary>
        /// A list is created for every sub number in range even when no CC has that number, so the
        /// set request states an empty list for it. For example, if the range yields 0, 1 and 2 and
        /// only the parent and sub CC 1 exist, list 2 goes out with no records.
        /// </summary>
        internal IEnumerable<XmlData_PuApportionDataList> CreateXmlData_PuApportionDataList()
        {
            var list = new List<XmlData_PuApportionDataList>();
            foreach (var ccSubNo in XmlData_PuApportionDataList.GetAeSubNoRange())
            {
                var puApportionDataList = new XmlData_PuApportionDataList(ccSubNo);
                list.Add(puApportionDataList);
                // SystemCCs is resolved through the parent, so the result is the same whether this
                // is called on a parent or a sub CC.
                var cc = SystemCCs.FirstOrDefault(item => item.CcSubNo.Equals(ccSubNo));
                if (cc != null)
                {
                    foreach (var unit in cc.Units)
                    {
                        // Only units that are PU instances contribute records; every other unit
                        // type is skipped.
                        var pu = unit as PU;
                        if (pu != null)
                        {
                            // The decimal standby consumption is converted back to double for the
                            // XML record.
                            var record = new XmlData_PuApportionDataRecord(pu.Address, (double)pu.OutdoorStandbyPowerConsumption);
                            puApportionDataList.AddRecord(record);
                        }
                    }

                }
            }
            return list;
        }

        /// <summary>「メータとPUの接続情報」に出力するデータ</summary>
        internal XmlData_MeterPuConnectionList CreateXmlData_MeterPuConnectionList()
        {
            // Only a parent CC of kind AE200_Account produces connection data; in every other case
            // the method returns null.
            if (!(this is ParentCC)) return null;
            if (Kind != CcKind.AE200_Account) return null;

            var pu = new XmlData_MeterPuConnectionList();
            foreach (var item in Charge.MeterConnection.PuSettings)
            {
                foreach (var connectedUnit in item.Units)
                {
                    // Each record pairs the meter's CC sub number, meter controller address and
                    // meter number with the connected unit's CC sub number and address. These are
                    // the same five fields LoadXml_MeterPuConnectionList reads back.
                    var record = new XmlData_MeterPuConnectionRecord(
                              item.Whm.ParentMc.ParentCc.CcSubNo, item.Whm.ParentMc.Address, item.Whm.No
                            , connectedUnit.ParentCc.CcSubNo, connectedUnit.Address);
                    pu.AddRecord(record);
                }

            }
            // One record is produced per unit of each PuSettings entry, so a meter connected to
            // two units yields two records.
            return pu;
        }
        #endregion 案分比
        #endregion xmlセット

        #region  差分管理
        /// <summary>
        /// With a counterpart, SettingDiff compares the two CCs; with null, a default SettingDiff
        /// replaces any previous comparison.
        /// </summary>
        public void UpdateDifferentXmlFlag(CC other)
        {
            if (other != null) Diff = new SettingDiff(this, other);
            else Diff = new SettingDiff();
        }

        /// <summary>
        /// All difference flags are reset except ChangeoverList.Same, which is carried over from
        /// the previous Diff.
        /// </summary>
        public void ClearDifferentXmlFlagExceptChangeOver()
        {
            var change = Diff.ChangeoverList.Same;
            Diff = new SettingDiff();
            Diff.ChangeoverList.Same = change;
        }

        /// <summary>
        /// Floor image differences count as a difference even though they are tracked outside Diff.
        /// </summary>
        public bool HasDifference()
        {
            if (Diff.HasDifference()) return true;
            if (ExistsFloorImageDifference()) return true;
            return false;
        }
        #endregion

        #region 【フロア画像の差異】

        /// <summary>LCDの床に差異のあるフロア一覧</summary>
        public IEnumerable<int> DiffLcdFloors { get; private set; }

        /// <summary>Webの床に差異のあるフロア一覧</summary>
        public IEnumerable<int> DiffWebFloors { get; private set; }

        /// <summary>フロア画像の差異を更新する</summary>
        public void UpdateFloorImageDifference()
        {
            // Clearing first guarantees that stale lists from an earlier comparison never survive
            // if a lookup below throws.
            ClearFloorImageDifference();
            // ToArray materializes each comparison once, so later reads of DiffLcdFloors and
            // DiffWebFloors do not repeat the lookup.
            DiffLcdFloors = FloorImageUtility.GetDifferentFloorList(CcNo, CcSubNo, FloorImageUtility.FloorImageType.LCD, LCDFloor.FloorNum).ToArray();
            DiffWebFloors = FloorImageUtility.GetDifferentFloorList(CcNo, CcSubNo, FloorImageUtility.FloorImageType.AdvancedWeb, WebFloor.FloorNum).ToArray();
        }

        /// <summary>フロア画像の差異全クリア</summary>
        public void ClearFloorImageDifference()
        {
            // Null here means "not compared", which ExistsFloorImageDifference treats the same as
            // an empty list.
            DiffLcdFloors = null;
            DiffWebFloors = null;
        }

        /// <summary>フロア画像の差異が存在するか</summary>
        public bool ExistsFloorImageDifference()
        {
            // True when either list is non-null and has at least one floor.
            return (DiffLcdFloors != null && DiffLcdFloors.Any()) || (DiffWebFloors != null && DiffWebFloors.Any());
        }
        #endregion
        
        /// <summary>
        /// サーバから取得したXML文字列とデータを保存するためのクラス.
        /// </summary>
        public class recvXml
        {
            /// <summary> base_system </summary>
            public Item<XmlData_SystemData> BaseSystem;

            /// <summary> gui-data </summary>
            public Item<XmlData_GuiData> GuiData;

            /// <summary> season-type </summary>
            public Item<XmlData_ScheduleControl> SeasonType;

            /// <summary> MC一覧 </summary>
            public Item<XmlData_McList> McList;

            /// <summary>群に関する要素群</summary>
            public Item<XmlData_MnetGroupList> MnetGroupList;

            /// <summary>DDC一覧</summary>
            public Item<XmlData_DdcInfoList> DdcInfoList;

            /// <summary>ビュー情報一覧</summary>
            public Item<XmlData_ViewInfoList> ViewInfoList;
            /// <summary>ネットワーク構成情報</summary>
            public Item<XmlData_MnetList> MnetList;
            /// <summary>群構成</summary>
            public string MnetGroupList_xml;
            /// <summary>ビュー設定</summary>
            public string ViewInfoList_xml;
            /// <summary>ネットワーク構成</summary>
            public string MnetList_xml;

            public Item<XmlData_InterlockList> InterlockList;

            #region 空間制御・全熱交換
            /// <summary>エリアグループ</summary>
            public Item<XmlData_AreaGroupList> AreaGroupList;
            /// <summary>エリア一覧</summary>
            public Item<XmlData_AreaList> AreaList;
            #endregion 空間制御・全熱交換

            /// <summary>ダイレクト入出力の入出力名</summary>
            public Item<IEnumerable<XmlData_IoNameList>> IoNameList;

            #region Ｍメータ
            /// <summary>Ｍメータの取得情報</summary>
            public Item<IEnumerable<XmlData_MeasureMCp>> MeasureMCp;
            /// <summary>Ｍメータユニットリストの取得の取得情報</summary>
            public Item<IEnumerable<XmlData_MeasureMCt>> MeasureMCt;
            /// <summary>室外機の計測情報の取得情報</summary>
            public Item<IEnumerable<XmlData_MeasureOC>> MeasureOC;

            /// <summary>MC名一覧</summary>
            public Item<XmlData_McNameList> McNameList;
            /// <summary>自己計測情報</summary>
            public Item<XmlData_MeasureSelfMCp> MeasureSelf;

            /// <summary>
            /// Unlike the Item fields, whose Value starts null, these lists start empty and
            /// non-null.
            /// </summary>
            public List<XmlData_InterlockInputList> InterlockInputList = new List<XmlData_InterlockInputList>();
            public List<XmlData_InterlockOutputList> InterlockOutputList = new List<XmlData_InterlockOutputList>();
            #endregion

            #region 連系IF設定

            /// <summary>連系IF設定の取得情報</summary>
            public Item<XmlData_InterlockControl> InterlockControl;
            /// <summary>連系IF一覧の取得情報</summary>
            public Item<XmlData_InterlockIndexList> InterlockIndexList;

            #endregion InterlockControl:連系IF設定

            #region センシブル設定

            /// <summary>センシブル制御設定</summary>
            public Item<IEnumerable<XmlData_SensibleControl>> SensibleControl;

            /// <summary>センシブル空調システム</summary>
            public Item<XmlData_SensibleControlList> SensibleControlList;

            /// <summary>センシブル-温度-例外空調システム</summary>
            public Item<IEnumerable<XmlData_SensibleTempExceptList>> SensibleTempExceptList;

            /// <summary>センシブル-湿度-例外空調システム</summary>
            public Item<IEnumerable<XmlData_SensibleHumidExceptList>> SensibleHumidExceptList;

            /// <summary>センシブル-温度-受信</summary>
            public List<XmlData_SensibleTempInceptList> SensibleTempInceptList = new List<XmlData_SensibleTempInceptList>();
            /// <summary>センシブル-湿度-受信</summary>
            public List<XmlData_SensibleHumidInceptList> SensibleHumidInceptList = new List<XmlData_SensibleHumidInceptList>();
            /// <summary>センシブル-湿度-RC受信</summary>
            public List<XmlData_SensibleHumidRcList> SensibleHumidRcList = new List<XmlData_SensibleHumidRcList>();

            #endregion SensibleControl:センシブル設定

            /// <summary> 切り替え一覧 </summary>
            public Item<XmlData_ChangeoverList> ChangeoverList;

            /// <summary>エネルギー管理の取得情報</summary>
            public Item<XmlData_EnergyManagement> EnergyManagement;
            /// <summary>室外機・IC登録(PI制御で使用)の取得の取得情報</summary>
            public Item<XmlData_UnitSourceList> UnitSourceList;

            /// <summary>OC名一覧の取得情報</summary>
            public Item<XmlData_OcNameList> OcNameList;

            #region 計測

            /// <summary>メール送信ルート一覧の送受信</summary>
            public Item<XmlData_MailRouteList> MailRouteList;
            /// <summary>メール件名一覧の送受信</summary>
            public Item<XmlData_MailTitleList> MailTitleList;
            #endregion 計測

            #region フロア制御機能
            /// <summary>床一覧の送受信</summary>
            public Item<XmlData_FloorList> FloorList;
            /// <summary>床グループ一覧の送受信</summary>
            public Item<XmlData_FloorGroupList> FloorGroupList;
            /// <summary>ControlAE一覧の送受信</summary>
            public Item<XmlData_ControlAEList> ControlAEList;

            /// <summary>AdvancedWeb床数取得</summary>
            public Item<XmlData_AdvancedWeb> AdvancedWebFloorNum;
            /// <summary>AdvancedWeb床一覧取得</summary>
            public Item<XmlData_AdvancedWebFloorList> AdvancedWebFloorList;
            /// <summary>AdvancedWeb床グループ名一覧取得</summary>
            public Item<XmlData_AdvancedWebFloorGroupList> AdvancedWebFloorGroupList;
            #endregion フロア制御機能

            #region エネブロック機能
            /// <summary>エネブロックエリア名一覧の取得の取得情報</summary>
            public Item<XmlData_EneBlockAreaList> EneBlockAreaList;
            /// <summary>エネブロック一覧の取得の取得情報</summary>
            public Item<XmlData_EneBlockList> EneBlockList;
            #endregion エネブロック機能

            #region 案分比
            /// <summary>案分比設定の取得情報</summary>
            public Item<XmlData_Apportion> Apportion;
            /// <summary>熱源リストの取得情報</summary>
            public Item<IEnumerable<XmlData_ApportionRefSystemList>> ApportionRefSystemList;
            /// <summary>OC案分の取得情報</summary>
            public Item<IEnumerable<XmlData_OcApportionDataList>> OcApportionDataList;
            /// <summary>IC案分の取得情報</summary>
            public Item<IEnumerable<XmlData_IcApportionDataList>> IcApportionDataList;
            /// <summary>PU案分の取得情報</summary>
            public Item<IEnumerable<XmlData_PuApportionDataList>> PuApportionDataList;
            /// <summary>メータとOCの接続情報の取得情報</summary>
            public Item<XmlData_MeterOcConnectionList> MeterOcConnectionList;
            /// <summary>メータとICの接続情報の取得情報</summary>
            public Item<XmlData_MeterIcConnectionList> MeterIcConnectionList;
            /// <summary>メータとPUの接続情報の取得情報</summary>
            public Item<XmlData_MeterPuConnectionList> MeterPuConnectionList;
            #endregion 案分比

            #region 課金
            /// <summary>課金:季節の設定の取得情報</summary>
            public Item<XmlData_AccountMaster> WCoreSeason;
            /// <summary>課金:時間区分の設定の取得情報</summary>
            public Item<IEnumerable<XmlData_WCoreTimeMasterList>> WCoreTimeMasterList;
            /// <summary>課金:祝日等の設定の取得情報</summary>
            public Item<XmlData_YCoreDateList> YCoreDateList;
            /// <summary>課金:単価の設定の取得情報</summary>
            public Item<IEnumerable<XmlData_YCoreTimeMasterList>> YCoreTimeMasterList;
            /// <summary>課金取得の取得情報</summary>
            public Item<XmlData_Account> AccountDay;
            #endregion 課金

            /// <summary>機種名一覧</summary>
            public List<XmlData_ModelNameList> ModelNameList = new List<XmlData_ModelNameList>();

            /// <summary>取得データ(XML文字列が空ならnull)</summary>
            public struct Item<T> where T : class
            {
                /// <summary>
                /// Stays null until Set is called with a non-blank XML string.
                /// </summary>
                public T Value;

                public void Set(string xml, T data)
                {
                    // Blank or whitespace XML yields null even when data was parsed, so "nothing
                    // received" is distinct from "received data".
                    Value = !string.IsNullOrWhiteSpace(xml) ? data : default(T);
                }

                public void Set(string xml, IEnumerable<T> data)
                {
                    // Only the first element of the sequence is kept; an empty sequence stores
                    // null.
                    Set(xml, data.FirstOrDefault());
                }
            }
        }

        public enum MnetStatusList : int
        {
            None = 0,
            Initial = 1,
            Normal = 2,
        }
    }

    [Serializable]
    public class ParentCC : CC
    {
        #region variables

        /// <summary>子CC番号の最小値</summary>
        public const int SUBCCNO_MIN = 1;     // 最小値.
        /// <summary>子CC番号の最大値</summary>
        public const int SUBCCNO_MAX = 4;   // 最大値.
        /// <summary>MNET使用時の子CC番号の最大値</summary>
        public const int SUBCCNO_MAX_USEMNET = 3;

        /// <summary>子CC情報のリスト</summary>
        public IEnumerable<SubCC> SubCcs { get { return m_subCcs.Values.AsEnumerable(); } }
        /// <summary>
        /// Keyed by sub number in a SortedDictionary, so SubCcs and SystemCCs list sub CCs in
        /// ascending sub-number order.
        /// </summary>
        private SortedDictionary<int, SubCC> m_subCcs = new SortedDictionary<int, SubCC>();
        #endregion

        #region constructors

        /// <summary>
        /// The kind is assigned after the base constructor has created the CcID from the CC number
        /// alone.
        /// </summary>
        internal ParentCC(int ccNo, CcKind kind, CountryList country) : base(new CcID(ccNo), country)
        {
            Kind = kind;
        }

        #endregion

        /// <summary>
        /// Switching to EW50 from another kind resets the external setting from Alarm or
        /// LowTempStop to WithOut. The kind is then assigned, MNET-related settings are
        /// re-initialized when UseMnet is false, and charge settings are re-initialized when
        /// UseApportion is false.
        /// </summary>
        public void ChangeKind(CcKind kind)
        {
            // 種別変更時に拡張機能が許容範囲外の値だった場合、リセットする.
            if (kind == CcKind.EW50 && Kind != kind)
            {
                if (SystemData.External == CcModel.SystemData.ExternalList.Alarm ||
                    SystemData.External == CcModel.SystemData.ExternalList.LowTempStop)
                {
                    SystemData.External = CcModel.SystemData.ExternalList.WithOut;
                }
            }

            Kind = kind;
            if (!UseMnet)
            {
                InitializeMnetSettings();  // MNET化が無効のときは初期化.
                EnergyBlock.Update();    // エネブロックの更新処理
                EnsureConsistencyOfLCDFloor();
                EnsureConsistencyOfWebFloor(AllCCs);
                this.InterlockCtrl.Update(false);
            }
            if (!UseApportion)
            {
                InitializeChargeSettings();  // 案分比が無効のときは初期化.
            }
        }
        /// <summary>子CCを追加する</summary>
        /// <param name="ccSubNo">追加する子CCのサブ番号</param>
        public SubCC AddSubCc(int ccSubNo)
        {
            // The dictionary indexer replaces any sub CC already registered under this number, and
            // the new sub CC's ID is added to the web floor management list. No check against
            // SUBCCNO_MIN or SUBCCNO_MAX is made here.
            SubCC subCc = new SubCC(ccSubNo, this, Country);
            m_subCcs[ccSubNo] = subCc;
            WebFloor.MngCCList.Add(subCc.ID);

            return subCc;
        }

        /// <summary>
        /// Sub number 0 means the parent itself; any unregistered number returns null.
        /// </summary>
        public override CC GetSystemCc(int ccSubno)
        {
            if (ccSubno == 0)
            {
                // 自分を返す.
                return this;
            }
            // サブ番号で指定CCを返す.
            if (m_subCcs.ContainsKey(ccSubno))
            {
                return m_subCcs[ccSubno];
            }

            return null;
        }

        /// <summary>
        /// 子CCを削除する
        /// </summary>
        /// <param name="subCcNo">削除する子CCのサブ番号</param>
        internal void RemoveSubCc(int subCcNo)
        {
            // Removing a number that is not registered has no effect.
            m_subCcs.Remove(subCcNo);
        }

        /// <summary>
        /// すべての子CCを削除する
        /// </summary>
        internal void RemoveAllSubCc()
        {
            m_subCcs.Clear();
        }

        /// <summary>CCの最新配置構成からCC一覧を返します</summary>
        public override IEnumerable<CC> SystemCCs
        {
            get
            {
                // The parent always comes first, followed by the sub CCs in ascending sub-number
                // order.
                List<CC> result = new List<CC> { this };
                result.AddRange(this.SubCcs);
                return result.AsEnumerable();
            }
        }

        /// <summary>
        /// A parent CC is its own current instance.
        /// </summary>
        public override CC GetCurrentInstance()
        {
            return this;
        }
    }

    /// <summary>
    /// 親CC配下の1つのセントラルコントローラ
    /// </summary>
    [Serializable]
    public class SubCC : CC
    {
        #region vairables

        /// <summary>親となるParentCCへのアクセス</summary>       
        public ParentCC ParentCc { get; private set; }

        #endregion variables

        #region constructors and destrunctor

        /// <summary>コンストラクタ</summary>
        internal SubCC(int ccSubNo, ParentCC parent, CountryList country)
            : base(new CcID(parent.CcNo, ccSubNo), country)
        {
            // The parent reference is kept so that lookups can be forwarded to it.
            this.ParentCc = parent;
            // Every sub CC has kind SubCC regardless of the parent's kind.
            this.Kind = CcKind.SubCC;
        }

        #endregion constructors

        #region method

        /// <summary>
        /// Forwarding means sub number 0 from a sub CC returns the parent, and other numbers
        /// resolve to siblings or to the sub CC itself.
        /// </summary>
        public override CC GetSystemCc(int ccSubno)
        {
            // 子CC配下に別の子CCを持っているケースは無いので親CCへ依頼.
            return ParentCc.GetSystemCc(ccSubno);
        }

        /// <summary>
        /// Returns the parent's list, so a sub CC sees the whole family, itself included.
        /// </summary>
        public override IEnumerable<CC> SystemCCs
        {
            get
            {
                // 子CC配下に別の子CCを持っているケースは無いので親CCへ依頼.
                return ParentCc.SystemCCs;
            }
        }

        public override CC GetCurrentInstance()
        {
            // Returns the sub CC currently registered under an equal ID. This can be a different
            // object when AddSubCc has replaced the entry, and null once it has been removed.
            return ParentCc.SubCcs.FirstOrDefault(cc => cc.ID.Equals(this.ID));
        }
        #endregion method
    }
}

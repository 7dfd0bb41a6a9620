using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using XmlParser;
using XmlParser.XML_AdvancedWeb;
using XmlParser.XML_AE50SystemData;
using XmlParser.XML_Alarm;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_EneBlock;
using XmlParser.XML_GeneralEquipment;
using XmlParser.XML_GuiData;
using XmlParser.XML_InterlockControl;
using XmlParser.XML_ISTool;
using XmlParser.XML_MailRouter;
using XmlParser.XML_Measure;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_Mnet;
using XmlParser.XML_ScheduleControl;
using XmlParser.XML_SystemData;

namespace CcModel
{
    /// <summary>
    /// 取得要求XML、接続前チェック、設定ファイル
    /// </summary>
    public abstract partial class CC
    {
        #region 取得要求XML
        /// <summary>監視値を付ける (指定なしはMonitorValueの全部)</summary>
        static T monitor<T>(T data, params Enum[] values) where T : DataIfBase
        {
            if (values.Length == 0) values = Enum.GetValues(typeof(T).GetNestedType("MonitorValue")).Cast<Enum>().ToArray();
            foreach (var v in values) data.AddMonitorValue(v);
            return data;
        }
        /// <summary>送信データ(template)が持つ属性だけを監視値にする (受信と送信の差分比較が属性の集合で行われるため)</summary>
        static T like<T>(T data, DataIfBase template, params Enum[] extra) where T : DataIfBase
        {
            var all = Enum.GetValues(typeof(T).GetNestedType("MonitorValue")).Cast<Enum>();
            return monitor(data, all.Where(v => template.HasValue(v)).Concat(extra).ToArray());
        }
        static string get(XmlParser.XmlParser p) { return p.ToFullXmlString(XmlCommandType.GetRequest); }
        XMLParser_ControlGroup cg(Action<XMLParser_ControlGroup> add) { var p = new XMLParser_ControlGroup(Model_xml, Version_xml); add(p); return p; }
        XMLParser_SystemData sd(params Enum[] values)
        {
            var p = new XMLParser_SystemData(Model_xml, Version_xml);
            p.SetData_SystemData(monitor(new XmlData_SystemData(), values));
            return p;
        }

        public string CreateGetXml_System()
        {
            var p = new XMLParser_SystemData(Model_xml, Version_xml);
            p.SetData_SystemData(like(new XmlData_SystemData(), CreateXmlData_SystemData(), XmlData_SystemData.MonitorValue.Number, XmlData_SystemData.MonitorValue.VersionIF));
            return get(p);
        }
        public string CreateGetXml_MnetStatus() { return get(sd(XmlData_SystemData.MonitorValue.MnetStatus)); }
        public string CreateGetXml_ModelVersion() { return get(sd(XmlData_SystemData.MonitorValue.Model, XmlData_SystemData.MonitorValue.Version)); }
        public string CreateGetXml_UseMnetApportion() { return get(sd(XmlData_SystemData.MonitorValue.UseMnet, XmlData_SystemData.MonitorValue.Apportion)); }
        public string CreateGetXml_ISToolVersion()
        {
            var p = new XMLParser_ISTool(Model_xml, Version_xml);
            p.SetData_ISTool(monitor(new XmlData_ISTool()));
            return get(p);
        }
        /// <summary>親CCに接続された子CC(AE50)の情報</summary>
        public string CreateGetXml_AE50SystemData()
        {
            if (!IsParent || !IsAE200) return null;
            var p = new XMLParser_AE50SystemData(Model_xml, Version_xml);
            for (int no = ParentCC.SUBCCNO_MIN; no <= ParentCC.SUBCCNO_MAX; no++)
                p.AddData_AE50SystemData(monitor(new XmlData_AE50SystemData(no)));
            return get(p);
        }
        public string CreateGetXml_GuiData()
        {
            if (!Available_GuiData) return null;
            var p = new XMLParser_GuiData(Model_xml, Version_xml);
            p.SetData_GuiData(like(new XmlData_GuiData(), CreateXmlData_GuiData()));
            return get(p);
        }
        public string CreateGetXml_SeasonType()
        {
            var p = new XMLParser_ScheduleControl(Model_xml, Version_xml);
            p.SetData_ShceduleControl(like(new XmlData_ScheduleControl(), CreateXmlData_SeasonType()));
            return get(p);
        }
        public string CreateGetXml_McList() { return UseMnet ? get(cg(p => p.AddData_McList(new XmlData_McList()))) : null; }
        public string CreateGetXml_MnetGroupList() { return UseMnet ? get(cg(p => p.AddData_MnetGroupList(new XmlData_MnetGroupList()))) : null; }
        public string CreateGetXml_DdcInfoList() { return UseMnet ? get(cg(p => p.AddData_DdcInfoList(new XmlData_DdcInfoList()))) : null; }
        public string CreateGetXml_ViewInfoList() { return UseMnet ? get(cg(p => p.AddData_ViewInfoList(new XmlData_ViewInfoList()))) : null; }
        public string CreateGetXml_MnetList() { return UseMnet ? get(cg(p => p.AddData_MnetList(new XmlData_MnetList()))) : null; }
        public string CreateGetXml_InterlockList() { return UseMnet ? get(cg(p => p.AddData_InterlockList(new XmlData_InterlockList()))) : null; }
        public string CreateGetXml_AreaGroupList() { return UseMnet ? get(cg(p => p.AddData_AreaGroupList(new XmlData_AreaGroupList()))) : null; }
        public string CreateGetXml_AreaList() { return UseMnet ? get(cg(p => p.AddData_AreaList(new XmlData_AreaList()))) : null; }
        public string CreateGetXml_McNameList() { return UseMnet ? get(cg(p => p.AddData_McNameList(new XmlData_McNameList()))) : null; }
        public string CreateGetXml_FloorList() { return Available_Floor ? get(cg(p => p.AddData_FloorList(new XmlData_FloorList()))) : null; }
        public string CreateGetXml_FloorGroupList() { return Available_Floor ? get(cg(p => p.AddData_FloorGroupList(new XmlData_FloorGroupList()))) : null; }

        /// <summary>モデルのMCt(McList読込後)の計測設定</summary>
        public string CreateGetXml_MeasureMCt()
        {
            var mcts = Units.OfType<MCt>().ToArray();
            if (!UseMnet || mcts.Length == 0) return null;
            var p = new XMLParser_Measure(Model_xml, Version_xml);
            foreach (var u in CreateXmlData_MeasureMCts()) p.AddData_MeasureMct(like(new XmlData_MeasureMCt(u.Address), u));
            return get(p);
        }
        public string CreateGetXml_MeasureMCp()
        {
            var mcps = Units.OfType<MCp>().Where(u => !(u is InternalMCp)).ToArray();
            if (!UseMnet || mcps.Length == 0) return null;
            var p = new XMLParser_Measure(Model_xml, Version_xml);
            foreach (var u in mcps) p.AddData_MeasureMcp(monitor(new XmlData_MeasureMCp(u.Address)));
            return get(p);
        }
        public string CreateGetXml_MeasureSelf()
        {
            if (!UseMnet) return null;
            var p = new XMLParser_MeasureSelf(Model_xml, Version_xml);
            p.AddData_MeasureSelfMcp(monitor(new XmlData_MeasureSelfMCp()));
            return get(p);
        }
        public string CreateGetXml_MailRouteList()
        {
            if (!UseMnet) return null;
            var p = new XMLParser_Measure(Model_xml, Version_xml);
            p.AddData_MailRouteList(new XmlData_MailRouteList());
            return get(p);
        }
        public string CreateGetXml_MailTitleList()
        {
            if (!UseMnet) return null;
            var p = new XMLParser_Measure(Model_xml, Version_xml);
            p.AddData_MailTitleList(new XmlData_MailTitleList());
            return get(p);
        }
        public string CreateGetXml_MailRouter()
        {
            var p = new XMLParser_MailRouter(Model_xml, Version_xml);
            p.SetData_MailRouter(monitor(new XmlData_MailRouter()));
            return get(p);
        }
        public string CreateGetXml_AlarmRouteList()
        {
            var p = new XMLParser_Alarm(Model_xml, Version_xml);
            p.AddData_AlarmRouteList(new XmlData_AlarmRouteList());
            return get(p);
        }
        public string CreateGetXml_AlarmCodeList()
        {
            var p = new XMLParser_Alarm(Model_xml, Version_xml);
            p.AddData_AlarmCodeList(new XmlData_AlarmCodeList());
            return get(p);
        }
        public string CreateGetXml_PLCList()
        {
            var p = new XMLParser_GeneralEquipment(Model_xml, Version_xml);
            p.AddData_PLCList(new XmlData_PLCList());
            return get(p);
        }
        public string CreateGetXml_InterlockControl()
        {
            if (!Available_InterlockControl) return null;
            var p = new XMLParser_InterlockControl(Model_xml, Version_xml);
            p.SetData_InterlockControl(like(new XmlData_InterlockControl(), CreateXmlData_InterlockControl()));
            return get(p);
        }
        public string CreateGetXml_InterlockIndexList()
        {
            if (!Available_InterlockControl) return null;
            var p = new XMLParser_InterlockControl(Model_xml, Version_xml);
            p.AddData_InterlockIndexList(new XmlData_InterlockIndexList());
            return get(p);
        }
        /// <summary>連系IF入力一覧の分割取得 (分割番号が範囲外ならnull)</summary>
        public string CreateGetXml_InterlockInputList(int divideIndex)
        {
            var part = interlockIndexPart(divideIndex);
            if (part == null) return null;
            var p = new XMLParser_InterlockControl(Model_xml, Version_xml);
            p.AddData_InterlockInputLists(part.Select(i => new XmlData_InterlockInputList(i)));
            return get(p);
        }
        public string CreateGetXml_InterlockOutputList(int divideIndex)
        {
            var part = interlockIndexPart(divideIndex);
            if (part == null) return null;
            var p = new XMLParser_InterlockControl(Model_xml, Version_xml);
            p.AddData_InterlockOutputLists(part.Select(i => new XmlData_InterlockOutputList(i)));
            return get(p);
        }
        IEnumerable<int> interlockIndexPart(int divideIndex)
        {
            if (!Available_InterlockControl) return null;
            return divide(XmlData_InterlockOutputList.IndexRange(), LISTNUM_MAX_InterlockInOutList).ElementAtOrDefault(divideIndex);
        }
        public string CreateGetXml_ControlAEList()
        {
            if (!Available_AdvencedWeb) return null;
            var p = new XMLParser_AdvancedWeb(Model_xml, Version_xml);
            p.AddData_ControlAEList(new XmlData_ControlAEList());
            return get(p);
        }
        public string CreateGetXml_AdvancedWebFloorNum()
        {
            if (!Available_AdvencedWeb) return null;
            var p = new XMLParser_AdvancedWeb(Model_xml, Version_xml);
            p.SetData_AdvancedWeb(monitor(new XmlData_AdvancedWeb(), XmlData_AdvancedWeb.MonitorValue.FloorNum));
            return get(p);
        }
        public string CreateGetXml_AdvancedWebFloorList()
        {
            if (!Available_AdvencedWeb) return null;
            var p = new XMLParser_AdvancedWeb(Model_xml, Version_xml);
            p.AddData_AdvancedWebFloorList(new XmlData_AdvancedWebFloorList());
            return get(p);
        }
        public string CreateGetXml_AdvancedWebFloorGroupList()
        {
            if (!Available_AdvencedWeb) return null;
            var p = new XMLParser_AdvancedWeb(Model_xml, Version_xml);
            p.AddData_AdvancedWebFloorGroupList(new XmlData_AdvancedWebFloorGroupList());
            return get(p);
        }
        public string CreateGetXml_EneBlockAreaList()
        {
            if (!Available_EneBlock) return null;
            var p = new XMLParser_EneBlock(Model_xml, Version_xml);
            p.AddData_EneBlockAreaList(new XmlData_EneBlockAreaList());
            return get(p);
        }
        /// <summary>M-NET室内機アドレス(1～50)の機種</summary>
        public string CreateGetXml_MnetIndoorModel()
        {
            if (!UseMnet) return null;
            var p = new XMLParser_Mnet(Model_xml, Version_xml);
            foreach (var adrs in Enumerable.Range(1, 50))
                p.AddData_MnetAddress(monitor(new XmlData_MnetAddress(adrs), XmlData_MnetAddress.MonitorValue.Model));
            return get(p);
        }
        #endregion

        #region 接続前チェック
        static XmlData_SystemData readSystemData(string xml)
        {
            var p = new XMLParser_SystemData();
            p.LoadXml(xml ?? "");
            return p.GetData_SystemData();
        }
        static T tryGet<T>(Func<T> f, T def) { try { return f(); } catch (Exception) { return def; } }

        /// <summary>機種が種別(AE200/AE50/EW50)に合うか</summary>
        public bool CheckModel_IsAE200(string xml)
        {
            var model = tryGet(() => readSystemData(xml).Model, ScModelTypes.None);
            var series = IsChild ? ScModelTypes.AE_50_Series : Kind == CcKind.EW50 ? ScModelTypes.EW_50_Series : ScModelTypes.AE_200_Series;
            return (model & series) != 0;
        }
        /// <summary>機種が仕向け(J/A/E)に合うか</summary>
        public bool CheckModel_Country(string xml)
        {
            var model = tryGet(() => readSystemData(xml).Model, ScModelTypes.None);
            var series = Country == CountryList.JA ? ScModelTypes.J_Series : Country == CountryList.NA ? ScModelTypes.A_Series : ScModelTypes.E_Series;
            return (model & series) != 0;
        }
        /// <summary>コントローラのバージョンが読めるか</summary>
        public bool CheckCcVersionFromXml(string xml)
        {
            return tryGet(() => { Converter.NumberConverter.toNumber(readSystemData(xml).Version); return true; }, false);
        }
        /// <summary>機種とバージョンを取り込む (以降の要求XMLはこれに合わせて作られる)</summary>
        public void UpdateModelVersion(string xml)
        {
            var data = tryGet(() => readSystemData(xml), null);
            if (data == null) return;
            Model_xml = tryGet(() => data.Model, Model_xml);
            Version_xml = tryGet(() => (double)Converter.NumberConverter.toNumber(data.Version), (double)Version_xml);
            SystemData.Version = tryGet(() => data.Version, SystemData.Version);
        }
        static double? readISToolVersion(string xml)
        {
            return tryGet<double?>(() =>
            {
                var p = new XMLParser_ISTool();
                p.LoadXml(xml ?? "");
                return (double)Converter.NumberConverter.toNumber(p.GetData_ISTool().ISToolVersion);
            }, null);
        }
        /// <summary>設定ツール版数がこのツールで扱えるか (無い/読めない/新しすぎるはfalse)</summary>
        public static bool CheckISToolVersion(string xml)
        {
            var v = readISToolVersion(xml);
            return v.HasValue && v.Value <= CcData.ISTOOL_VERSION;
        }
        public void SetISToolVersionFromXml(string xml)
        {
            ISToolVersion_xml = readISToolVersion(xml) ?? 1.0;
        }
        /// <summary>モデルの子CCがすべて親CCに接続されているか</summary>
        public bool CheckAE50SystemData(string xml)
        {
            if (!(this is ParentCC) || string.IsNullOrWhiteSpace(xml)) return true;
            var p = new XMLParser_AE50SystemData();
            p.LoadXml(xml);
            var connected = p.GetData_AE50SystemData().Where(d => !string.IsNullOrEmpty(tryGet(() => d.ConnectionIP, ""))).Select(d => tryGet(() => d.AeSubNo, -1));
            return ((ParentCC)this).SubCcs.All(s => connected.Contains(s.CcSubNo));
        }
        /// <summary>M-NET使用・案分の有無が種別と合うか (子CCの案分は親CCが決めるので見ない)</summary>
        public bool CheckUseMnetApportion(string xml)
        {
            var data = tryGet(() => readSystemData(xml), null);
            if (data == null) return false;
            bool useMnet = tryGet(() => data.UseMnet == UseMnetValues.USE, UseMnet);
            bool apportion = tryGet(() => data.Apportion == ApportionValues.On, UseApportion);
            return useMnet == UseMnet && (IsChild || apportion == UseApportion);
        }

        IEnumerable<XmlData_MnetAddress> readMnetAddress(string xml)
        {
            var p = new XMLParser_Mnet();
            p.LoadXml(xml ?? "");
            return p.GetData_MnetAddress().Where(d => tryGet(() => { var a = d.Address; var m = d.Model; return true; }, false));
        }
        /// <summary>コントローラのCE機器がモデルのCEhと合うか</summary>
        public bool CheckCEAddress(string xml, out IEnumerable<int> errorAddress)
        {
            var ce = new[] { MnetModelValues.CEW, MnetModelValues.CES, MnetModelValues.CEh };
            errorAddress = readMnetAddress(xml).Where(d => ce.Contains(d.Model) != (Units[d.Address] is CEh)).Select(d => d.Address).ToArray();
            return !errorAddress.Any();
        }
        /// <summary>コントローラのCHM機器がモデルのCHMと合うか</summary>
        public bool CheckCHMAddress(string xml, out IEnumerable<int> errorAddress)
        {
            errorAddress = readMnetAddress(xml).Where(d => (d.Model == MnetModelValues.CHM) != (Units[d.Address] is CHM)).Select(d => d.Address).ToArray();
            return !errorAddress.Any();
        }
        /// <summary>コントローラのCHMグループがモデルのCHMグループと合うか</summary>
        public bool CheckCHMGroup(string xml, out IEnumerable<int> errorGroup)
        {
            var chm = readChmGroups(xml);
            var model = Group.UnitGroupSettings.Where(g => g.GroupType == CcModel.Group.GroupTypeList.CHM).Select(g => g.GroupNo);
            errorGroup = chm.Keys.Except(model).Concat(model.Except(chm.Keys)).Distinct().ToArray();
            return !errorGroup.Any();
        }
        /// <summary>群一覧からCHM群(群番号→アドレス)を読む</summary>
        static Dictionary<int, List<int>> readChmGroups(string xml)
        {
            var p = new XMLParser_ControlGroup();
            p.LoadXml(xml ?? "");
            var result = new Dictionary<int, List<int>>();
            foreach (var l in p.GetData_MnetGroupList())
                foreach (var r in l.Records)
                {
                    if (!tryGet(() => r.Model == GroupModelValues.CHM, false)) continue;
                    List<int> list;
                    if (!result.TryGetValue(r.Group, out list)) result[r.Group] = list = new List<int>();
                    list.Add(r.Address);
                }
            return result;
        }
        /// <summary>コントローラ側のCHM群 (このツールでは作らない群) を群設定として読む</summary>
        public GroupSetting GetCHM_MnetGroupList(string xml)
        {
            if (string.IsNullOrWhiteSpace(xml)) return null;
            var groups = new GroupSetting(this);
            foreach (var g in readChmGroups(xml))
                groups.AddUnit(g.Key, "", 0, g.Value.Select(a => Units[a] ?? new CHM(this, a)).ToList());
            return groups;
        }
        /// <summary>CHM群のアイコンを受信したビュー設定から写す</summary>
        public void SetCHM_ViewInfoList(string xml, GroupSetting chmGroups)
        {
            if (chmGroups == null) return;
            var p = new XMLParser_ControlGroup();
            p.LoadXml(xml ?? "");
            foreach (var r in p.GetData_ViewInfoList().SelectMany(l => l.Records))
            {
                var g = tryGet(() => chmGroups.Get(r.Group), null);
                if (g != null) g.Icon = tryGet(() => r.Icon, g.Icon);
            }
        }
        /// <summary>CHM群の名称を受信したネットワーク構成から写す</summary>
        public void SetCHM_MnetList(string xml, GroupSetting chmGroups)
        {
            if (chmGroups == null) return;
            var p = new XMLParser_ControlGroup();
            p.LoadXml(xml ?? "");
            foreach (var r in p.GetData_MnetList().SelectMany(l => l.Records))
            {
                var g = tryGet(() => chmGroups.Get(r.Group), null);
                if (g != null) g.GroupName = tryGet(() => r.GroupNameWeb, g.GroupName);
            }
        }
        #endregion

        #region メール加工・警報・機器接続 (モデルに項目が無いため受信内容をそのまま保持して送り返す)
        string m_mailRouterXml, m_alarmRouteXml, m_alarmCodeXml, m_plcXml;

        /// <summary>受信XMLに要素があれば保持する</summary>
        static string keepIfAny<TParser>(string xml, Func<TParser, bool> any, string old) where TParser : XmlParser.XmlParser, new()
        {
            var p = new TParser();
            p.LoadXml(xml ?? "");
            return any(p) ? xml : old;
        }
        static string resend<TParser>(string xml, Action<TParser, TParser> copy) where TParser : XmlParser.XmlParser, new()
        {
            if (xml == null) return null;
            var src = new TParser();
            src.LoadXml(xml);
            var dst = new TParser();
            copy(src, dst);
            return dst.ToFullXmlString(XmlCommandType.SetRequest);
        }
        void loadMailRouter(string xml) { m_mailRouterXml = keepIfAny<XMLParser_MailRouter>(xml, p => p.GetData_MailRouter()?.Attributes.Count > 0, m_mailRouterXml); }
        void loadAlarmRouteList(string xml) { m_alarmRouteXml = keepIfAny<XMLParser_Alarm>(xml, p => p.GetData_AlarmRouteList().Any(), m_alarmRouteXml); }
        void loadAlarmCodeList(string xml) { m_alarmCodeXml = keepIfAny<XMLParser_Alarm>(xml, p => p.GetData_AlarmCodeList().Any(), m_alarmCodeXml); }
        void loadPLCList(string xml) { m_plcXml = keepIfAny<XMLParser_GeneralEquipment>(xml, p => p.GetData_PLCList().Any(), m_plcXml); }
        string createSetMailRouter() { return resend<XMLParser_MailRouter>(m_mailRouterXml, (s, d) => d.SetData_MailRouter(s.GetData_MailRouter())); }
        string createSetAlarmRouteList() { return resend<XMLParser_Alarm>(m_alarmRouteXml, (s, d) => { foreach (var l in s.GetData_AlarmRouteList()) d.AddData_AlarmRouteList(l); }); }
        string createSetAlarmCodeList() { return resend<XMLParser_Alarm>(m_alarmCodeXml, (s, d) => { foreach (var l in s.GetData_AlarmCodeList()) d.AddData_AlarmCodeList(l); }); }
        string createSetPLCList() { return resend<XMLParser_GeneralEquipment>(m_plcXml, (s, d) => { foreach (var l in s.GetData_PLCList()) d.AddData_PLCList(l); }); }
        #endregion

        #region 設定ファイル
        /// <summary>
        /// このCCの全設定を1つのsetRequest XMLにする (設定ツール版数付き)。差分に関係なくすべての一覧を含む (潜顕協調の対象アドレス一覧は読み込むとアドレス指定になるので、アドレス指定のときだけ)。
        /// </summary>
        public string CreateAllSettingXmlString()
        {
            var diff = Diff;
            Diff = new SettingDiff();
            try
            {
                var tool = new XMLParser_ISTool();
                tool.SetData_ISTool(new XmlData_ISTool { ISToolVersion = CcData.ISTOOL_VERSION.ToString("0.0", System.Globalization.CultureInfo.InvariantCulture) });
                var xmls = new List<string> { tool.ToFullXmlString(XmlCommandType.SetRequest),
                    fileSystemDataXml(), CreateSetXml_GuiData(), CreateSetXml_SeasonType(), CreateSetXml_McList(), CreateSetXml_MnetGroupList(),
                    CreateSetXml_DdcInfoList(), CreateSetXml_ViewInfoList(), CreateSetXml_MnetList(), fileRefSystemListXml(), CreateSetXml_InterlockList(),
                    CreateSetXml_AreaGroupList(), CreateSetXml_AreaList(), CreateSetXml_OcNameList(), CreateSetXml_IoNameList(), CreateSetXml_MeasureMCt(),
                    CreateSetXml_MeasureMCp(), CreateSetXml_MeasureOC(), CreateSetXml_McNameList(), CreateSetXml_MeasureSelf(),
                    CreateSetXml_InterlockControl(), CreateSetXml_InterlockIndexList() };
                xmls.AddRange(CreateSetXml_InterlockInputList());
                xmls.AddRange(CreateSetXml_InterlockOutputList());
                xmls.AddRange(new[] { CreateSetXml_SensibleControlList(), CreateSetXml_SensibleControl() });
                if (SensibleCtrl.SetTargetAdrs == SensibleCtrlSetting.SetTargetAdrsList.SetAddress)
                    xmls.AddRange(new[] { CreateSetXml_SensibleTempExceptList(), CreateSetXml_SensibleHumidExceptList() }.Concat(CreateSetXml_SensibleTempInceptList()).Concat(CreateSetXml_SensibleHumidInceptList()).Concat(CreateSetXml_SensibleHumidRcList()));
                xmls.AddRange(new[] { CreateSetXml_EnergyManagement(), CreateSetXml_UnitSourceList(),
                    CreateSetXml_MailRouteList(), CreateSetXml_MailTitleList(), CreateSetXml_MailRouter(), CreateSetXml_AlarmRouteList(),
                    CreateSetXml_AlarmCodeList(), CreateSetXml_PLCList(),
                    CreateSetXml_EneBlockAreaList(), CreateSetXml_EneBlockList(), CreateSetXml_Apportion(), CreateSetXml_ApportionRefSystemList(),
                    CreateSetXml_OcApportionDataList(), CreateSetXml_IcApportionDataList(), CreateSetXml_PuApportionDataList(),
                    CreateSetXml_MeterOcConnectionList(), CreateSetXml_MeterIcConnectionList(), CreateSetXml_MeterPuConnectionList(),
                    CreateSetXml_WCoreSeason(), CreateSetXml_WCoreTimeMasterList(), CreateSetXml_YCoreDateList(), CreateSetXml_YCoreTimeMasterList(),
                    CreateSetXml_AccountDay(),
                    CreateSetXml_FloorList(), CreateSetXml_FloorGroupList(), CreateSetXml_ControlAEList(), CreateSetXml_AdvancedWebFloorNum(),
                    CreateSetXml_AdvancedWebFloorList(), CreateSetXml_AdvancedWebFloorGroupList() });
                xmls.AddRange(CreateSetXml_ModelNameList());
                var elements = xmls.Where(x => !string.IsNullOrWhiteSpace(x))
                    .SelectMany(x => XDocument.Parse(x).Root.Element("DatabaseManager").Elements());
                return XmlParser.XmlParser.AddRootElements(string.Concat(elements.Select(e => e.ToString(SaveOptions.DisableFormatting))), XmlCommandType.SetRequest);
            }
            finally
            {
                Diff = diff;
            }
        }

        /// <summary>設定ファイルの系統情報: 送信内容に種別(機種・M-NET使用・案分)と接続先アドレスを加える</summary>
        string fileSystemDataXml()
        {
            var x = CreateXmlData_SystemData();
            var series = IsChild ? ScModelTypes.AE_50_Series : Kind == CcKind.EW50 ? ScModelTypes.EW_50_Series : ScModelTypes.AE_200_Series;
            x.Model = series & (Country == CountryList.JA ? ScModelTypes.J_Series : Country == CountryList.NA ? ScModelTypes.A_Series : ScModelTypes.E_Series);
            x.UseMnet = UseMnet ? UseMnetValues.USE : UseMnetValues.NOT_USE;
            x.Apportion = UseApportion ? ApportionValues.On : ApportionValues.Off;
            System.Net.IPAddress ip;
            if (System.Net.IPAddress.TryParse(SystemData.IPAddress, out ip)) x.IPAdrsLan1 = SystemData.IPAddress;
            var p = new XMLParser_SystemData();
            p.SetData_SystemData(x);
            return p.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary>設定ファイルの冷媒系統: LoadXml_RefSystemListが読む1つの一覧 (AIC系統はAIC群から作られるので書かない)</summary>
        string fileRefSystemListXml()
        {
            if (!UseMnet) return null;
            var list = new XmlData_RefSystemList();
            foreach (var rf in RefSystem.Settings.Where(r => !(r is RefSystemACtrl)))
                list.AddRecords(rf.Ics.Select(u => new XmlData_RefSystemRecord(rf.ParentUnit.Address, u.Address, RefSystemModelValues.FU))
                    .Concat(rf.SubOcs.Select(u => new XmlData_RefSystemRecord(rf.ParentUnit.Address, u.Address, RefSystemModelValues.OS)))
                    .Concat(rf.Pumps.Select(u => new XmlData_RefSystemRecord(rf.ParentUnit.Address, u.Address, RefSystemModelValues.BC))));
            var p = new XMLParser_Mnet();
            p.AddData_RefSystemList(list);
            return p.ToFullXmlString(XmlCommandType.SetRequest);
        }

        /// <summary>設定ファイルの種別と接続先アドレスを読む</summary>
        void loadFileSystemData(string xml)
        {
            var data = tryGet(() => readSystemData(xml), null);
            if (data == null) return;
            SystemData.IPAddress = tryGet(() => data.IPAdrsLan1, SystemData.IPAddress);
            if (!IsParent) return;
            if ((tryGet(() => data.Model, ScModelTypes.None) & ScModelTypes.EW_50_Series) != 0) Kind = CcKind.EW50;
            else if (tryGet(() => data.UseMnet == UseMnetValues.USE, true)) Kind = CcKind.AE200_UseMnet;
            else Kind = tryGet(() => data.Apportion == ApportionValues.On, false) ? CcKind.AE200_Account : CcKind.AE200_NotuseMnet;
        }

        /// <summary>設定ファイルの共通部分(モニタで読む一覧)を読む</summary>
        public bool ConstructCommonSettingFromXml(string xml)
        {
            if (!CheckISToolVersion(xml)) return false;
            SetISToolVersionFromXml(xml);
            try
            {
                loadFileSystemData(xml); LoadXml_SystemData(xml); LoadXml_GuiData(xml); LoadXml_ScheduleControl(xml); LoadXml_McList(xml); LoadXml_MnetGroupList(xml);
                LoadXml_DdcInfoList(xml); LoadXml_ViewInfoList(xml); LoadXml_MnetList(xml); LoadXml_RefSystemList(xml, out IEnumerable<int> _); LoadXml_InterlockList(xml); LoadXml_AreaGroupList(xml);
                LoadXml_AreaList(xml); LoadXml_OcNameList(xml); LoadXml_IoNameList(xml); LoadXml_MeasureMCt(xml); LoadXml_MeasureMCp(xml);
                LoadXml_MeasureOC(xml); LoadXml_McNameList(xml); LoadXml_MeasureSelf(xml); LoadXml_InterlockControl(xml);
                LoadXml_InterlockIndexList(xml); LoadXml_InterlockInputList(xml); LoadXml_InterlockOutputList(xml);
                LoadXml_SensibleControlList(xml); LoadXml_SensibleControl(xml); LoadXml_SensibleTempInceptList(xml); LoadXml_SensibleTempExceptList(xml);
                LoadXml_SensibleHumidInceptList(xml); LoadXml_SensibleHumidExceptList(xml); LoadXml_SensibleHumidRcList(xml);
                LoadXml_EnergyManagement(xml); LoadXml_UnitSourceList(xml); LoadXml_MailRouteList(xml); LoadXml_MailTitleList(xml);
                LoadXml_MailRouter(xml); LoadXml_AlarmRouteList(xml); LoadXml_AlarmCodeList(xml); LoadXml_PLCList(xml);
                RecvXml = new recvXml();
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>設定ファイルの親CC(AE200)部分 (エネブロック・案分・課金) を読む</summary>
        public void ConstructAE200SettingFromXml(string xml)
        {
            LoadXml_EneBlockAreaList(xml); LoadXml_EneBlockList(xml); LoadXml_Apportion(xml); LoadXml_ApportionRefSystemList(xml);
            LoadXml_OcApportionDataList(xml); LoadXml_IcApportionDataList(xml); LoadXml_PuApportionDataList(xml);
            LoadXml_MeterOcConnectionList(xml); LoadXml_MeterIcConnectionList(xml); LoadXml_MeterPuConnectionList(xml);
            LoadXml_WCoreSeason(xml); LoadXml_WCoreTimeMasterList(xml); LoadXml_YCoreDateList(xml); LoadXml_YCoreTimeMasterList(xml);
            LoadXml_Account(xml); LoadXml_ModelNameList(xml);
            RecvXml = new recvXml();
        }

        /// <summary>設定ファイルのフロア部分を読む (全CCの共通部分を読んだ後)</summary>
        public void ConstructFloorSettingFromXml(string xml)
        {
            LoadXml_FloorList(xml); LoadXml_FloorGroupList(xml);
            if (IsParent)
            {
                LoadXml_ControlAEList(xml); LoadXml_AdvancedWebFloorNum(xml); LoadXml_AdvancedWebFloorGroupList(xml); LoadXml_AdvancedWebFloorList(xml);
            }
            RecvXml = new recvXml();
        }
        #endregion
    }
}

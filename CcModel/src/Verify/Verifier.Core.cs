using System;
using System.Collections.Generic;
using System.Linq;
using XmlParser;
using XmlParser.XML_AccountMaster;
using XmlParser.XML_Apportion;
using XmlParser.XML_ControlGroup;
using XmlParser.XML_EneBlock;
using XmlParser.XML_Measure;
using XmlParser.XML_MeasureSelf;
using XmlParser.XML_Mnet;

namespace CcModel.Verify
{
    /// <summary>
    /// モデルとコントローラから読んだXMLの照合 (フィールド・読込・補助)
    /// </summary>
    public partial class Verifier
    {
        CC m_cc;
        Differences m_diffs = new Differences();

        IEnumerable<XmlData_McRecord> m_xml_McList;
        IEnumerable<XmlData_MnetGroupRecord> m_xml_MnetGroupList;
        IEnumerable<XmlData_DdcInfoRecord> m_xml_DdcInfoList;
        IEnumerable<XmlData_ViewInfoRecord> m_xml_ViewInfoList;
        IEnumerable<XmlData_MnetRecord> m_xml_MnetList;
        IEnumerable<XmlData_InterlockRecord> m_xml_InterlockList;
        IEnumerable<XmlData_AreaGroupRecord> m_xml_AreaGroupList;
        IEnumerable<XmlData_AreaRecord> m_xml_AreaList;
        IEnumerable<XmlData_MeasureMCt> m_xml_MeasureMCt;
        IEnumerable<XmlData_MeasureMCp> m_xml_MeasureMCp;
        IEnumerable<XmlData_McNameRecord> m_xml_McNameList;
        XmlData_MeasureSelfMCp m_xml_MeasureSelf;
        IEnumerable<XmlData_EneBlockAreaRecord> m_xml_EneBlockAreaList;
        IEnumerable<XmlData_EneBlockRecord> m_xml_EneBlockList;
        XmlData_Apportion m_xml_Apportion;
        IDictionary<XmlData_ApportionRefSystemList, IEnumerable<XmlData_ApportionRefSystemRecord>> m_xml_ApportionRefSystemLists;
        IEnumerable<XmlData_RefSystemRecord> m_xml_RefSystemList;
        IDictionary<XmlData_OcApportionDataList, IEnumerable<XmlData_OcApportionDataRecord>> m_xml_OcApportionDataLists;
        IDictionary<XmlData_IcApportionDataList, IEnumerable<XmlData_IcApportionDataRecord>> m_xml_IcApportionDataLists;
        IDictionary<XmlData_PuApportionDataList, IEnumerable<XmlData_PuApportionDataRecord>> m_xml_PuApportionDataLists;
        IEnumerable<XmlData_MeterOcConnectionRecord> m_xml_MeterOcConnectionList;
        IEnumerable<XmlData_MeterIcConnectionRecord> m_xml_MeterIcConnectionList;
        IEnumerable<XmlData_MeterPuConnectionRecord> m_xml_MeterPuConnectionList;
        XmlData_AccountMaster m_xml_AccountMaster;
        IDictionary<XmlData_WCoreTimeMasterList, IEnumerable<XmlData_WCoreTimeMasterRecord>> m_xml_WCoreTimeMasterLists;
        IEnumerable<XmlData_YCoreDateRecord> m_xml_YCoreDateList;
        IDictionary<XmlData_YCoreTimeMasterList, IEnumerable<XmlData_YCoreTimeMasterRecord>> m_xml_YCoreTimeMasterLists;
        XML_Account.XmlData_Account m_xml_Account;

        public Verifier(CC cc)
        {
            m_cc = cc;
            Initialize();
        }

        /// <summary>読込済みのXMLと結果を消す (読まれなかった一覧は空として照合する)</summary>
        public void Initialize()
        {
            m_diffs = new Differences();
            m_xml_McList = new XmlData_McRecord[0];
            m_xml_MnetGroupList = new XmlData_MnetGroupRecord[0];
            m_xml_DdcInfoList = new XmlData_DdcInfoRecord[0];
            m_xml_ViewInfoList = new XmlData_ViewInfoRecord[0];
            m_xml_MnetList = new XmlData_MnetRecord[0];
            m_xml_InterlockList = new XmlData_InterlockRecord[0];
            m_xml_AreaGroupList = new XmlData_AreaGroupRecord[0];
            m_xml_AreaList = new XmlData_AreaRecord[0];
            m_xml_MeasureMCt = new XmlData_MeasureMCt[0];
            m_xml_MeasureMCp = new XmlData_MeasureMCp[0];
            m_xml_McNameList = new XmlData_McNameRecord[0];
            m_xml_MeasureSelf = null;
            m_xml_EneBlockAreaList = new XmlData_EneBlockAreaRecord[0];
            m_xml_EneBlockList = new XmlData_EneBlockRecord[0];
            m_xml_Apportion = null;
            m_xml_ApportionRefSystemLists = new Dictionary<XmlData_ApportionRefSystemList, IEnumerable<XmlData_ApportionRefSystemRecord>>();
            m_xml_RefSystemList = new XmlData_RefSystemRecord[0];
            m_xml_OcApportionDataLists = new Dictionary<XmlData_OcApportionDataList, IEnumerable<XmlData_OcApportionDataRecord>>();
            m_xml_IcApportionDataLists = new Dictionary<XmlData_IcApportionDataList, IEnumerable<XmlData_IcApportionDataRecord>>();
            m_xml_PuApportionDataLists = new Dictionary<XmlData_PuApportionDataList, IEnumerable<XmlData_PuApportionDataRecord>>();
            m_xml_MeterOcConnectionList = new XmlData_MeterOcConnectionRecord[0];
            m_xml_MeterIcConnectionList = new XmlData_MeterIcConnectionRecord[0];
            m_xml_MeterPuConnectionList = new XmlData_MeterPuConnectionRecord[0];
            m_xml_AccountMaster = null;
            m_xml_WCoreTimeMasterLists = new Dictionary<XmlData_WCoreTimeMasterList, IEnumerable<XmlData_WCoreTimeMasterRecord>>();
            m_xml_YCoreDateList = new XmlData_YCoreDateRecord[0];
            m_xml_YCoreTimeMasterLists = new Dictionary<XmlData_YCoreTimeMasterList, IEnumerable<XmlData_YCoreTimeMasterRecord>>();
            m_xml_Account = null;
        }

        /// <summary>照合結果 (親CCでは子CCの分も合わせる)</summary>
        public Differences DiffResult
        {
            get
            {
                var result = new Differences().Merge(m_diffs);
                if (m_cc.IsParent)
                    foreach (var cc in m_cc.SystemCCs.Where(c => c != m_cc)) result.Merge(cc.Verifier.m_diffs);
                return result;
            }
        }

        public void LoadXml_McList(string xml) { m_xml_McList = removeError(getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_McList()), r => { check(r.Address); check(r.Model); }); }
        public void LoadXml_MnetGroupList(string xml) { m_xml_MnetGroupList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_MnetGroupList()); }
        public void LoadXml_DdcInfoList(string xml) { m_xml_DdcInfoList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_DdcInfoList()); }
        public void LoadXml_ViewInfoList(string xml) { m_xml_ViewInfoList = addAbsent(getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_ViewInfoList()), r => r.Group, m_xml_MnetGroupList.Select(r => (Func<int>)(() => r.Group)), g => new XmlData_ViewInfoRecord(g, 0)); }
        public void LoadXml_MnetList(string xml) { m_xml_MnetList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_MnetList()); }
        public void LoadXml_InterlockList(string xml) { m_xml_InterlockList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_InterlockList()); }
        public void LoadXml_AreaGroupList(string xml) { m_xml_AreaGroupList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_AreaGroupList()); }
        public void LoadXml_AreaList(string xml) { m_xml_AreaList = getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_AreaList()); }
        public void LoadXml_McNameList(string xml) { m_xml_McNameList = addAbsent(getFirstRecords(getLoadedParser<XMLParser_ControlGroup>(xml).GetData_McNameList()), r => r.Address, m_xml_McList.Select(r => (Func<int>)(() => r.Address)), a => new XmlData_McNameRecord(a)); }
        public void LoadXml_MeasureMCt(string xml) { m_xml_MeasureMCt = getLoadedParser<XMLParser_Measure>(xml).GetData_MeasureMct().ToArray(); }
        public void LoadXml_MeasureMCp(string xml) { m_xml_MeasureMCp = getLoadedParser<XMLParser_Measure>(xml).GetData_MeasureMcp().ToArray(); }
        public void LoadXml_MeasureSelf(string xml) { m_xml_MeasureSelf = getLoadedParser<XMLParser_MeasureSelf>(xml).GetData_MeasureSelfMcp().FirstOrDefault(); }
        public void LoadXml_EneBlockAreaList(string xml) { m_xml_EneBlockAreaList = getFirstRecords(getLoadedParser<XMLParser_EneBlock>(xml).GetData_EneBlockAreaList()); }
        public void LoadXml_EneBlockList(string xml) { m_xml_EneBlockList = getFirstRecords(getLoadedParser<XMLParser_EneBlock>(xml).GetData_EneBlockList()); }
        public void LoadXml_Apportion(string xml) { m_xml_Apportion = getLoadedParser<XMLParser_Apportion>(xml).GetData_Apportion(); }
        public void LoadXml_RefSystemList(string xml) { m_xml_RefSystemList = getFirstRecords(getLoadedParser<XMLParser_Mnet>(xml).GetData_RefSystemList()); }
        public void LoadXml_MeterOcConnectionList(string xml) { m_xml_MeterOcConnectionList = getFirstRecords(getLoadedParser<XMLParser_Apportion>(xml).GetData_MeterOcConnectionList()); }
        public void LoadXml_ApportionRefSystemList(string xml) { m_xml_ApportionRefSystemLists = removeError(getLoadedParser<XMLParser_Apportion>(xml).GetData_ApportionRefSystemList(), l => check(l.AeSubNo), (XmlData_ApportionRefSystemRecord r) => { }); }
        public void LoadXml_OcApportionDataList(string xml) { m_xml_OcApportionDataLists = removeError(getLoadedParser<XMLParser_Apportion>(xml).GetData_OcApportionDataList(), l => check(l.AeSubNo), (XmlData_OcApportionDataRecord r) => { }); }
        public void LoadXml_IcApportionDataList(string xml) { m_xml_IcApportionDataLists = removeError(getLoadedParser<XMLParser_Apportion>(xml).GetData_IcApportionDataList(), l => check(l.AeSubNo), (XmlData_IcApportionDataRecord r) => { }); }
        public void LoadXml_PuApportionDataList(string xml) { m_xml_PuApportionDataLists = removeError(getLoadedParser<XMLParser_Apportion>(xml).GetData_PuApportionDataList(), l => check(l.AeSubNo), (XmlData_PuApportionDataRecord r) => { }); }

        #region 補助
        TParser getLoadedParser<TParser>(string xml) where TParser : XmlParser.XmlParser, new()
        {
            var parser = new TParser();
            if (!string.IsNullOrWhiteSpace(xml)) parser.LoadXml(xml);
            return parser;
        }

        IEnumerable<TRecord> getFirstRecords<TRecord>(IEnumerable<ListDataIfBase<TRecord>> lists) where TRecord : DataIfBase
        {
            var first = lists == null ? null : lists.FirstOrDefault();
            return first == null ? new TRecord[0] : first.Records.ToArray();
        }

        /// <summary>値の読めない(checkで例外になる)レコードを除く</summary>
        IEnumerable<TRecord> removeError<TRecord>(IEnumerable<TRecord> records, Action<TRecord> checker)
        {
            return records.Where(r => { try { checker(r); return true; } catch (Exception) { return false; } }).ToArray();
        }

        IDictionary<TList, IEnumerable<TRecord>> removeError<TList, TRecord>(IEnumerable<TList> lists, Action<TList> listChecker, Action<TRecord> checker)
            where TList : ListDataIfBase<TRecord> where TRecord : DataIfBase
        {
            var result = new Dictionary<TList, IEnumerable<TRecord>>();
            foreach (var l in removeError(lists, listChecker)) result[l] = removeError(l.Records, checker);
            return result;
        }

        /// <summary>
        /// 先に読んだ一覧(群・MC)の番号で記録の無いものに、読込(CC)が記録無しでモデルに残す値(アイコン0・名称"")の記録を足す
        /// </summary>
        IEnumerable<TRecord> addAbsent<TRecord>(IEnumerable<TRecord> records, Func<TRecord, int> no, IEnumerable<Func<int>> known, Func<int, TRecord> create)
        {
            Func<Func<int>, int?> read = f => { try { return f(); } catch (Exception) { return null; } };
            var have = records.Select(r => read(() => no(r))).ToArray();
            return records.Concat(known.Select(read).Where(n => n != null && !have.Contains(n)).Distinct().Select(n => create(n.Value))).ToArray();
        }

        /// <summary>値を読む (無い/読めない値は例外)</summary>
        void check(object value) { }
        #endregion
    }
}

namespace CcModel.Verify
{
    static class McNameRecordExtensions
    {
        /// <summary>チャンネル(1～4)の名称</summary>
        internal static string GetChannelName(this XmlParser.XML_ControlGroup.XmlData_McNameRecord r, int ch)
        {
            switch (ch)
            {
                case 1: return r.Name1;
                case 2: return r.Name2;
                case 3: return r.Name3;
                case 4: return r.Name4;
                default: return null;
            }
        }
    }
}

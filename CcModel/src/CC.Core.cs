using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Linq;
using XmlParser;

namespace CcModel
{
    /// <summary>
    /// 集中コントローラのクラス (識別・設定群・XML文脈・ライフサイクル)
    /// </summary>
    [Serializable]
    public abstract partial class CC
    {
        #region 識別
        protected CC(CcID id, CountryList country)
        {
            ID = id;
            Country = country;
            ISToolVersion_xml = CcData.ISTOOL_VERSION;
            Version_xml = ScVersion.UNKNOWN;
            Port = 80;
            RecvXml = new recvXml();
            Diff = new SettingDiff();
            Verifier = new Verify.Verifier(this);
            UserAuth = new UserAuth();
            Units = new UnitList(this);
            Group = new GroupSetting(this);
            Block = new BlockSetting(this);
            EnergyBlock = new EnergyBlockSetting();
            InterlockCtrl = new InterlockCtrlSetting(this);
            InterlockLc = new InterlockLcSetting();
            InternalMCp = new InternalMCpSetting(this);
            SensibleCtrl = new SensibleCtrlSetting(this);
            MeasureOC = new MeasureOCSetting(this);
            RefSystem = new RefSystemSetting();
            Mail = new MailSetting();
            SystemData = new SystemData(this);
            GuiData = new GuiData();
            ScheduleControl = new ScheduleControl();
            FunctionList = new FunctionList();
            OutTempUnit = new OutTempUnit(this);
            NetworkData = new NetworkSetting();
            Charge = new ChargeSetting();
            LCDFloor = new FloorSetting();
            WebFloor = new FloorSetting();
            WebFloor.MngCCList.Add(id);
            EnergyManagement = new EnergyManagementSetting();
            AutoChangeOver = new AutoChangeOverSetting();
        }

        public abstract CC GetCurrentInstance();
        public abstract CC GetSystemCc(int ccSubno);
        public abstract IEnumerable<CC> SystemCCs { get; }
        public int CompareTo(CC other) { return ID.CompareTo(other.ID); }

        public CcID ID { get; private set; }
        public int CcNo { get { return ID.CcNo; } }
        public int CcSubNo { get { return ID.CcSubNo; } }
        public string Name { get { return SystemData.Name; } }
        public CcKind Kind { get; set; }
        public CountryList Country { get; private set; }
        public IPAddress IpAddress { get; set; }
        public int Port { get; set; }
        public bool IsParent { get { return this is ParentCC; } }
        public bool IsChild { get { return this is SubCC; } }
        public bool IsAE200 { get { return IsParent && Kind != CcKind.EW50; } }
        /// <summary>M-NETを使うか (MNET無しAE200とアカウントAE200は子CCのみがM-NETを持つ)</summary>
        public bool UseMnet { get { return Kind != CcKind.AE200_NotuseMnet && Kind != CcKind.AE200_Account; } }
        public bool UseApportion { get { return IsParent && Kind == CcKind.AE200_Account; } }
        public bool IsSubCcOfUseApportion { get { return IsChild && ((SubCC)this).ParentCc.UseApportion; } }
        public int SubCCNoMax { get { return !IsAE200 ? 0 : UseMnet ? ParentCC.SUBCCNO_MAX_USEMNET : ParentCC.SUBCCNO_MAX; } }
        [field: NonSerialized] public SortedSet<CC> AllCCs { get; set; }
        [field: NonSerialized] public CC CcBefore { get; set; }
        public CC GetCc(CcID id) { return (AllCCs ?? SystemCCs).FirstOrDefault(c => c.ID.Equals(id)); }

        /// <summary>SystemData.IPAddress (アドレスまたはホスト名) から接続先を解決して保持する。失敗時null</summary>
        public IPAddress CreateAndUpdateIpAddress()
        {
            IPAddress ip = null;
            try
            {
                if (!IPAddress.TryParse(SystemData.IPAddress.Trim(), out ip))
                    ip = Dns.GetHostAddresses(SystemData.IPAddress.Trim()).FirstOrDefault(a => a.AddressFamily == System.Net.Sockets.AddressFamily.InterNetwork);
            }
            catch (Exception) { ip = null; }
            IpAddress = ip;
            return ip;
        }
        public IPAddress GetConnectionIpAddr() { return CreateAndUpdateIpAddress(); }
        #endregion

        #region 設定
        public UnitList Units { get; private set; }
        public GroupSetting Group { get; private set; }
        public BlockSetting Block { get; private set; }
        public EnergyBlockSetting EnergyBlock { get; private set; }
        public InterlockCtrlSetting InterlockCtrl { get; private set; }
        public InterlockLcSetting InterlockLc { get; private set; }
        public InternalMCpSetting InternalMCp { get; private set; }
        public SensibleCtrlSetting SensibleCtrl { get; private set; }
        public MeasureOCSetting MeasureOC { get; private set; }
        public RefSystemSetting RefSystem { get; private set; }
        public MailSetting Mail { get; private set; }
        public SystemData SystemData { get; private set; }
        public GuiData GuiData { get; private set; }
        public ScheduleControl ScheduleControl { get; private set; }
        public FunctionList FunctionList { get; private set; }
        public OutTempUnit OutTempUnit { get; private set; }
        public NetworkSetting NetworkData { get; set; }
        public ChargeSetting Charge { get; private set; }
        public FloorSetting LCDFloor { get; private set; }
        public FloorSetting WebFloor { get; private set; }
        public EnergyManagementSetting EnergyManagement { get; private set; }
        public AutoChangeOverSetting AutoChangeOver { get; private set; }
        public UserAuth UserAuth { get; set; }
        /// <summary>全CCのMCp (内蔵MCpを含む)</summary>
        public IEnumerable<MCp> AllMCps { get { return SystemCCs.SelectMany(c => c.Units.OfType<MCp>()).Distinct(); } }
        #endregion

        #region XML文脈
        public ScModelTypes Model_xml { get; set; }
        public ScVersion Version_xml { get; set; }
        public double ISToolVersion_xml { get; set; }
        [field: NonSerialized] public recvXml RecvXml { get; set; }
        [field: NonSerialized] public SettingDiff Diff { get; set; }
        [field: NonSerialized] public Verify.Verifier Verifier { get; private set; }
        public int LISTNUM_MAX_InterlockInOutList { get { return 10; } }
        public int DIVIDENUM_MAX_InterlockInOutList { get { return (XmlParser.XML_InterlockControl.XmlData_InterlockOutputList.IndexRange().Count() + LISTNUM_MAX_InterlockInOutList - 1) / LISTNUM_MAX_InterlockInOutList; } }

        /// <summary>要素をsize個ずつに分ける</summary>
        public IEnumerable<IEnumerable<T>> divide<T>(IEnumerable<T> items, int size)
        {
            var list = items.ToList();
            for (int i = 0; i < list.Count; i += size)
                yield return list.Skip(i).Take(size).ToArray();
        }
        #endregion

        #region 機能可否
        public bool Available_Floor { get { return ISToolVersion_xml >= 1.1; } }
        public bool Available_AdvencedWeb { get { return Available_Floor && IsParent; } }
        public bool Available_GuiData { get { return ISToolVersion_xml >= 1.1; } }
        public bool Available_ExOutput { get { return ISToolVersion_xml >= 1.1; } }
        public bool Available_EneBlock { get { return IsParent && SystemCCs.Any(c => c.UseMnet); } }
        /// <summary>AE200の冷媒系統一覧 (AeSubNo 0 は親CC自身のM-NET)</summary>
        public bool Available_ApportionRefSystemList { get { return IsAE200; } }
        public bool Available_ModelName { get { return UseApportion; } }
        public bool Available_InterlockControl { get { return UseMnet && ISToolVersion_xml >= 1.2; } }
        public bool Available_InterlockInputList_DefrostStatus { get { return ISToolVersion_xml >= 1.5; } }
        public bool Available_CHE { get { return ISToolVersion_xml >= 1.3; } }
        public bool Available_SystemData_External_LowTempStop { get { return Kind != CcKind.EW50 && ISToolVersion_xml >= 1.2; } }
        public bool Available_SystemData_RoomTemp_Both { get { return ISToolVersion_xml >= 1.2; } }
        public bool Available_SystemData_RoomTemp_SetTemp { get { return ISToolVersion_xml >= 1.3; } }
        public bool Available_WarnMeterCount { get { return ISToolVersion_xml >= 1.6; } }
        #endregion

        #region ライフサイクル
        /// <summary>M-NET関連の設定を初期化する</summary>
        public void InitializeMnetSettings()
        {
            Units.Clear();
            Group.ClearAllSettings();
            Block.ClearAllSettings();
            InterlockCtrl.ClearAllSettings();
            InterlockLc.ClearAllSettings();
            SensibleCtrl.ClearAllSettings();
            MeasureOC.ClearAllSettings();
            RefSystem.ClearAllSettings();
            OutTempUnit.ClearOutTemp();
            EnergyManagement = new EnergyManagementSetting();
            AutoChangeOver = new AutoChangeOverSetting();
        }

        /// <summary>課金関連の設定を初期化する</summary>
        public void InitializeChargeSettings()
        {
            Charge = new ChargeSetting();
        }

        /// <summary>どのグループにも冷媒系統にもLCインターロックにも属さないユニットを削除する</summary>
        public void RemoveVacantUnits()
        {
            var used = new HashSet<int>(Group.UnitGroupSettings.SelectMany(g => g.Units).Select(u => u.Address));
            foreach (var u in Units.Where(u => !used.Contains(u.Address) && !(u is MC) && RefSystem.FindByUnitAddress(u.Address) == null && InterlockLc.GetSettingByOutAddress(u.Address) == null).ToArray())
                Units.RemoveAt(u.Address);
        }

        /// <summary>LCDフロアのレイアウトから存在しないCC/グループを除く</summary>
        public void EnsureConsistencyOfLCDFloor()
        {
            LCDFloor.RemoveLayouts(l => { var cc = GetSystemCc(l.CcNo.CcSubNo); return cc == null || !cc.UseMnet || cc.Group.Get(l.GroupNo) == null; });
        }

        /// <summary>WebフロアのレイアウトとMngCCListから存在しないCC/グループを除く</summary>
        public static void EnsureConsistencyOfWebFloor(IEnumerable<CC> ccs)
        {
            if (ccs == null) return;
            foreach (var cc in ccs.Where(c => c.IsParent).ToArray())
            {
                cc.WebFloor.MngCCList.RemoveAll(id => !ccs.Any(c => c.ID.Equals(id)));
                cc.WebFloor.RemoveLayouts(l => { var t = ccs.FirstOrDefault(c => c.ID.Equals(l.CcNo)); return t == null || t.Group.Get(l.GroupNo) == null; });
            }
        }

        /// <summary>管理CC一覧の整合性 (WebFloorと同じ)</summary>
        public static void EnsureConsistencyOfManagementCcs(IEnumerable<CC> ccs) { EnsureConsistencyOfWebFloor(ccs); }

        public void EnsureConsistencyOfSetting()
        {
            Group.Update();
            Block.Update();
            EnergyBlock.Update();
            InterlockLc.Update();
            InterlockCtrl.Update(false);
            RefSystem.Update();
            MeasureOC.Update();
            OutTempUnit.Update();
            Charge.MeterConnection.Update();
            EnsureConsistencyOfLCDFloor();
        }

        /// <summary>モニタ(または設定ファイル読込)後の整合性調整</summary>
        public void EnsureConsistencyOfMonitorResult()
        {
            EnsureConsistencyOfSetting();
            if (IsParent) EnsureConsistencyOfWebFloor(AllCCs ?? SystemCCs);
        }

        public void CompModelForRefSystemSetting() { RefSystem.Update(); Charge.MeterConnection.Update(); }
        public void CompModelForEnergyBlockSetting() { EnergyBlock.Update(); }
        public void CompModelForMCpSetting() { Charge.MeterConnection.Update(); OutTempUnit.Update(); }
        public void CompModelForMCtSetting() { OutTempUnit.Update(); }

        /// <summary>削除される直前の処理</summary>
        public void OnRemoving()
        {
            foreach (var cc in AllCCs ?? Enumerable.Empty<CC>())
            {
                if (cc == this) continue;
                cc.WebFloor.MngCCList.Remove(ID);
                cc.WebFloor.RemoveLayouts(l => l.CcNo.Equals(ID));
                cc.LCDFloor.RemoveLayouts(l => l.CcNo.Equals(ID));
            }
        }

        /// <summary>深いコピー (シリアライズによる)</summary>
        public CC CreateCopy()
        {
            using (var ms = new MemoryStream())
            {
                var bf = new BinaryFormatter();
                bf.Serialize(ms, this);
                ms.Position = 0;
                var copy = (CC)bf.Deserialize(ms);
                foreach (var c in copy.SystemCCs) c.OnDeserializedCopy(this.GetSystemCc(c.CcSubNo));
                return copy;
            }
        }
        void OnDeserializedCopy(CC org)
        {
            RecvXml = new recvXml();
            Diff = new SettingDiff();
            Verifier = new Verify.Verifier(this);
            if (org != null) CopyCommInfo(org);
        }

        /// <summary>通信関連の情報を写す</summary>
        public void CopyCommInfo(CC org)
        {
            IpAddress = org.IpAddress;
            SystemData.IPAddress = org.SystemData.IPAddress;
            Port = org.Port;
            Model_xml = org.Model_xml;
            Version_xml = org.Version_xml;
            UserAuth = org.UserAuth;
            RecvXml = org.RecvXml;
        }
        #endregion
    }
}

using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    public interface IUnitGroup { }
    public interface IUnitMeasureIndoor { }
    public interface IUnitRefSystemIndoor { }
    public interface IUnitRefSystemOC { }
    public interface IUnitEnergyManagement { }
    public interface IUnitEnergyBlock { }
    public interface IUnitInterLock { }
    public interface IUnitInterLockIndoor { }

    public enum CoreWeekday { Sunday, Monday, Tuesday, Wednesday, Thursday, Friday, Saturday }
    public enum ConnectType { MNET }

    [Serializable]
    public class CoreTimeSpan
    {
        public CoreTimeKind CoreKind { get; internal set; }
        public int StartHour { get; internal set; }
        public int StartMinute { get; internal set; }
        public int EndHour { get; internal set; }
        public int EndMinute { get; internal set; }
    }

    /// <summary>1日分のコアタイム (開始時刻順; 終了は次の開始、最後は24:00)</summary>
    [Serializable]
    public class CoreTimeMasterSetting
    {
        List<CoreTimeSpan> m_settings = new List<CoreTimeSpan>();
        SortedList<int, CoreTimeSpan> m_work;
        public IEnumerable<CoreTimeSpan> Settings { get { return m_settings; } }
        public void StartConstruct() { m_work = new SortedList<int, CoreTimeSpan>(); }
        public void AddCoreTimeSpan(int no, CoreTimeKind kind, int startHour, int startMinute)
        {
            m_work[no] = new CoreTimeSpan { CoreKind = kind, StartHour = startHour, StartMinute = startMinute };
        }
        public void EndConstruct()
        {
            var list = m_work.Values.OrderBy(s => s.StartHour * 60 + s.StartMinute).ToList();
            for (int i = 0; i < list.Count; i++)
            {
                list[i].EndHour = i + 1 < list.Count ? list[i + 1].StartHour : 24;
                list[i].EndMinute = i + 1 < list.Count ? list[i + 1].StartMinute : 0;
            }
            m_settings = list;
            m_work = null;
        }
    }
    /// <summary>課金設定 (案分比・メータ接続・コアタイム・締め日)</summary>
    [Serializable]
    public class ChargeSetting
    {
        public ApportionSetting ApportionSetting { get; private set; } = new ApportionSetting();
        public MeterConnectionSetting MeterConnection { get; private set; } = new MeterConnectionSetting();
        public CoreSettings CoreSetting { get; private set; } = new CoreSettings();
        public AccountKind AccountDayKind { get; set; }
        public int AccountDay { get; set; }
        public int AccountStartTimeHour { get; set; }
        public int AccountStartTimeMinute { get; set; }

        [Serializable]
        public class CoreSettings
        {
            public YearCoreSetting YearSetting { get; private set; } = new YearCoreSetting();
            public WeekCoreSetting WeekSetting { get; private set; } = new WeekCoreSetting();
        }
    }

    /// <summary>フロア設定 (LCD/拡張Web)</summary>
    [Serializable]
    public class FloorSetting
    {
        SortedDictionary<int, FloorLevel> m_settings = new SortedDictionary<int, FloorLevel>();
        public IEnumerable<FloorLevel> Settings { get { return m_settings.Values; } }
        public int FloorNum { get { return m_settings.Count; } }
        /// <summary>拡張Webの管理対象CC</summary>
        public List<CcID> MngCCList { get; private set; } = new List<CcID>();
        public FloorLevel Get(int floorNo) { FloorLevel f; return m_settings.TryGetValue(floorNo, out f) ? f : null; }
        /// <summary>1..floorNumのフロアにする (範囲外はArgumentOutOfRangeException、既存フロアは残す)</summary>
        public void InitAllSettings(int floorNum)
        {
            if (floorNum < 0 || floorNum > FloorLevel.FLOOR_NUM_MAX) throw new ArgumentOutOfRangeException("floorNum");
            foreach (var no in m_settings.Keys.Where(k => k > floorNum).ToArray()) m_settings.Remove(no);
            for (int no = 1; no <= floorNum; no++)
                if (!m_settings.ContainsKey(no)) m_settings[no] = new FloorLevel(no);
        }
        public FloorLevel FindFloorByGroupNo(CcID ccNo, int groupNo)
        {
            return Settings.FirstOrDefault(f => f.LayoutData.Any(l => l.CcNo.Equals(ccNo) && l.GroupNo == groupNo));
        }
        /// <summary>フロアを取得(無ければ追加)して種類と名称を設定する</summary>
        public FloorLevel UpdateFloorLevel(int floorNo, FloorLevel.FloorTypeList type, string levelName, string floorName)
        {
            var f = Get(floorNo) ?? (m_settings[floorNo] = new FloorLevel(floorNo));
            f.FloorType = type;
            f.LevelName = levelName;
            f.FloorName = floorName;
            return f;
        }
        /// <summary>フロアに配置できるグループか</summary>
        public static bool IsArrangeableGroup(Group group) { return group != null; }
        internal void RemoveLayouts(Func<FloorLayout, bool> match)
        {
            foreach (var f in Settings) f.LayoutData.RemoveAll(l => match(l));
        }
    }

    [Serializable]
    public class FloorLevel
    {
        public enum FloorTypeList { Layout1x1, Layout1x2, Layout1x3, Layout2x1, Layout2x2, Layout2x3 }
        public const int FLOOR_NUM_MAX = 999;
        public const int FLOOR_GROUPNUM_MAX = 50;
        public const int LCDFLOOR_AREA_GROUPNUM_MAX = 50;
        /// <summary>LCDフロアの1エリアの大きさ (座標の単位)</summary>
        public const int LCDFLOOR_AREA_SIZE = 100;

        public FloorLevel(int floorNo) { FloorNo = floorNo; LevelName = ""; FloorName = ""; }
        public int FloorNo { get; private set; }
        public string FloorName { get; set; }
        public string LevelName { get; set; }
        public FloorTypeList FloorType { get; set; }
        public List<FloorLayout> LayoutData { get; private set; } = new List<FloorLayout>();

        public static System.Drawing.Rectangle GetAreaRectangle(int x, int y)
        {
            return new System.Drawing.Rectangle(x / LCDFLOOR_AREA_SIZE * LCDFLOOR_AREA_SIZE, y / LCDFLOOR_AREA_SIZE * LCDFLOOR_AREA_SIZE, LCDFLOOR_AREA_SIZE, LCDFLOOR_AREA_SIZE);
        }
        public IEnumerable<FloorLayout> GetAreaGroups(System.Drawing.Rectangle rect)
        {
            return LayoutData.Where(l => rect.Contains(l.PosX, l.PosY)).ToArray();
        }
        /// <summary>グループの配置を設定する (同じグループの既存配置は置き換える)</summary>
        public void SetFloorLayout(CcID ccNo, int groupNo, int posX, int posY)
        {
            LayoutData.RemoveAll(l => l.CcNo.Equals(ccNo) && l.GroupNo == groupNo);
            LayoutData.Add(new FloorLayout { CcNo = ccNo, GroupNo = groupNo, PosX = posX, PosY = posY });
        }
        public void ClearLayout() { LayoutData.Clear(); }
    }

    [Serializable]
    public class FloorLayout
    {
        public CcID CcNo { get; set; }
        public int GroupNo { get; set; }
        public int PosX { get; set; }
        public int PosY { get; set; }
    }

    /// <summary>省エネ管理 (室内機と電力計チャンネルの対応)</summary>
    [Serializable]
    public class EnergyManagementSetting
    {
        public enum TimeSourceList { FanOn, ThermoOn, SaveValue }
        SortedDictionary<int, EnergyManagement> m_settings = new SortedDictionary<int, EnergyManagement>();
        public TimeSourceList TimeSource { get; set; }
        public IEnumerable<EnergyManagement> Settings { get { return m_settings.Values; } }
        public EnergyManagement Get(int icAdrs) { EnergyManagement e; return m_settings.TryGetValue(icAdrs, out e) ? e : null; }
        public EnergyManagement Add(int icAdrs, int mcpAdrs, int mcpCh)
        {
            return m_settings[icAdrs] = new EnergyManagement { IcUnitAdrs = icAdrs, MCpAdrs = mcpAdrs, MCpCh = mcpCh };
        }
        public void ClearAllSettings() { m_settings.Clear(); }
        public bool IsExistCh(CC cc, int mcpAdrs, int mcpCh) { var ch = GetMCpChData(cc, mcpAdrs, mcpCh); return ch != null && ch.HasSetting; }
        public static bool IsTargetGroup(UnitGroup group) { return group.Units.Any(u => u is IUnitEnergyManagement); }
        public static McChannel GetMCpChData(CC cc, int mcpAdrs, int mcpCh)
        {
            var mcp = cc.getMCp(mcpAdrs);
            return mcp == null ? null : mcp.GetChannel(mcpCh);
        }
    }

    [Serializable]
    public class EnergyManagement
    {
        public int IcUnitAdrs { get; set; }
        public int MCpAdrs { get; set; }
        public int MCpCh { get; set; }
    }

    public enum ChangeoverMode { Off, Auto, RepGroup }

    /// <summary>自動切換え設定</summary>
    [Serializable]
    public class AutoChangeOverSetting
    {
        SortedDictionary<int, AutoChangeOver> m_settings = new SortedDictionary<int, AutoChangeOver>();
        public IEnumerable<AutoChangeOver> Settings { get { return m_settings.Values; } }
        public bool IsUpdate { get; set; }
        /// <summary>ブロックにグループ(群番号→重みコード)を加える。重みコード100のグループを代表とする (ほかは送信時に容量比1～99)</summary>
        public void AddGroupByWeightCode(int blockNo, Dictionary<int, int> groups)
        {
            AutoChangeOver aco;
            if (!m_settings.TryGetValue(blockNo, out aco)) m_settings[blockNo] = aco = new AutoChangeOver(blockNo);
            foreach (var g in groups)
            {
                aco.Groups[g.Key] = g.Value;
                if (g.Value == 100) { aco.RepGroupNo = g.Key; aco.ChangeMode = ChangeoverMode.RepGroup; }
                else if (aco.ChangeMode == ChangeoverMode.Off) aco.ChangeMode = ChangeoverMode.Auto;
            }
        }
    }

    [Serializable]
    public class AutoChangeOver
    {
        public AutoChangeOver(int blockNo) { ModeBlockNo = blockNo; }
        public int ModeBlockNo { get; private set; }
        public ChangeoverMode ChangeMode { get; set; }
        public int RepGroupNo { get; set; }
        /// <summary>群番号→重みコード</summary>
        public Dictionary<int, int> Groups { get; private set; } = new Dictionary<int, int>();
        public Dictionary<int, int> weightCodeList { get { return Groups; } }
    }
}
namespace CcModel
{
    using XmlParser.XML_UserAuth;

    /// <summary>ログイン情報と認証XML</summary>
    [Serializable]
    public class UserAuth
    {
        public enum AuthResult { Standard, Administrator, NoAuthority, AuthError }

        public string UserID { get; set; } = "";
        public string Password { get; set; } = "";

        public string CreateUserAuthXml()
        {
            var data = new XmlData_UserAuth { User = UserID, Password = Password };
            data.AddMonitorValue(XmlData_UserAuth.MonitorValue.UserCategory);
            var p = new XMLParser_UserAuth();
            p.SetData_UserAuth(data);
            return p.ToFullXmlString(XmlParser.XmlCommandType.GetRequest);
        }

        /// <summary>利用者区分から認証結果 (Maintenance=Standard, Administrator, PublicUser=NoAuthority, ほかはAuthError)</summary>
        public AuthResult GetAuthResult(string xml)
        {
            try
            {
                var p = new XMLParser_UserAuth();
                p.LoadXml(xml);
                switch (p.GetData_UserAuth().UserCategory)
                {
                    case UserCategoryValues.Maintenance: return AuthResult.Standard;
                    case UserCategoryValues.Administrator: return AuthResult.Administrator;
                    case UserCategoryValues.PublicUser: return AuthResult.NoAuthority;
                }
            }
            catch (Exception) { }
            return AuthResult.AuthError;
        }

        /// <summary>
        /// ライセンス登録用FunctionIDの作成。コントローラ側の方式は手元に無いため、機能IDとコントローラの鍵から
        /// 決まる値(SHA-256の先頭16桁)を作る。コントローラが照合し、合わなければ登録は拒否される。
        /// </summary>
        public static class EncrypterForAuthentication
        {
            public static string Encrypt(string functionId, int key)
            {
                using (var sha = System.Security.Cryptography.SHA256.Create())
                {
                    var hash = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(functionId + ":" + key));
                    return BitConverter.ToString(hash, 0, 8).Replace("-", "");
                }
            }
        }
    }
}

using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Interfaces;
using System;
using System.Linq;

namespace ISTool.GUI.FormData
{
    /// <summary>
    /// 基本システム画面のデータ。列挙値の並びは画面のラジオボタン配列の並び (モデルとは名前で対応)。
    /// </summary>
    public class BaseSystemData
    {
        public enum CSVSeperaterList { Comma, Semicolon }
        public enum DecimalPointList { Dot, Comma }
        public enum ProhibitList { ScAll, RcOnly }
        public enum ExternalList { WithOut, Emergency, Restore, OnOff, All, Alarm, LowTempStop }
        public enum ExOutputList { Pattern1, Pattern2 }
        public enum TempUnitList { C, F }
        public enum PressUnitList { MPA, PSI, KGF }
        public enum DateFormatList { DDMMYYYY, MMDDYYYY, YYYYMMDD }
        public enum TimeFormatList { H12, H24 }
        public enum ShortNameList { On, Off }
        public enum FilterSignList { On, Off }
        public enum RoomTempList { Always, Driving, Hide, SetTemp, BothAlw, BothDrv }
        public enum OccupancyList { Off, OccupiedOnly, VacantOnly, Both }
        public enum BrightnessList { Off, BrightOnly, DarkOnly, Both }
        public enum RoomHumidityList { On, Off }
        public enum TimeMasterList { Master, Sub, Alone }
        public enum SeasonTypeList { Enable, Disable }
        public enum OldTypeModeList { On, Off }
        public enum HoldTypeList { Normal, Force }

        public string Name { get; set; }
        public string LocationID { get; set; }
        /// <summary>M-NETアドレス (-1 = 未入力)</summary>
        public int MnetAdrs { get; set; }
        public string Number { get; private set; }
        public string Version { get; private set; }
        public string VersionIF { get; private set; }
        public bool IsAE200 { get; private set; }
        public bool IsEnableExOutput { get; private set; }
        public MonitorResult MonitorResult { get; private set; }

        public CSVSeperaterList CSVSeperater { get; set; }
        public DecimalPointList DecimalPoint { get; set; }
        public ProhibitList Prohibit { get; set; }
        public ExternalList External { get; set; }
        public ExOutputList ExOutput { get; set; }
        public TempUnitList TempUnit { get; set; }
        public PressUnitList PressUnit { get; set; }
        public DateFormatList DateFormat { get; set; }
        public TimeFormatList TimeFormat { get; set; }
        public ShortNameList ShortName { get; set; }
        public FilterSignList FilterSign { get; set; }
        public RoomTempList RoomTemp { get; set; }
        public RoomTempList RoomTempLCD { get; set; }
        public OccupancyList Occupancy { get; set; }
        public BrightnessList Brightness { get; set; }
        public RoomHumidityList RoomHumidity { get; set; }
        public TimeMasterList TimeMaster { get; set; }
        public SeasonTypeList SeasonType { get; set; }
        public OldTypeModeList OldTypeMode { get; set; }
        public HoldTypeList HoldType { get; set; }

        public BaseSystemData(CcData model)
        {
            this.m_model = model;
        }

        private static T conv<T>(Enum value)
        {
            return (T)Enum.Parse(typeof(T), value.ToString());
        }

        public void LoadFromModel(CcID ccNo)
        {
            m_currentCc = m_model.FindCC(ccNo);
            var s = m_currentCc.SystemData;
            Name = s.Name;
            LocationID = s.LocationID;
            MnetAdrs = s.MnetAdrs;
            Number = s.Number;
            Version = s.Version;
            VersionIF = s.VersionIF;
            IsAE200 = m_currentCc.IsAE200;
            IsEnableExOutput = AppSettings.EnableExOutput && m_currentCc.Available_ExOutput;
            CSVSeperater = conv<CSVSeperaterList>(s.CSVSeperater);
            DecimalPoint = conv<DecimalPointList>(s.DecimalPoint);
            Prohibit = conv<ProhibitList>(s.Prohibit);
            External = conv<ExternalList>(s.External);
            ExOutput = conv<ExOutputList>(s.ExOutput);
            TempUnit = conv<TempUnitList>(s.TempUnit);
            PressUnit = conv<PressUnitList>(s.PressUnit);
            DateFormat = conv<DateFormatList>(s.DateFormat);
            TimeFormat = conv<TimeFormatList>(s.TimeFormat);
            ShortName = conv<ShortNameList>(s.ShortName);
            FilterSign = conv<FilterSignList>(s.FilterSign);
            RoomTemp = conv<RoomTempList>(s.RoomTemp);
            RoomTempLCD = conv<RoomTempList>(m_currentCc.GuiData.RoomTemp);
            Occupancy = conv<OccupancyList>(s.Occupancy);
            Brightness = conv<BrightnessList>(s.Brightness);
            RoomHumidity = conv<RoomHumidityList>(s.RoomHumidity);
            TimeMaster = conv<TimeMasterList>(s.TimeMaster);
            SeasonType = conv<SeasonTypeList>(m_currentCc.ScheduleControl.SeasonType);
            OldTypeMode = conv<OldTypeModeList>(s.OldTypeMode);
            HoldType = conv<HoldTypeList>(s.HoldType);
        }

        public void SaveToModel()
        {
            var s = m_currentCc.SystemData;
            s.Name = Name;
            s.LocationID = LocationID;
            s.MnetAdrs = MnetAdrs;
            s.CSVSeperater = conv<SystemData.CSVSeperaterList>(CSVSeperater);
            s.DecimalPoint = conv<SystemData.DecimalPointList>(DecimalPoint);
            s.Prohibit = conv<SystemData.ProhibitList>(Prohibit);
            s.External = conv<SystemData.ExternalList>(External);
            s.ExOutput = conv<SystemData.ExOutputList>(ExOutput);
            s.TempUnit = conv<SystemData.TempUnitList>(TempUnit);
            s.PressUnit = conv<SystemData.PressUnitList>(PressUnit);
            s.DateFormat = conv<SystemData.DateFormatList>(DateFormat);
            s.TimeFormat = conv<SystemData.TimeFormatList>(TimeFormat);
            s.ShortName = conv<SystemData.ShortNameList>(ShortName);
            s.FilterSign = conv<SystemData.FilterSignList>(FilterSign);
            s.RoomTemp = conv<SystemData.RoomTempList>(RoomTemp);
            m_currentCc.GuiData.RoomTemp = conv<GuiData.RoomTempList>(RoomTempLCD);
            s.Occupancy = conv<SystemData.OccupancyList>(Occupancy);
            s.Brightness = conv<SystemData.BrightnessList>(Brightness);
            s.RoomHumidity = conv<SystemData.RoomHumidityList>(RoomHumidity);
            s.TimeMaster = conv<SystemData.TimeMasterList>(TimeMaster);
            m_currentCc.ScheduleControl.SeasonType = conv<ScheduleControl.SeasonTypeList>(SeasonType);
            s.OldTypeMode = conv<SystemData.OldTypeModeList>(OldTypeMode);
            s.HoldType = conv<SystemData.HoldTypeList>(HoldType);
        }

        public bool IsDataChanged()
        {
            var read = new BaseSystemData(m_model);
            read.LoadFromModel(m_currentCc.ID);
            return !typeof(BaseSystemData).GetProperties().Where(p => p.CanWrite && p.GetSetMethod() != null)
                .All(p => Equals(p.GetValue(this), p.GetValue(read)));
        }

        /// <summary>
        /// 製造番号・バージョンの取得を開始 (完了時 callback は作業スレッドから呼ばれる)
        /// </summary>
        public void StartUpdateVersionValue(CcID ccNo, Action callback)
        {
            AbortUpdateVersionValue();
            // 読み込みは別モデルの CC に対して行い、編集中のモデルは変えない
            CC org = m_model.FindCC(ccNo), cc;
            var tmpModel = ctlModel.CreateCcModel();
            if (org is SubCC)
            {
                var parent = ((SubCC)org).ParentCc;
                tmpModel.AddParentCC(parent.Kind, org.CcNo).CopyCommInfo(parent);
                cc = tmpModel.AddSubCC(org.CcNo, org.CcSubNo);
            }
            else
            {
                cc = tmpModel.AddParentCC(org.Kind, org.CcNo);
            }
            cc.CopyCommInfo(org);
            MonitorResult = MonitorResult.None;
            IFunction f = FunctionManager.Instance.CreateFunction(Functions.GetVersion);
            f.OnCompleted += (o, e) =>
            {
                lock (sync) { if (m_versionFunc == f) m_versionFunc = null; }
                var res = ((IFuncCommunication)f).ScCommResults;
                bool ok = e.Result == FunctionResult.OK && res.Where(r => r.Key.Equals(cc.ID)).All(r => r.Value == CommResult.OK);
                if (ok)
                {
                    Version = cc.SystemData.Version;
                    VersionIF = cc.SystemData.VersionIF;
                }
                MonitorResult = ok ? MonitorResult.OK : MonitorResult.Error;
                callback();
            };
            ((IFunc_Abortable)f).OnAborted += (o, e) =>
            {
                lock (sync) { if (m_versionFunc == f) m_versionFunc = null; }
                MonitorResult = MonitorResult.Abort;
                callback();
            };
            lock (sync) { m_versionFunc = f; }
            ((IFunc_OperateSc)f).Start(new[] { cc });
        }

        public void AbortUpdateVersionValue()
        {
            IFunction f;
            lock (sync) { f = m_versionFunc; m_versionFunc = null; }
            (f as IFunc_Abortable)?.Abort();
        }

        private readonly object sync = new object();
        private IFunction m_versionFunc;
        private CcData m_model;
        private CC m_currentCc;
    }
}

using CcModel;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Linq;
using OutputType = ISTool.GUI.Controller.CheckSheetPositionInfo.OutputType;
using Position = ISTool.GUI.Controller.ctlAirConCheckSheet.Position;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// 課金確認票出力制御クラス
    /// 出力位置は位置設定ファイル（Data フォルダの CSV: 種別,名前,行,列）から読む（書き方は ctlAirConCheckSheet と同じ）。
    /// ApportionTitle は名前の文言（Resources_CheckSheet に無ければ名前そのもの）を、ApportionValue は按分項目の値を各位置に書く。
    /// </summary>
    public class ctlChargeCheckSheet
    {
        /// <summary>
        /// ctlAirConCheckSheet.CreateResult と同じ並び
        /// </summary>
        public enum CreateResult
        {
            OK,
            ExcelNotInstalled,
            LoadFileFailed,
            FailedToSave,
            WriteError
        }

        /// <summary>試運転の時期</summary>
        public enum TrialKind
        {
            TrialDay,
            TenDaysLater,
            DayAfterAccountDay
        }

        /// <summary>位置設定ファイル名</summary>
        private const string SETTING_FILE_NAME = "ChargeCheckSheetPosition.csv";

        private ExcelFileManager m_excel;

        private List<CheckSheetPositionInfo> m_positions;

        /// <summary>
        /// 読めなかった位置設定ファイル
        /// </summary>
        public string ErrSettingFileName { get; private set; } = "";

        public ctlChargeCheckSheet()
        {
        }

        public static string GetDefaultCheckSheetName(int ccNo, TrialKind trialKind)
        {
            return "ChargeCheckSheet_" + ccNo + "_" + trialKind + Resources_Etc.CheckSheet_Filename_Extension;
        }

        /// <summary>
        /// 位置設定ファイルを読み、新しいブックを用意する
        /// </summary>
        public CreateResult CreateNew()
        {
            Close();
            var path = ctlAirConCheckSheet.SettingFilePath(SETTING_FILE_NAME);
            try
            {
                m_positions = ctlAirConCheckSheet.ReadPositions(path, f => new CheckSheetPositionInfo((OutputType)Enum.Parse(typeof(OutputType), f[0], true), f[1], f[2], f[3]));
            }
            catch (Exception)
            {
                m_positions = null;
            }
            if (m_positions == null || m_positions.Any(p => !p.Valid))
            {
                ErrSettingFileName = path;
                return CreateResult.LoadFileFailed;
            }
            return (CreateResult)ctlAirConCheckSheet.NewWorkbook(ref m_excel, Resources_CheckSheet.CheckSheet_Apportion_SheetName);
        }

        /// <summary>
        /// 課金CCの按分設定、コントローラ、計量器、ユニットを出力する
        /// </summary>
        public CreateResult LoadData(CC cc, TrialKind trialKind, bool isJapanese)
        {
            var ccs = cc.SystemCCs.ToList();
            var units = ccs.SelectMany(c => c.Units).ToList();
            var apportionValues = new Dictionary<string, Func<string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "TrialKind", () => ctlAirConCheckSheet.Text("TrialKind_" + trialKind, trialKind.ToString()) },
                { "AccountDay", () => cc.Charge.AccountDayKind == AccountKind.EndOfMonth ? Resources_CheckSheet.CheckSheet_EndOfMonth : Resources_CheckSheet.CheckSheet_DayOfEachMonth + " " + cc.Charge.AccountDay },
                { "StartDay", () => Resources_CheckSheet.CheckSheet_DayInputField },
                { "EndDay", () => Resources_CheckSheet.CheckSheet_DayInputField },
                { "MonitorStartDay", () => Resources_CheckSheet.CheckSheet_DayAndTimeInputField },
                { "MonitorEndDay", () => Resources_CheckSheet.CheckSheet_DayAndTimeInputField },
            };
            var ccValues = new Dictionary<string, Func<CC, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", c => c.ID.ToString() },
                { "Name", c => c.Name },
                { "Kind", c => ctlAirConCheckSheet.CcKindText(c) },
            };
            var meterValues = new Dictionary<string, Func<MCpCh, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", ch => ch.ParentMc.ParentCc.ID.ToString() },
                { "Address", ch => ch.ParentMc.Address.ToString() },
                { "Ch", ch => ch.No.ToString() },
                { "Name", ch => string.IsNullOrEmpty(ch.Name) ? Resources_CheckSheet.CheckSheet_Meter_Default_Name + ch.No : ch.Name },
                { "Unit", ch => ctlAirConCheckSheet.UnitText(ch.Unit) },
            };
            var unitValues = new Dictionary<string, Func<Unit, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", u => u.ParentCc.ID.ToString() },
                { "Address", u => u.Address.ToString() },
                { "UnitType", u => ctlAirConCheckSheet.Text("UnitType_" + u.GetType().Name, u.GetType().Name) },
                { "Model", u => u.ModelName },
            };

            bool ok = ctlAirConCheckSheet.WriteOutputDateTime(m_excel, m_positions.Where(p => p.Type == OutputType.None).Select(p => p.Pos), isJapanese);
            foreach (var p in m_positions.Where(p => p.Type == OutputType.ApportionTitle))
            {
                ok &= m_excel.SetValue(p.Pos, ctlAirConCheckSheet.Text(p.Name + "_" + trialKind, ctlAirConCheckSheet.Text(p.Name, p.Name)));
            }
            foreach (var p in m_positions.Where(p => p.Type == OutputType.ApportionValue && apportionValues.ContainsKey(p.Name)))
            {
                ok &= m_excel.SetValue(p.Pos, apportionValues[p.Name]());
            }
            ok &= writeRows(OutputType.UnitController, ccs, ccValues);
            ok &= writeRows(OutputType.MeasurementUnit, units.OfType<MCp>().SelectMany(m => m.Channels.OfType<MCpCh>()).ToList(), meterValues);
            ok &= writeRows(OutputType.Unit, units.Where(u => (u is IndoorUnit && !(u is DC) && !(u is MC)) || u is OutdoorUnit).ToList(), unitValues);
            return ok ? CreateResult.OK : CreateResult.WriteError;
        }

        /// <summary>
        /// データ行（1件1行）を書く。見出しは位置設定ファイルの ApportionTitle で書く。
        /// </summary>
        private bool writeRows<TRow>(OutputType dataType, IList<TRow> rows, Dictionary<string, Func<TRow, string>> values)
        {
            var cols = m_positions.Where(p => p.Type == dataType).Select(p => new Position(p.Name, p.RowNumber, p.Column, p.ColumnNumber)).ToList();
            return ctlAirConCheckSheet.WriteRows(m_excel, new List<Position>(), cols, rows, values);
        }

        public CreateResult Save(string filepath)
        {
            return (m_excel != null && m_excel.Save(filepath)) ? CreateResult.OK : CreateResult.FailedToSave;
        }

        /// <summary>
        /// ブックを閉じて Excel を終了する（何度呼んでもよい）
        /// </summary>
        public void Close()
        {
            if (m_excel != null)
            {
                m_excel.Close();
                m_excel.Dispose();
                m_excel = null;
            }
        }
    }
}

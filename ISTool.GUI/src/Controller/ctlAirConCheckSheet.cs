using CcModel;
using ISTool.GUI.Forms;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using OutputType = ISTool.GUI.Controller.AirConCheckSheetPositionInfo.OutputType;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// エアコン確認票出力制御クラス
    /// 出力位置は位置設定ファイル（Data フォルダの CSV: 種別,名前,行,列）から読む。
    /// タイトル行の名前はそのまま見出しとして、データ行は名前の項目を指定行から下へ1件1行で出力する。
    /// </summary>
    public class ctlAirConCheckSheet
    {
        public enum CreateResult
        {
            OK,
            ExcelNotInstalled,
            LoadFileFailed,
            FailedToSave,
            WriteError
        }

        /// <summary>位置設定ファイル名</summary>
        private const string SETTING_FILE_NAME = "AirConCheckSheetPosition.csv";

        private ctlModel m_model;

        private Form m_parent;

        private ExcelFileManager m_excel;

        private List<AirConCheckSheetPositionInfo> m_positions;

        /// <summary>
        /// 読めなかった位置設定ファイル
        /// </summary>
        public string ErrSettingFileName { get; private set; } = "";

        public ctlAirConCheckSheet(ctlModel model, Form parent)
        {
            this.m_model = model;
            this.m_parent = parent;
        }

        /// <summary>
        /// ライセンス情報取得（選択したCCとそのサブCC）
        /// </summary>
        public bool MonitorLisenceDiff(CcID_form ccID)
        {
            return monitorLisence(this.m_model.DataModel.FindCC(ccID).SystemCCs.Select(c => c.ID));
        }

        /// <summary>
        /// ライセンス情報取得（全CC）
        /// </summary>
        public bool MonitorLisenceBatch()
        {
            return monitorLisence(this.m_model.DataModel.CCs.Select(c => c.ID));
        }

        private bool monitorLisence(IEnumerable<CcID> ccIDs)
        {
            var ids = ccIDs.ToList();
            // 前回の読込結果を出力しないよう、読み込み前にライセンスを初期化する
            foreach (var id in ids)
            {
                this.m_model.DataModel.FindCC(id).FunctionList.ClearLicenseData();
            }
            ctlMonitor ctl = new ctlMonitor(this.m_model, this.m_parent);
            FunctionMonitorResult result = ctl.DoFunctionMonitor(ids, Functions.MonitorLicense, null);
            if (result == FunctionMonitorResult.MonitorFailed)
            {
                DisplayMessage.ShowErrMsg_Text(Resources_Msg.Msg_FunctionMonitorComplete_NG + Environment.NewLine + ctl.createErrorMessage());
            }
            return result == FunctionMonitorResult.OK;
        }

        public static string GetDefaultCheckSheetName(int ccNo)
        {
            return "AirConCheckSheet_" + ccNo + Resources_Etc.CheckSheet_Filename_Extension;
        }

        /// <summary>
        /// 位置設定ファイルを読み、新しいブックを用意する
        /// </summary>
        public CreateResult CreateNew()
        {
            Close();
            var path = SettingFilePath(SETTING_FILE_NAME);
            try
            {
                m_positions = ReadPositions(path, f => new AirConCheckSheetPositionInfo((OutputType)Enum.Parse(typeof(OutputType), f[0], true), f[1], f[2], f[3]));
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
            return NewWorkbook(ref m_excel, Resources_CheckSheet.CheckSheet_AIController_SheetName);
        }

        /// <summary>
        /// 指定したCC（とサブCC）の接続CC、室内機、DC、MCp、MCtを出力する
        /// </summary>
        public CreateResult LoadData(CcID_form ccID)
        {
            var ccs = this.m_model.DataModel.FindCC(ccID).SystemCCs.ToList();
            var units = ccs.SelectMany(c => c.Units).ToList();
            var ccValues = new Dictionary<string, Func<CC, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", c => c.ID.ToString() },
                { "Name", c => c.Name },
                { "Kind", c => CcKindText(c) },
                { "IpAddress", c => Convert.ToString(c.IpAddress) },
            };
            foreach (FunctionList.LicenseIndexList index in Enum.GetValues(typeof(FunctionList.LicenseIndexList)))
            {
                ccValues.Add("License_" + index, c => LicenseText(c.FunctionList.GetLisenceInfo(index)));
            }
            var unitValues = new Dictionary<string, Func<Unit, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", u => u.ParentCc.ID.ToString() },
                { "Address", u => u.Address.ToString() },
                { "UnitType", u => Text("UnitType_" + u.GetType().Name, u.GetType().Name) },
                { "Model", u => u.ModelName },
                { "GroupNo", u => Convert.ToString(u.ParentCc.Group.FindUnitgroupByAddress(u.Address)?.GroupNo) },
                { "GroupName", u => GroupName(u.ParentCc.Group.FindUnitgroupByAddress(u.Address)) },
            };
            var dcValues = new Dictionary<string, Func<DcGroup, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", g => g.ParentCc.ID.ToString() },
                { "GroupNo", g => g.GroupNo.ToString() },
                { "GroupName", g => GroupName(g) },
                { "OperationSW", g => g.OperationType == DcGroup.DcOperationType.Batch ? Resources_CheckSheet.CheckSheet_OperationSW_Batch
                    : g.OperationType == DcGroup.DcOperationType.GroupOnly ? Resources_CheckSheet.CheckSheet_OperationSW_Group : Resources_CheckSheet.CheckSheet_OperationSW_Prohibit },
                { "ViewSW", g => g.ViewType == DcGroup.DcViewType.MonitorInput ? Resources_CheckSheet.CheckSheet_ViewSW_Input : Resources_CheckSheet.CheckSheet_ViewSW_Output },
            };
            var mcpValues = new Dictionary<string, Func<MCpCh, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", ch => ch.ParentMc.ParentCc.ID.ToString() },
                { "Address", ch => ch.ParentMc.Address.ToString() },
                { "Ch", ch => ch.No.ToString() },
                { "Name", ch => string.IsNullOrEmpty(ch.Name) ? Text("Meter_Default_Name", "") + ch.No : ch.Name },
                { "Unit", ch => UnitText(ch.Unit) },
                { "Pulse", ch => Convert.ToString(ch.Pulse) },
            };
            var mctValues = new Dictionary<string, Func<MCtCh, string>>(StringComparer.OrdinalIgnoreCase)
            {
                { "CcNo", ch => ch.ParentMc.ParentCc.ID.ToString() },
                { "Address", ch => ch.ParentMc.Address.ToString() },
                { "Ch", ch => ch.No.ToString() },
                { "Name", ch => ch.Name },
                { "SensorType", ch => Text("SensorType_" + ch.Sensor, Resources_CheckSheet.CheckSheet_Non_Use) },
            };
            bool ok = WriteOutputDateTime(m_excel, m_positions.Where(p => p.Type == OutputType.None).Select(p => p.Pos), false);
            ok &= writeRows(OutputType.ConnectCcTitle, OutputType.ConnectCc, ccs, ccValues);
            ok &= writeRows(OutputType.UnitTitle, OutputType.Unit, units.Where(u => u is IndoorUnit && !(u is DC) && !(u is MC)).ToList(), unitValues);
            ok &= writeRows(OutputType.DCTitle, OutputType.DC, ccs.SelectMany(c => c.Group.DcGroupSettings).ToList(), dcValues);
            ok &= writeRows(OutputType.MCpTitle, OutputType.MCp, units.OfType<MCp>().SelectMany(m => m.Channels.OfType<MCpCh>()).ToList(), mcpValues);
            ok &= writeRows(OutputType.MCtTitle, OutputType.MCt, units.OfType<MCt>().SelectMany(m => m.Channels.OfType<MCtCh>()).ToList(), mctValues);
            return ok ? CreateResult.OK : CreateResult.WriteError;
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

        #region 確認票共通

        /// <summary>出力位置（名前、行、列名、列番号）</summary>
        internal struct Position
        {
            public string Name; public int Row; public string Column; public int ColumnNumber;
            public Position(string name, int row, string column, int columnNumber) { Name = name; Row = row; Column = column; ColumnNumber = columnNumber; }
        }

        internal static string SettingFilePath(string fileName)
        {
            return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", fileName);
        }

        /// <summary>
        /// 位置設定ファイル（1行に 種別,名前,行,列。空行と # の行は読み飛ばす）を読む
        /// </summary>
        internal static List<T> ReadPositions<T>(string path, Func<string[], T> create)
        {
            return File.ReadAllLines(path).Where(l => l.Trim().Length > 0 && !l.TrimStart().StartsWith("#"))
                .Select(l => create(l.Split(',').Select(f => f.Trim()).ToArray())).ToList();
        }

        /// <summary>
        /// 新しいブックを作り（空のパスは開けないので OpenOrCreate は新しいブックを追加する）、1枚目のシートに名前を付ける
        /// </summary>
        internal static CreateResult NewWorkbook(ref ExcelFileManager excel, string sheetName)
        {
            excel = new ExcelFileManager();
            if (!excel.Initialized)
            {
                excel = null;
                return CreateResult.ExcelNotInstalled;
            }
            if (!excel.OpenOrCreate("") || !excel.SetActiveSheet(1) || !excel.SetActiveSheetName(sheetName))
            {
                return CreateResult.WriteError;
            }
            return CreateResult.OK;
        }

        /// <summary>
        /// 出力日時を各位置に書く
        /// </summary>
        internal static bool WriteOutputDateTime(ExcelFileManager excel, IEnumerable<string> cells, bool isJapanese)
        {
            var now = DateTime.Now.ToString(isJapanese ? "yyyy/MM/dd HH:mm" : "g");
            return cells.Aggregate(true, (ok, cell) => excel.SetValue(cell, Resources_CheckSheet.CheckSheet_Output_DateTime + " " + now) && ok);
        }

        /// <summary>
        /// タイトル行（名前を見出しとして）とデータ行（1件1行）を書き、その範囲に格子を引く
        /// </summary>
        internal static bool WriteRows<TRow>(ExcelFileManager excel, IList<Position> titles, IList<Position> cols, IList<TRow> rows, Dictionary<string, Func<TRow, string>> values)
        {
            bool ok = true;
            cols = cols.Where(p => values.ContainsKey(p.Name)).ToList();
            foreach (var p in titles)
            {
                ok &= excel.SetValue(p.Column + p.Row, p.Name);
            }
            for (int i = 0; i < rows.Count; i++)
            {
                foreach (var p in cols)
                {
                    ok &= excel.SetValue(p.Column + (p.Row + i), values[p.Name](rows[i]) ?? "");
                }
            }
            var all = titles.Concat(cols).ToList();
            int lastRow = Math.Max(titles.Select(p => p.Row).DefaultIfEmpty().Max(), cols.Select(p => p.Row + rows.Count - 1).DefaultIfEmpty().Max());
            if (all.Count > 0 && lastRow >= all.Min(p => p.Row))
            {
                ok &= excel.SetGrid(all.Min(p => p.Row), lastRow, all.Min(p => p.ColumnNumber), all.Max(p => p.ColumnNumber), ExcelFileManager.BorderLineStyle.Line);
            }
            return ok;
        }

        private bool writeRows<TRow>(OutputType titleType, OutputType dataType, IList<TRow> rows, Dictionary<string, Func<TRow, string>> values)
        {
            Func<OutputType, IList<Position>> positions = t => m_positions.Where(p => p.Type == t).Select(p => new Position(p.Name, p.RowNumber, p.Column, p.ColumnNumber)).ToList();
            return WriteRows(m_excel, positions(titleType), positions(dataType), rows, values);
        }

        /// <summary>
        /// 確認票用文言（Resources_CheckSheet の "CheckSheet_" + key、無ければ defaultText）
        /// </summary>
        internal static string Text(string key, string defaultText)
        {
            return Resources_CheckSheet.ResourceManager.GetString("CheckSheet_" + key, Resources_CheckSheet.Culture) ?? defaultText;
        }

        internal static string UnitText(MCpCh.UnitType? unit)
        {
            return unit == null ? "" : unit == MCpCh.UnitType.kWh ? Resources_CheckSheet.CheckSheet_Unit_kWh : unit == MCpCh.UnitType.m3 ? Resources_CheckSheet.CheckSheet_Unit_m3
                : unit == MCpCh.UnitType.mJ ? Resources_CheckSheet.CheckSheet_Unit_MJ : Resources_CheckSheet.CheckSheet_Unit_None;
        }

        internal static string GroupName(Group group)
        {
            if (group == null)
            {
                return "";
            }
            return string.IsNullOrEmpty(group.GroupName) ? Resources_CheckSheet.CheckSheet_Group_Default_Name + group.GroupNo : group.GroupName;
        }

        internal static string CcKindText(CC cc)
        {
            if (cc.IsChild)
            {
                return Resources_CheckSheet.CheckSheet_CCKind_SubCc;
            }
            switch (cc.Kind)
            {
                case CcKind.AE200_Account:
                    return Resources_CheckSheet.CheckSheet_CCKind_Account;
                case CcKind.AE200_UseMnet:
                    return Resources_CheckSheet.CheckSheet_CCKind_MNet_Enable;
                case CcKind.AE200_NotuseMnet:
                    return Resources_CheckSheet.CheckSheet_CCKind_MNet_Disable;
                default:
                    return Resources_CheckSheet.CheckSheet_CCKind_Independent;
            }
        }

        private static string LicenseText(FunctionList.FunctionListInfo info)
        {
            if (info == null)
            {
                return "";
            }
            var text = Text("LicenseState_" + info.Status, info.Status.ToString());
            return info.IsUnLimited ? text + " (" + Resources_CheckSheet.CheckSheet_LicenseLimit_UnLimited + ")" : text;
        }

        #endregion
    }
}

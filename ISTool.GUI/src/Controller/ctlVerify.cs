using CcModel;
using CcModel.Verify;
using ISTool.GUI.Forms;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Controller
{
    /// <summary>
    /// 突合制御クラス
    /// </summary>
    public class ctlVerify
    {
        private ctlModel m_model;

        private Form m_parent;

        public ctlVerify(ctlModel model, Form parent)
        {
            this.m_model = model;
            this.m_parent = parent;
        }

        /// <summary>
        /// 突合：各CCの設定を読み出してファイルの設定と比べ、差分を Excel ファイルに出力する
        /// </summary>
        public bool DoVerify()
        {
            if (!ExcelFileManager.IsExcelInstalled())
            {
                DisplayMessage.ShowErrMsg(Resources_Msg.Msg_CheckSheet_ExcelNotInstalled);
                return false;
            }
            ctlMonitor monitor = new ctlMonitor(this.m_model, this.m_parent);
            FunctionMonitorResult result = monitor.DoFunctionMonitor(this.m_model.DataModel.CCs.Select(c => c.ID).ToList(), Functions.Verify, null);
            if (result == FunctionMonitorResult.MonitorFailed)
            {
                DisplayMessage.ShowErrMsg_Text(Resources_Msg.Msg_FunctionMonitorComplete_NG + Environment.NewLine + monitor.createErrorMessage());
            }
            if (result != FunctionMonitorResult.OK)
            {
                return false;
            }

            var dlg = new SaveFileDialog();
            dlg.FileName = Resources_Verify.SheetName + Resources_Etc.CheckSheet_Filename_Extension;
            dlg.Filter = Resources_Etc.CheckSheet_FileFilter;
            if (dlg.ShowDialog(this.m_parent) != DialogResult.OK)
            {
                return false;
            }
            if (!WriteResult(dlg.FileName))
            {
                DisplayMessage.ShowErrMsg(Resources_Msg.Msg_FileSave_Err_CantWrite, dlg.FileName);
                return false;
            }
            return true;
        }

        /// <summary>
        /// 突合結果（全CCの差分。親CCの結果が子CCの分を含む）をファイルに出力する
        /// </summary>
        public bool WriteResult(string filepath)
        {
            try
            {
                return ExcelFileManager.WriteExcelFile(CreateResultTable(this.m_model.DataModel.CCs.Where(c => c.IsParent).Select(c => c.Verifier.DiffResult)).DefaultView, filepath);
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// 差分を出力用の表（CC番号、画面、コード、メッセージ、ファイル側の値、CC側の値）に変換する
        /// </summary>
        public static DataTable CreateResultTable(IEnumerable<Differences> diffs)
        {
            var table = new DataTable(Resources_Verify.SheetName);
            foreach (var name in new[] { Resources_Verify.Colmun_CCNo, Resources_Verify.Colmun_FormName, Resources_Verify.Colmun_ErrCode,
                Resources_Verify.Colmun_ErrMsg, Resources_Verify.Colmun_DetailISTool, Resources_Verify.Colmun_DetailCC })
            {
                table.Columns.Add(name);
            }
            Func<object, string> detail = d => d is DiffDetails ? ctlVerify_StringConverter.CreateDetailString((DiffDetails)d) : string.Empty;
            foreach (DataRow row in diffs.Where(d => d != null).SelectMany(d => d.InnerDataTable.Rows.Cast<DataRow>()))
            {
                var code = (DiffCode)row[(int)Differences.ColmunIndex.DiffCode];
                table.Rows.Add(row[(int)Differences.ColmunIndex.CCNo].ToString(), ctlVerify_StringConverter.ToFormName(code), code.ToString(),
                    ctlVerify_StringConverter.ToMessage(code), detail(row[(int)Differences.ColmunIndex.DiffInfo_ISTool]), detail(row[(int)Differences.ColmunIndex.DiffInfo_CC]));
            }
            return table;
        }
    }
}

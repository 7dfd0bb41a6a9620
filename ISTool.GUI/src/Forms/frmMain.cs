using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.Forms.AccountBase;
using ISTool.GUI.Forms.AutoChangeOver;
using ISTool.GUI.Forms.EnergyManagement;
using ISTool.GUI.Forms.FloorSetting;
using ISTool.GUI.Forms.InterLockCtrl;
using ISTool.GUI.Forms.InterLockLC;
using ISTool.GUI.Forms.MCpSetting;
using ISTool.GUI.Forms.MCtSetting;
using ISTool.GUI.Forms.MeasureSetting;
using ISTool.GUI.Forms.PriceSetting;
using ISTool.GUI.Forms.SensibleCtrl;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// メイン画面(ツリーで選択した設定画面を表示する)
    /// </summary>
    public partial class frmMain : Form
    {
        /// <summary>メイン画面のコントローラ</summary>
        public ctlMain MainController { get; private set; }

        private ctlModel model => MainController.DataModel;

        private readonly string m_title;

        /// <summary>表示中の設定画面</summary>
        private uctBase m_current;

        /// <summary>生成済みの設定画面(ツリーノード毎)</summary>
        private readonly Dictionary<TreeNode, uctBase> m_screens = new Dictionary<TreeNode, uctBase>();

        public frmMain()
        {
            InitializeComponent();
            this.Icon = ImageResource.Resources_Icon_Etc.ToolIcon;
            m_title = this.Text;
            MainController = new ctlMain(this);

            addGroup("System", screen("Composition", () => new frmComposition()), screen("Basic system", () => new frmBaseSystem()));
            addGroup("Units", screen("Groups", () => new frmGroup()), screen("Blocks", () => new frmBlock()),
                screen("Refrigerant systems", () => new frmRefSystem()), screen("Outdoor units", () => new frmOutdoor()),
                screen("Indoor units", () => new frmIndoor()));
            addGroup("Control", screen("Interlock control", () => new frmInterLockCtrl()), screen("LC interlock", () => new frmInterLockLC()),
                screen("Auto change-over", () => new frmAutoChangeOver()), screen("AHC", () => new frmAhc(), AppSettings.EnableAHC),
                screen("Sensible heat control", () => new frmSensibleCtrl(), AppSettings.EnableSensibleCtrl),
                screen("Outdoor unit measurement", () => new frmMeasureOC(), AppSettings.EnableMeasureOC));
            addGroup("Energy", screen("Energy blocks", () => new frmEnergyBlock()), screen("Energy management", () => new frmEnergyManagement()),
                screen("Pulse input units", () => new frmMCpSetting()), screen("Sensor units", () => new frmMCtSetting()));
            addGroup("Floor", screen("LCD floor levels", () => new frmLCDFloorLevel()), screen("LCD floor layout", () => new frmLCDFloorLayout()),
                screen("Web floor levels", () => new frmWebFloorLevel()), screen("Web floor layout", () => new frmWebFloorLayout()));
            addGroup("Charge", screen("Charge basics", () => new frmAccountBase(), AppSettings.EnableAccount),
                screen("Price", () => new frmPriceSetting(), AppSettings.EnableAccount),
                screen("Measurement", () => new frmMeasureSetting(), AppSettings.EnableAccount));
            this.tvwMenu.ExpandAll();

            this.mnuChargeCheckSheet.Visible = AppSettings.EnableAccount;
        }

        private static TreeNode screen(string text, Func<uctBase> create, bool enabled = true)
        {
            return enabled ? new TreeNode(text) { Tag = create } : null;
        }

        private void addGroup(string text, params TreeNode[] nodes)
        {
            TreeNode[] shown = nodes.Where(n => n != null).ToArray();
            if (shown.Length > 0)
            {
                this.tvwMenu.Nodes.Add(new TreeNode(text, shown));
            }
        }

        /// <summary>
        /// タイトルの更新
        /// </summary>
        public void UpdateWindowTitle(bool isReadonly)
        {
            string fileName = model.FileInfo.IsOpening ? Path.GetFileName(model.FileInfo.Fullpath) : Resources_Etc.Filename_Default;
            this.Text = fileName + (isReadonly ? Resources_Etc.Title_Main_Readonly : "") + " - " + m_title;
        }

        #region 設定画面の切替
        private void frmMain_Load(object sender, EventArgs e)
        {
            this.tvwMenu.SelectedNode = this.tvwMenu.Nodes[0].Nodes[0];
        }

        private void tvwMenu_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            // 未確定の変更があれば確認し、キャンセルなら画面に留まる
            if ((e.Node.Tag != null) && (m_current != null) && !m_current.IsDecision())
            {
                e.Cancel = true;
            }
        }

        private void tvwMenu_AfterSelect(object sender, TreeViewEventArgs e)
        {
            var create = e.Node.Tag as Func<uctBase>;
            if (create == null)
            {
                return;
            }
            if (m_current != null)
            {
                m_current.Closing();
                m_current.Visible = false;
            }
            if (!m_screens.TryGetValue(e.Node, out m_current))
            {
                m_current = create();
                m_current.Visible = false;
                this.pnlScreen.Controls.Add(m_current);
                m_current.Create();
                m_screens.Add(e.Node, m_current);
            }
            showScreen();
        }

        private void showScreen()
        {
            m_current.Loading();
            m_current.UpdateDisplay(model);
            m_current.Visible = true;
            this.AcceptButton = m_current.DefaultButton;
        }

        /// <summary>
        /// モデルが置き換わった後に表示中の画面を再表示する
        /// </summary>
        private void refreshScreen()
        {
            if (m_current != null)
            {
                m_current.Closing();
                showScreen();
            }
        }
        #endregion

        #region ファイル
        /// <summary>
        /// 未確定・未保存・未送信のデータを破棄してよいか確認する
        /// </summary>
        private bool confirmDiscard()
        {
            if ((m_current != null) && !m_current.IsDecision())
            {
                return false;
            }
            if (model.IsDataChanged)
            {
                return DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Main_Confirm_NotSaved) != DialogResult.Cancel;
            }
            if (model.IsDataNotSend)
            {
                return DisplayMessage.ShowQueMsg(Resources_Msg.Msg_Main_Confirm_NotSent) != DialogResult.Cancel;
            }
            return true;
        }

        private void clearDataFlags()
        {
            model.IsDataChanged = false;
            model.IsDataNotSend = false;
        }

        private void mnuNew_Click(object sender, EventArgs e)
        {
            if (!confirmDiscard()) return;
            MainController.CreateNew();
            clearDataFlags();
            refreshScreen();
        }

        private void mnuOpen_Click(object sender, EventArgs e)
        {
            if (!confirmDiscard()) return;
            if (MainController.OpenFile())
            {
                clearDataFlags();
            }
            refreshScreen();
        }

        private void mnuSave_Click(object sender, EventArgs e)
        {
            if (MainController.SaveOverwriteFile()) model.IsDataChanged = false;
        }

        private void mnuSaveAs_Click(object sender, EventArgs e)
        {
            if (MainController.SaveNewfile()) model.IsDataChanged = false;
        }

        private void mnuExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!confirmDiscard())
            {
                e.Cancel = true;
            }
        }

        private void frmMain_FormClosed(object sender, FormClosedEventArgs e)
        {
            m_current?.Closing();
            FloorImageUtility.DeleteCurrentTempProcDir();
        }
        #endregion

        #region 集中コントローラとの通信
        private void mnuRead_Click(object sender, EventArgs e)
        {
            if (!confirmDiscard() || !MainController.CheckIpAddressForMonitor()) return;
            MainController.ExecuteMonitor();
            refreshScreen();
        }

        private void mnuSendAll_Click(object sender, EventArgs e)
        {
            if (!MainController.CheckIpAddressForTransmit() || !MainController.CheckSetting()) return;
            if (MainController.ExecuteTransmit()) model.IsDataNotSend = false;
            refreshScreen();
        }

        private void sendChanges(bool sendDiffOnly)
        {
            if (!MainController.CheckIpAddressForTransmit() || !MainController.CheckSetting()) return;
            if (MainController.ExecuteTransmitIndividual(sendDiffOnly)) model.IsDataNotSend = false;
            refreshScreen();
        }

        private void mnuSendDiff_Click(object sender, EventArgs e)
        {
            sendChanges(true);
        }

        private void mnuSendChanged_Click(object sender, EventArgs e)
        {
            sendChanges(false);
        }

        private void mnuVerify_Click(object sender, EventArgs e)
        {
            MainController.ExecuteVerify();
        }
        #endregion

        #region ツール
        private void mnuTool_DropDownOpening(object sender, EventArgs e)
        {
            // 集中コントローラがないと選択できない
            bool hasCc = model.DataModel.CCs.Any();
            this.mnuRegistLicense.Enabled = hasCc;
            this.mnuAirConCheckSheet.Enabled = hasCc;
            this.mnuTempC.Checked = (AppSettings.TempUnitSettting == AppSettings.TempUnit.C);
            this.mnuTempF.Checked = (AppSettings.TempUnitSettting == AppSettings.TempUnit.F);
        }

        private void mnuRegistLicense_Click(object sender, EventArgs e)
        {
            using (var dlg = new dlgRegistLicense())
            {
                dlg.DispInit(model);
                dlg.ShowDialog(this);
            }
        }

        private void mnuAirConCheckSheet_Click(object sender, EventArgs e)
        {
            using (var dlg = new dlgAirConCheckSheet())
            {
                dlg.DispInit(model);
                dlg.ShowDialog(this);
            }
        }

        private void mnuChargeCheckSheet_Click(object sender, EventArgs e)
        {
            using (var dlg = new dlgChargeCheckSheet())
            {
                dlg.DispInit(model);
                dlg.ShowDialog(this);
            }
        }

        private void mnuTempC_Click(object sender, EventArgs e)
        {
            AppSettings.TempUnitSettting = AppSettings.TempUnit.C;
        }

        private void mnuTempF_Click(object sender, EventArgs e)
        {
            AppSettings.TempUnitSettting = AppSettings.TempUnit.F;
        }
        #endregion

        #region ヘルプ
        private void mnuHelpFile_Click(object sender, EventArgs e)
        {
            try
            {
                Process.Start(Path.Combine(Application.StartupPath, Resources_Etc.Help_File_Name));
            }
            catch (Exception)
            {
                DisplayMessage.ShowErrMsg(Resources_Msg.Msg_Main_Err_HelpFile);
            }
        }

        private void mnuVersion_Click(object sender, EventArgs e)
        {
            using (var dlg = new dlgDispVersion())
            {
                dlg.ShowDialog(this);
            }
        }
        #endregion
    }
}

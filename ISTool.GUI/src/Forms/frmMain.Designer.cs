namespace ISTool.GUI.Forms
{
    partial class frmMain
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.menuStrip = new System.Windows.Forms.MenuStrip();
            this.mnuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuNew = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpen = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSave = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSaveAs = new System.Windows.Forms.ToolStripMenuItem();
            this.sepFile = new System.Windows.Forms.ToolStripSeparator();
            this.mnuExit = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuComm = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRead = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendAll = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendDiff = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSendChanged = new System.Windows.Forms.ToolStripMenuItem();
            this.sepComm = new System.Windows.Forms.ToolStripSeparator();
            this.mnuVerify = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTool = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRegistLicense = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuAirConCheckSheet = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChargeCheckSheet = new System.Windows.Forms.ToolStripMenuItem();
            this.sepTool = new System.Windows.Forms.ToolStripSeparator();
            this.mnuTempC = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTempF = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuHelpFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuVersion = new System.Windows.Forms.ToolStripMenuItem();
            this.tvwMenu = new System.Windows.Forms.TreeView();
            this.pnlScreen = new System.Windows.Forms.Panel();
            this.menuStrip.SuspendLayout();
            this.SuspendLayout();
            // 
            // menuStrip
            // 
            this.menuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFile,
            this.mnuComm,
            this.mnuTool,
            this.mnuHelp});
            this.menuStrip.Location = new System.Drawing.Point(0, 0);
            this.menuStrip.Name = "menuStrip";
            this.menuStrip.Size = new System.Drawing.Size(1224, 24);
            this.menuStrip.TabIndex = 0;
            // 
            // mnuFile
            // 
            this.mnuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuNew,
            this.mnuOpen,
            this.mnuSave,
            this.mnuSaveAs,
            this.sepFile,
            this.mnuExit});
            this.mnuFile.Name = "mnuFile";
            this.mnuFile.Text = "&File";
            // 
            // mnuNew
            // 
            this.mnuNew.Name = "mnuNew";
            this.mnuNew.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.N)));
            this.mnuNew.Text = "&New";
            this.mnuNew.Click += new System.EventHandler(this.mnuNew_Click);
            // 
            // mnuOpen
            // 
            this.mnuOpen.Name = "mnuOpen";
            this.mnuOpen.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.O)));
            this.mnuOpen.Text = "&Open...";
            this.mnuOpen.Click += new System.EventHandler(this.mnuOpen_Click);
            // 
            // mnuSave
            // 
            this.mnuSave.Name = "mnuSave";
            this.mnuSave.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.S)));
            this.mnuSave.Text = "&Save";
            this.mnuSave.Click += new System.EventHandler(this.mnuSave_Click);
            // 
            // mnuSaveAs
            // 
            this.mnuSaveAs.Name = "mnuSaveAs";
            this.mnuSaveAs.Text = "Save &As...";
            this.mnuSaveAs.Click += new System.EventHandler(this.mnuSaveAs_Click);
            // 
            // sepFile
            // 
            this.sepFile.Name = "sepFile";
            // 
            // mnuExit
            // 
            this.mnuExit.Name = "mnuExit";
            this.mnuExit.Text = "E&xit";
            this.mnuExit.Click += new System.EventHandler(this.mnuExit_Click);
            // 
            // mnuComm
            // 
            this.mnuComm.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuRead,
            this.mnuSendAll,
            this.mnuSendDiff,
            this.mnuSendChanged,
            this.sepComm,
            this.mnuVerify});
            this.mnuComm.Name = "mnuComm";
            this.mnuComm.Text = "&Controllers";
            // 
            // mnuRead
            // 
            this.mnuRead.Name = "mnuRead";
            this.mnuRead.Text = "&Read Settings from Controllers";
            this.mnuRead.Click += new System.EventHandler(this.mnuRead_Click);
            // 
            // mnuSendAll
            // 
            this.mnuSendAll.Name = "mnuSendAll";
            this.mnuSendAll.Text = "Send &All Settings";
            this.mnuSendAll.Click += new System.EventHandler(this.mnuSendAll_Click);
            // 
            // mnuSendDiff
            // 
            this.mnuSendDiff.Name = "mnuSendDiff";
            this.mnuSendDiff.Text = "Send &Changed Settings (Differences Only)";
            this.mnuSendDiff.Click += new System.EventHandler(this.mnuSendDiff_Click);
            // 
            // mnuSendChanged
            // 
            this.mnuSendChanged.Name = "mnuSendChanged";
            this.mnuSendChanged.Text = "Send Changed &Controllers (All Settings)";
            this.mnuSendChanged.Click += new System.EventHandler(this.mnuSendChanged_Click);
            // 
            // sepComm
            // 
            this.sepComm.Name = "sepComm";
            // 
            // mnuVerify
            // 
            this.mnuVerify.Name = "mnuVerify";
            this.mnuVerify.Text = "&Verify File against Controllers";
            this.mnuVerify.Click += new System.EventHandler(this.mnuVerify_Click);
            // 
            // mnuTool
            // 
            this.mnuTool.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuRegistLicense,
            this.mnuAirConCheckSheet,
            this.mnuChargeCheckSheet,
            this.sepTool,
            this.mnuTempC,
            this.mnuTempF});
            this.mnuTool.Name = "mnuTool";
            this.mnuTool.Text = "&Tools";
            this.mnuTool.DropDownOpening += new System.EventHandler(this.mnuTool_DropDownOpening);
            // 
            // mnuRegistLicense
            // 
            this.mnuRegistLicense.Name = "mnuRegistLicense";
            this.mnuRegistLicense.Text = "&License Registration...";
            this.mnuRegistLicense.Click += new System.EventHandler(this.mnuRegistLicense_Click);
            // 
            // mnuAirConCheckSheet
            // 
            this.mnuAirConCheckSheet.Name = "mnuAirConCheckSheet";
            this.mnuAirConCheckSheet.Text = "&Air Conditioner Check Sheet...";
            this.mnuAirConCheckSheet.Click += new System.EventHandler(this.mnuAirConCheckSheet_Click);
            // 
            // mnuChargeCheckSheet
            // 
            this.mnuChargeCheckSheet.Name = "mnuChargeCheckSheet";
            this.mnuChargeCheckSheet.Text = "C&harge Check Sheet...";
            this.mnuChargeCheckSheet.Click += new System.EventHandler(this.mnuChargeCheckSheet_Click);
            // 
            // sepTool
            // 
            this.sepTool.Name = "sepTool";
            // 
            // mnuTempC
            // 
            this.mnuTempC.Name = "mnuTempC";
            this.mnuTempC.Text = "Temperature in °&C";
            this.mnuTempC.Click += new System.EventHandler(this.mnuTempC_Click);
            // 
            // mnuTempF
            // 
            this.mnuTempF.Name = "mnuTempF";
            this.mnuTempF.Text = "Temperature in °&F";
            this.mnuTempF.Click += new System.EventHandler(this.mnuTempF_Click);
            // 
            // mnuHelp
            // 
            this.mnuHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuHelpFile,
            this.mnuVersion});
            this.mnuHelp.Name = "mnuHelp";
            this.mnuHelp.Text = "&Help";
            // 
            // mnuHelpFile
            // 
            this.mnuHelpFile.Name = "mnuHelpFile";
            this.mnuHelpFile.Text = "&Manual";
            this.mnuHelpFile.Click += new System.EventHandler(this.mnuHelpFile_Click);
            // 
            // mnuVersion
            // 
            this.mnuVersion.Name = "mnuVersion";
            this.mnuVersion.Text = "&Version...";
            this.mnuVersion.Click += new System.EventHandler(this.mnuVersion_Click);
            // 
            // tvwMenu
            // 
            this.tvwMenu.Dock = System.Windows.Forms.DockStyle.Left;
            this.tvwMenu.HideSelection = false;
            this.tvwMenu.Location = new System.Drawing.Point(0, 24);
            this.tvwMenu.Name = "tvwMenu";
            this.tvwMenu.Size = new System.Drawing.Size(220, 644);
            this.tvwMenu.TabIndex = 1;
            this.tvwMenu.BeforeSelect += new System.Windows.Forms.TreeViewCancelEventHandler(this.tvwMenu_BeforeSelect);
            this.tvwMenu.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.tvwMenu_AfterSelect);
            // 
            // pnlScreen
            // 
            this.pnlScreen.AutoScroll = true;
            this.pnlScreen.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlScreen.Location = new System.Drawing.Point(220, 24);
            this.pnlScreen.Name = "pnlScreen";
            this.pnlScreen.Size = new System.Drawing.Size(1004, 644);
            this.pnlScreen.TabIndex = 2;
            // 
            // frmMain
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1224, 668);
            this.Controls.Add(this.pnlScreen);
            this.Controls.Add(this.tvwMenu);
            this.Controls.Add(this.menuStrip);
            this.MainMenuStrip = this.menuStrip;
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Setting Tool";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMain_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmMain_FormClosed);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.menuStrip.ResumeLayout(false);
            this.menuStrip.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip menuStrip;
        private System.Windows.Forms.ToolStripMenuItem mnuFile;
        private System.Windows.Forms.ToolStripMenuItem mnuNew;
        private System.Windows.Forms.ToolStripMenuItem mnuOpen;
        private System.Windows.Forms.ToolStripMenuItem mnuSave;
        private System.Windows.Forms.ToolStripMenuItem mnuSaveAs;
        private System.Windows.Forms.ToolStripSeparator sepFile;
        private System.Windows.Forms.ToolStripMenuItem mnuExit;
        private System.Windows.Forms.ToolStripMenuItem mnuComm;
        private System.Windows.Forms.ToolStripMenuItem mnuRead;
        private System.Windows.Forms.ToolStripMenuItem mnuSendAll;
        private System.Windows.Forms.ToolStripMenuItem mnuSendDiff;
        private System.Windows.Forms.ToolStripMenuItem mnuSendChanged;
        private System.Windows.Forms.ToolStripSeparator sepComm;
        private System.Windows.Forms.ToolStripMenuItem mnuVerify;
        private System.Windows.Forms.ToolStripMenuItem mnuTool;
        private System.Windows.Forms.ToolStripMenuItem mnuRegistLicense;
        private System.Windows.Forms.ToolStripMenuItem mnuAirConCheckSheet;
        private System.Windows.Forms.ToolStripMenuItem mnuChargeCheckSheet;
        private System.Windows.Forms.ToolStripSeparator sepTool;
        private System.Windows.Forms.ToolStripMenuItem mnuTempC;
        private System.Windows.Forms.ToolStripMenuItem mnuTempF;
        private System.Windows.Forms.ToolStripMenuItem mnuHelp;
        private System.Windows.Forms.ToolStripMenuItem mnuHelpFile;
        private System.Windows.Forms.ToolStripMenuItem mnuVersion;
        private System.Windows.Forms.TreeView tvwMenu;
        private System.Windows.Forms.Panel pnlScreen;
    }
}

namespace ISTool.GUI.Forms
{
    partial class dlgInterLockDetail
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgInterLockDetail));
            this.lblInKind = new System.Windows.Forms.Label();
            this.btnDriveItem = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.cmbSelInKind = new System.Windows.Forms.ComboBox();
            this.pnlInCond = new System.Windows.Forms.Panel();
            this.pnlInCond2 = new System.Windows.Forms.Panel();
            this.cmbSelInCond2 = new System.Windows.Forms.ComboBox();
            this.lblInCond2 = new System.Windows.Forms.Label();
            this.pnlInCond1 = new System.Windows.Forms.Panel();
            this.cmbSelInCond1 = new System.Windows.Forms.ComboBox();
            this.lblInCond1 = new System.Windows.Forms.Label();
            this.btnSelInEquip = new System.Windows.Forms.Button();
            this.pnlInput = new System.Windows.Forms.Panel();
            this.lsvInEquip = new System.Windows.Forms.ListView();
            this.colInNo = new System.Windows.Forms.ColumnHeader();
            this.colInName = new System.Windows.Forms.ColumnHeader();
            this.pnlOutput = new System.Windows.Forms.Panel();
            this.lsvOutEquip = new System.Windows.Forms.ListView();
            this.colOutNo = new System.Windows.Forms.ColumnHeader();
            this.colOutName = new System.Windows.Forms.ColumnHeader();
            this.pnlOutMove = new System.Windows.Forms.Panel();
            this.pnlGroup = new System.Windows.Forms.Panel();
            this.pnlAirDirection = new System.Windows.Forms.Panel();
            this.lblAirDirection = new System.Windows.Forms.Label();
            this.picAirDirection = new System.Windows.Forms.PictureBox();
            this.btnDirectionUp = new System.Windows.Forms.Button();
            this.btnDirectionDown = new System.Windows.Forms.Button();
            this.pnlFanSpeed = new System.Windows.Forms.Panel();
            this.lblFanSpeed = new System.Windows.Forms.Label();
            this.picFanSpeed = new System.Windows.Forms.PictureBox();
            this.btnSpeedUp = new System.Windows.Forms.Button();
            this.btnSpeedDown = new System.Windows.Forms.Button();
            this.grbSetTempOneValue = new System.Windows.Forms.GroupBox();
            this.lblOneValUnit = new System.Windows.Forms.Label();
            this.grbSetTempTwoValue = new System.Windows.Forms.GroupBox();
            this.lblHeatUnit = new System.Windows.Forms.Label();
            this.lblCool = new System.Windows.Forms.Label();
            this.lblCoolUnit = new System.Windows.Forms.Label();
            this.lblHeat = new System.Windows.Forms.Label();
            this.grbOpeStop = new System.Windows.Forms.GroupBox();
            this.pnlSetTempItem = new System.Windows.Forms.Panel();
            this.lblSetTempItem = new System.Windows.Forms.Label();
            this.btnSetTempItem = new System.Windows.Forms.Button();
            this.pnlModeItem = new System.Windows.Forms.Panel();
            this.lblModeItem = new System.Windows.Forms.Label();
            this.btnModeItem = new System.Windows.Forms.Button();
            this.lblDriveItem = new System.Windows.Forms.Label();
            this.cmbDriveMode = new System.Windows.Forms.ComboBox();
            this.lblDriveMode = new System.Windows.Forms.Label();
            this.cmbDrive = new System.Windows.Forms.ComboBox();
            this.lblDrive = new System.Windows.Forms.Label();
            this.pnlContact = new System.Windows.Forms.Panel();
            this.cmbOnOff = new System.Windows.Forms.ComboBox();
            this.lblOnOff = new System.Windows.Forms.Label();
            this.lblOutModel = new System.Windows.Forms.Label();
            this.cmbSelOutModel = new System.Windows.Forms.ComboBox();
            this.btnSelOutEquip = new System.Windows.Forms.Button();
            this.uctOneVal = new ISTool.GUI.Forms.Controls.uctTempInput();
            this.uctTwoValHeat = new ISTool.GUI.Forms.Controls.uctTempInput();
            this.uctTwoValCool = new ISTool.GUI.Forms.Controls.uctTempInput();
            this.pnlInCond.SuspendLayout();
            this.pnlInCond2.SuspendLayout();
            this.pnlInCond1.SuspendLayout();
            this.pnlInput.SuspendLayout();
            this.pnlOutput.SuspendLayout();
            this.pnlOutMove.SuspendLayout();
            this.pnlGroup.SuspendLayout();
            this.pnlAirDirection.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picAirDirection)).BeginInit();
            this.pnlFanSpeed.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picFanSpeed)).BeginInit();
            this.grbSetTempOneValue.SuspendLayout();
            this.grbSetTempTwoValue.SuspendLayout();
            this.grbOpeStop.SuspendLayout();
            this.pnlSetTempItem.SuspendLayout();
            this.pnlModeItem.SuspendLayout();
            this.pnlContact.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblInKind
            // 
            resources.ApplyResources(this.lblInKind, "lblInKind");
            this.lblInKind.Name = "lblInKind";
            // 
            // btnDriveItem
            // 
            resources.ApplyResources(this.btnDriveItem, "btnDriveItem");
            this.btnDriveItem.BackColor = System.Drawing.Color.White;
            this.btnDriveItem.Name = "btnDriveItem";
            this.btnDriveItem.UseVisualStyleBackColor = false;
            this.btnDriveItem.Click += new System.EventHandler(this.btnDriveItem_Click);
            // 
            // btnCancel
            // 
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // cmbSelInKind
            // 
            resources.ApplyResources(this.cmbSelInKind, "cmbSelInKind");
            this.cmbSelInKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelInKind.FormattingEnabled = true;
            this.cmbSelInKind.Name = "cmbSelInKind";
            this.cmbSelInKind.SelectedIndexChanged += new System.EventHandler(this.cmbSelInKind_SelectedIndexChanged);
            // 
            // pnlInCond
            // 
            resources.ApplyResources(this.pnlInCond, "pnlInCond");
            this.pnlInCond.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlInCond.Controls.Add(this.pnlInCond2);
            this.pnlInCond.Controls.Add(this.pnlInCond1);
            this.pnlInCond.Name = "pnlInCond";
            // 
            // pnlInCond2
            // 
            resources.ApplyResources(this.pnlInCond2, "pnlInCond2");
            this.pnlInCond2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlInCond2.Controls.Add(this.cmbSelInCond2);
            this.pnlInCond2.Controls.Add(this.lblInCond2);
            this.pnlInCond2.Name = "pnlInCond2";
            // 
            // cmbSelInCond2
            // 
            resources.ApplyResources(this.cmbSelInCond2, "cmbSelInCond2");
            this.cmbSelInCond2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelInCond2.FormattingEnabled = true;
            this.cmbSelInCond2.Name = "cmbSelInCond2";
            // 
            // lblInCond2
            // 
            resources.ApplyResources(this.lblInCond2, "lblInCond2");
            this.lblInCond2.Name = "lblInCond2";
            // 
            // pnlInCond1
            // 
            resources.ApplyResources(this.pnlInCond1, "pnlInCond1");
            this.pnlInCond1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlInCond1.Controls.Add(this.cmbSelInCond1);
            this.pnlInCond1.Controls.Add(this.lblInCond1);
            this.pnlInCond1.Name = "pnlInCond1";
            // 
            // cmbSelInCond1
            // 
            resources.ApplyResources(this.cmbSelInCond1, "cmbSelInCond1");
            this.cmbSelInCond1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelInCond1.FormattingEnabled = true;
            this.cmbSelInCond1.Name = "cmbSelInCond1";
            // 
            // lblInCond1
            // 
            resources.ApplyResources(this.lblInCond1, "lblInCond1");
            this.lblInCond1.Name = "lblInCond1";
            // 
            // btnSelInEquip
            // 
            resources.ApplyResources(this.btnSelInEquip, "btnSelInEquip");
            this.btnSelInEquip.Name = "btnSelInEquip";
            this.btnSelInEquip.UseVisualStyleBackColor = true;
            this.btnSelInEquip.Click += new System.EventHandler(this.btnSelEquip_Click);
            // 
            // pnlInput
            // 
            resources.ApplyResources(this.pnlInput, "pnlInput");
            this.pnlInput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlInput.Controls.Add(this.lsvInEquip);
            this.pnlInput.Controls.Add(this.pnlInCond);
            this.pnlInput.Controls.Add(this.lblInKind);
            this.pnlInput.Controls.Add(this.cmbSelInKind);
            this.pnlInput.Controls.Add(this.btnSelInEquip);
            this.pnlInput.Name = "pnlInput";
            // 
            // lsvInEquip
            // 
            resources.ApplyResources(this.lsvInEquip, "lsvInEquip");
            this.lsvInEquip.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colInNo,
            this.colInName});
            this.lsvInEquip.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.lsvInEquip.Name = "lsvInEquip";
            this.lsvInEquip.TabStop = false;
            this.lsvInEquip.UseCompatibleStateImageBehavior = false;
            this.lsvInEquip.View = System.Windows.Forms.View.Details;
            // 
            // colInNo
            // 
            resources.ApplyResources(this.colInNo, "colInNo");
            // 
            // colInName
            // 
            resources.ApplyResources(this.colInName, "colInName");
            // 
            // pnlOutput
            // 
            resources.ApplyResources(this.pnlOutput, "pnlOutput");
            this.pnlOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOutput.Controls.Add(this.lsvOutEquip);
            this.pnlOutput.Controls.Add(this.pnlOutMove);
            this.pnlOutput.Controls.Add(this.lblOutModel);
            this.pnlOutput.Controls.Add(this.cmbSelOutModel);
            this.pnlOutput.Controls.Add(this.btnSelOutEquip);
            this.pnlOutput.Name = "pnlOutput";
            // 
            // lsvOutEquip
            // 
            resources.ApplyResources(this.lsvOutEquip, "lsvOutEquip");
            this.lsvOutEquip.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colOutNo,
            this.colOutName});
            this.lsvOutEquip.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.lsvOutEquip.Name = "lsvOutEquip";
            this.lsvOutEquip.TabStop = false;
            this.lsvOutEquip.UseCompatibleStateImageBehavior = false;
            this.lsvOutEquip.View = System.Windows.Forms.View.Details;
            // 
            // colOutNo
            // 
            resources.ApplyResources(this.colOutNo, "colOutNo");
            // 
            // colOutName
            // 
            resources.ApplyResources(this.colOutName, "colOutName");
            // 
            // pnlOutMove
            // 
            resources.ApplyResources(this.pnlOutMove, "pnlOutMove");
            this.pnlOutMove.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlOutMove.Controls.Add(this.pnlGroup);
            this.pnlOutMove.Controls.Add(this.pnlContact);
            this.pnlOutMove.Name = "pnlOutMove";
            // 
            // pnlGroup
            // 
            resources.ApplyResources(this.pnlGroup, "pnlGroup");
            this.pnlGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlGroup.Controls.Add(this.pnlAirDirection);
            this.pnlGroup.Controls.Add(this.pnlFanSpeed);
            this.pnlGroup.Controls.Add(this.grbSetTempOneValue);
            this.pnlGroup.Controls.Add(this.grbSetTempTwoValue);
            this.pnlGroup.Controls.Add(this.grbOpeStop);
            this.pnlGroup.Controls.Add(this.cmbDriveMode);
            this.pnlGroup.Controls.Add(this.lblDriveMode);
            this.pnlGroup.Controls.Add(this.cmbDrive);
            this.pnlGroup.Controls.Add(this.lblDrive);
            this.pnlGroup.Name = "pnlGroup";
            // 
            // pnlAirDirection
            // 
            resources.ApplyResources(this.pnlAirDirection, "pnlAirDirection");
            this.pnlAirDirection.Controls.Add(this.lblAirDirection);
            this.pnlAirDirection.Controls.Add(this.picAirDirection);
            this.pnlAirDirection.Controls.Add(this.btnDirectionUp);
            this.pnlAirDirection.Controls.Add(this.btnDirectionDown);
            this.pnlAirDirection.Name = "pnlAirDirection";
            // 
            // lblAirDirection
            // 
            resources.ApplyResources(this.lblAirDirection, "lblAirDirection");
            this.lblAirDirection.Name = "lblAirDirection";
            // 
            // picAirDirection
            // 
            resources.ApplyResources(this.picAirDirection, "picAirDirection");
            this.picAirDirection.Name = "picAirDirection";
            this.picAirDirection.TabStop = false;
            // 
            // btnDirectionUp
            // 
            resources.ApplyResources(this.btnDirectionUp, "btnDirectionUp");
            this.btnDirectionUp.Name = "btnDirectionUp";
            this.btnDirectionUp.UseVisualStyleBackColor = true;
            this.btnDirectionUp.Click += new System.EventHandler(this.btnDirectionUp_Click);
            // 
            // btnDirectionDown
            // 
            resources.ApplyResources(this.btnDirectionDown, "btnDirectionDown");
            this.btnDirectionDown.Name = "btnDirectionDown";
            this.btnDirectionDown.UseVisualStyleBackColor = true;
            this.btnDirectionDown.Click += new System.EventHandler(this.btnDirectionDown_Click);
            // 
            // pnlFanSpeed
            // 
            resources.ApplyResources(this.pnlFanSpeed, "pnlFanSpeed");
            this.pnlFanSpeed.Controls.Add(this.lblFanSpeed);
            this.pnlFanSpeed.Controls.Add(this.picFanSpeed);
            this.pnlFanSpeed.Controls.Add(this.btnSpeedUp);
            this.pnlFanSpeed.Controls.Add(this.btnSpeedDown);
            this.pnlFanSpeed.Name = "pnlFanSpeed";
            // 
            // lblFanSpeed
            // 
            resources.ApplyResources(this.lblFanSpeed, "lblFanSpeed");
            this.lblFanSpeed.Name = "lblFanSpeed";
            // 
            // picFanSpeed
            // 
            resources.ApplyResources(this.picFanSpeed, "picFanSpeed");
            this.picFanSpeed.Name = "picFanSpeed";
            this.picFanSpeed.TabStop = false;
            // 
            // btnSpeedUp
            // 
            resources.ApplyResources(this.btnSpeedUp, "btnSpeedUp");
            this.btnSpeedUp.Name = "btnSpeedUp";
            this.btnSpeedUp.UseVisualStyleBackColor = true;
            this.btnSpeedUp.Click += new System.EventHandler(this.btnSpeedUp_Click);
            // 
            // btnSpeedDown
            // 
            resources.ApplyResources(this.btnSpeedDown, "btnSpeedDown");
            this.btnSpeedDown.Name = "btnSpeedDown";
            this.btnSpeedDown.UseVisualStyleBackColor = true;
            this.btnSpeedDown.Click += new System.EventHandler(this.btnSpeedDown_Click);
            // 
            // grbSetTempOneValue
            // 
            resources.ApplyResources(this.grbSetTempOneValue, "grbSetTempOneValue");
            this.grbSetTempOneValue.Controls.Add(this.uctOneVal);
            this.grbSetTempOneValue.Controls.Add(this.lblOneValUnit);
            this.grbSetTempOneValue.Name = "grbSetTempOneValue";
            this.grbSetTempOneValue.TabStop = false;
            // 
            // lblOneValUnit
            // 
            resources.ApplyResources(this.lblOneValUnit, "lblOneValUnit");
            this.lblOneValUnit.Name = "lblOneValUnit";
            // 
            // grbSetTempTwoValue
            // 
            resources.ApplyResources(this.grbSetTempTwoValue, "grbSetTempTwoValue");
            this.grbSetTempTwoValue.Controls.Add(this.uctTwoValHeat);
            this.grbSetTempTwoValue.Controls.Add(this.uctTwoValCool);
            this.grbSetTempTwoValue.Controls.Add(this.lblHeatUnit);
            this.grbSetTempTwoValue.Controls.Add(this.lblCool);
            this.grbSetTempTwoValue.Controls.Add(this.lblCoolUnit);
            this.grbSetTempTwoValue.Controls.Add(this.lblHeat);
            this.grbSetTempTwoValue.Name = "grbSetTempTwoValue";
            this.grbSetTempTwoValue.TabStop = false;
            // 
            // lblHeatUnit
            // 
            resources.ApplyResources(this.lblHeatUnit, "lblHeatUnit");
            this.lblHeatUnit.Name = "lblHeatUnit";
            // 
            // lblCool
            // 
            resources.ApplyResources(this.lblCool, "lblCool");
            this.lblCool.Name = "lblCool";
            // 
            // lblCoolUnit
            // 
            resources.ApplyResources(this.lblCoolUnit, "lblCoolUnit");
            this.lblCoolUnit.Name = "lblCoolUnit";
            // 
            // lblHeat
            // 
            resources.ApplyResources(this.lblHeat, "lblHeat");
            this.lblHeat.Name = "lblHeat";
            // 
            // grbOpeStop
            // 
            resources.ApplyResources(this.grbOpeStop, "grbOpeStop");
            this.grbOpeStop.Controls.Add(this.pnlSetTempItem);
            this.grbOpeStop.Controls.Add(this.pnlModeItem);
            this.grbOpeStop.Controls.Add(this.lblDriveItem);
            this.grbOpeStop.Controls.Add(this.btnDriveItem);
            this.grbOpeStop.Name = "grbOpeStop";
            this.grbOpeStop.TabStop = false;
            // 
            // pnlSetTempItem
            // 
            resources.ApplyResources(this.pnlSetTempItem, "pnlSetTempItem");
            this.pnlSetTempItem.Controls.Add(this.lblSetTempItem);
            this.pnlSetTempItem.Controls.Add(this.btnSetTempItem);
            this.pnlSetTempItem.Name = "pnlSetTempItem";
            // 
            // lblSetTempItem
            // 
            resources.ApplyResources(this.lblSetTempItem, "lblSetTempItem");
            this.lblSetTempItem.Name = "lblSetTempItem";
            // 
            // btnSetTempItem
            // 
            resources.ApplyResources(this.btnSetTempItem, "btnSetTempItem");
            this.btnSetTempItem.BackColor = System.Drawing.Color.White;
            this.btnSetTempItem.Name = "btnSetTempItem";
            this.btnSetTempItem.UseVisualStyleBackColor = false;
            this.btnSetTempItem.Click += new System.EventHandler(this.btnSetTempItem_Click);
            // 
            // pnlModeItem
            // 
            resources.ApplyResources(this.pnlModeItem, "pnlModeItem");
            this.pnlModeItem.Controls.Add(this.lblModeItem);
            this.pnlModeItem.Controls.Add(this.btnModeItem);
            this.pnlModeItem.Name = "pnlModeItem";
            // 
            // lblModeItem
            // 
            resources.ApplyResources(this.lblModeItem, "lblModeItem");
            this.lblModeItem.Name = "lblModeItem";
            // 
            // btnModeItem
            // 
            resources.ApplyResources(this.btnModeItem, "btnModeItem");
            this.btnModeItem.BackColor = System.Drawing.Color.White;
            this.btnModeItem.Name = "btnModeItem";
            this.btnModeItem.UseVisualStyleBackColor = false;
            this.btnModeItem.Click += new System.EventHandler(this.btnModeItem_Click);
            // 
            // lblDriveItem
            // 
            resources.ApplyResources(this.lblDriveItem, "lblDriveItem");
            this.lblDriveItem.Name = "lblDriveItem";
            // 
            // cmbDriveMode
            // 
            resources.ApplyResources(this.cmbDriveMode, "cmbDriveMode");
            this.cmbDriveMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDriveMode.FormattingEnabled = true;
            this.cmbDriveMode.Name = "cmbDriveMode";
            this.cmbDriveMode.SelectedIndexChanged += new System.EventHandler(this.cmbDriveMode_SelectedIndexChanged);
            // 
            // lblDriveMode
            // 
            resources.ApplyResources(this.lblDriveMode, "lblDriveMode");
            this.lblDriveMode.Name = "lblDriveMode";
            // 
            // cmbDrive
            // 
            resources.ApplyResources(this.cmbDrive, "cmbDrive");
            this.cmbDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDrive.FormattingEnabled = true;
            this.cmbDrive.Name = "cmbDrive";
            // 
            // lblDrive
            // 
            resources.ApplyResources(this.lblDrive, "lblDrive");
            this.lblDrive.Name = "lblDrive";
            // 
            // pnlContact
            // 
            resources.ApplyResources(this.pnlContact, "pnlContact");
            this.pnlContact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlContact.Controls.Add(this.cmbOnOff);
            this.pnlContact.Controls.Add(this.lblOnOff);
            this.pnlContact.Name = "pnlContact";
            // 
            // cmbOnOff
            // 
            resources.ApplyResources(this.cmbOnOff, "cmbOnOff");
            this.cmbOnOff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbOnOff.FormattingEnabled = true;
            this.cmbOnOff.Name = "cmbOnOff";
            // 
            // lblOnOff
            // 
            resources.ApplyResources(this.lblOnOff, "lblOnOff");
            this.lblOnOff.Name = "lblOnOff";
            // 
            // lblOutModel
            // 
            resources.ApplyResources(this.lblOutModel, "lblOutModel");
            this.lblOutModel.Name = "lblOutModel";
            // 
            // cmbSelOutModel
            // 
            resources.ApplyResources(this.cmbSelOutModel, "cmbSelOutModel");
            this.cmbSelOutModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbSelOutModel.FormattingEnabled = true;
            this.cmbSelOutModel.Name = "cmbSelOutModel";
            this.cmbSelOutModel.SelectedIndexChanged += new System.EventHandler(this.cmbSelOutModel_SelectedIndexChanged);
            // 
            // btnSelOutEquip
            // 
            resources.ApplyResources(this.btnSelOutEquip, "btnSelOutEquip");
            this.btnSelOutEquip.Name = "btnSelOutEquip";
            this.btnSelOutEquip.UseVisualStyleBackColor = true;
            this.btnSelOutEquip.Click += new System.EventHandler(this.btnSelEquip_Click);
            // 
            // uctOneVal
            // 
            resources.ApplyResources(this.uctOneVal, "uctOneVal");
            this.uctOneVal.Name = "uctOneVal";
            // 
            // uctTwoValHeat
            // 
            resources.ApplyResources(this.uctTwoValHeat, "uctTwoValHeat");
            this.uctTwoValHeat.Name = "uctTwoValHeat";
            // 
            // uctTwoValCool
            // 
            resources.ApplyResources(this.uctTwoValCool, "uctTwoValCool");
            this.uctTwoValCool.Name = "uctTwoValCool";
            // 
            // dlgInterLockDetail
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.pnlOutput);
            this.Controls.Add(this.pnlInput);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgInterLockDetail";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgInterLockDetail_Load);
            this.pnlInCond.ResumeLayout(false);
            this.pnlInCond2.ResumeLayout(false);
            this.pnlInCond2.PerformLayout();
            this.pnlInCond1.ResumeLayout(false);
            this.pnlInCond1.PerformLayout();
            this.pnlInput.ResumeLayout(false);
            this.pnlInput.PerformLayout();
            this.pnlOutput.ResumeLayout(false);
            this.pnlOutput.PerformLayout();
            this.pnlOutMove.ResumeLayout(false);
            this.pnlGroup.ResumeLayout(false);
            this.pnlGroup.PerformLayout();
            this.pnlAirDirection.ResumeLayout(false);
            this.pnlAirDirection.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picAirDirection)).EndInit();
            this.pnlFanSpeed.ResumeLayout(false);
            this.pnlFanSpeed.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.picFanSpeed)).EndInit();
            this.grbSetTempOneValue.ResumeLayout(false);
            this.grbSetTempOneValue.PerformLayout();
            this.grbSetTempTwoValue.ResumeLayout(false);
            this.grbSetTempTwoValue.PerformLayout();
            this.grbOpeStop.ResumeLayout(false);
            this.grbOpeStop.PerformLayout();
            this.pnlSetTempItem.ResumeLayout(false);
            this.pnlSetTempItem.PerformLayout();
            this.pnlModeItem.ResumeLayout(false);
            this.pnlModeItem.PerformLayout();
            this.pnlContact.ResumeLayout(false);
            this.pnlContact.PerformLayout();
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.Label lblInKind;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnDriveItem;
        private System.Windows.Forms.ComboBox cmbSelInKind;
        private System.Windows.Forms.Panel pnlInCond;
        private System.Windows.Forms.Panel pnlInCond1;
        private System.Windows.Forms.ComboBox cmbSelInCond1;
        private System.Windows.Forms.Label lblInCond1;
        private System.Windows.Forms.Panel pnlInCond2;
        private System.Windows.Forms.ComboBox cmbSelInCond2;
        private System.Windows.Forms.Label lblInCond2;
        private System.Windows.Forms.Button btnSelInEquip;
        private System.Windows.Forms.Panel pnlInput;
        private System.Windows.Forms.Panel pnlOutput;
        private System.Windows.Forms.Panel pnlOutMove;
        private System.Windows.Forms.Panel pnlContact;
        private System.Windows.Forms.ComboBox cmbOnOff;
        private System.Windows.Forms.Label lblOnOff;
        private System.Windows.Forms.Panel pnlGroup;
        private System.Windows.Forms.ComboBox cmbDrive;
        private System.Windows.Forms.Label lblDrive;
        private System.Windows.Forms.Label lblOutModel;
        private System.Windows.Forms.ComboBox cmbSelOutModel;
        private System.Windows.Forms.Button btnSelOutEquip;
        private System.Windows.Forms.ComboBox cmbDriveMode;
        private System.Windows.Forms.Label lblDriveMode;
        private System.Windows.Forms.Label lblDriveItem;
        private System.Windows.Forms.Label lblSetTempItem;
        private System.Windows.Forms.Button btnSetTempItem;
        private System.Windows.Forms.Label lblModeItem;
        private System.Windows.Forms.Button btnModeItem;
        private System.Windows.Forms.Label lblHeat;
        private System.Windows.Forms.Label lblCool;
        private System.Windows.Forms.Label lblAirDirection;
        private System.Windows.Forms.PictureBox picAirDirection;
        private System.Windows.Forms.Label lblFanSpeed;
        private System.Windows.Forms.PictureBox picFanSpeed;
        private System.Windows.Forms.Label lblOneValUnit;
        private System.Windows.Forms.Label lblHeatUnit;
        private System.Windows.Forms.Label lblCoolUnit;
        private System.Windows.Forms.Button btnDirectionDown;
        private System.Windows.Forms.Button btnDirectionUp;
        private System.Windows.Forms.Button btnSpeedDown;
        private System.Windows.Forms.Button btnSpeedUp;
        private System.Windows.Forms.ListView lsvInEquip;
        private System.Windows.Forms.ListView lsvOutEquip;
        private System.Windows.Forms.ColumnHeader colInNo;
        private System.Windows.Forms.ColumnHeader colInName;
        private System.Windows.Forms.ColumnHeader colOutNo;
        private System.Windows.Forms.ColumnHeader colOutName;
        private System.Windows.Forms.GroupBox grbOpeStop;
        private System.Windows.Forms.GroupBox grbSetTempOneValue;
        private System.Windows.Forms.GroupBox grbSetTempTwoValue;
        private ISTool.GUI.Forms.Controls.uctTempInput uctOneVal;
        private ISTool.GUI.Forms.Controls.uctTempInput uctTwoValHeat;
        private ISTool.GUI.Forms.Controls.uctTempInput uctTwoValCool;
        private System.Windows.Forms.Panel pnlAirDirection;
        private System.Windows.Forms.Panel pnlFanSpeed;
        private System.Windows.Forms.Panel pnlSetTempItem;
        private System.Windows.Forms.Panel pnlModeItem;
    }
}

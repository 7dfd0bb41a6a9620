namespace ISTool.GUI.Forms
{
    partial class dlgAhc
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgAhc));
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.lblAhc = new System.Windows.Forms.Label();
            this.lblAddress = new System.Windows.Forms.Label();
            this.grpInput = new System.Windows.Forms.GroupBox();
            this.txt_AI_8 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_7 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_6 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_5 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AI_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EI_4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EI_3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EI_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EI_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_15 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_14 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_13 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_12 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_11 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_10 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_9 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_8 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_7 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_6 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_5 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DI_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblAI8 = new System.Windows.Forms.Label();
            this.lblAI7 = new System.Windows.Forms.Label();
            this.lblAI6 = new System.Windows.Forms.Label();
            this.lblAI5 = new System.Windows.Forms.Label();
            this.lblAI4 = new System.Windows.Forms.Label();
            this.lblAI3 = new System.Windows.Forms.Label();
            this.lblAI2 = new System.Windows.Forms.Label();
            this.lblAI1 = new System.Windows.Forms.Label();
            this.lblEI4 = new System.Windows.Forms.Label();
            this.lblEI3 = new System.Windows.Forms.Label();
            this.lblEI2 = new System.Windows.Forms.Label();
            this.lblEI1 = new System.Windows.Forms.Label();
            this.lblDI15 = new System.Windows.Forms.Label();
            this.lblDI14 = new System.Windows.Forms.Label();
            this.lblDI13 = new System.Windows.Forms.Label();
            this.lblDI12 = new System.Windows.Forms.Label();
            this.lblDI11 = new System.Windows.Forms.Label();
            this.lblDI10 = new System.Windows.Forms.Label();
            this.lblDI9 = new System.Windows.Forms.Label();
            this.lblDI8 = new System.Windows.Forms.Label();
            this.lblDI7 = new System.Windows.Forms.Label();
            this.lblDI6 = new System.Windows.Forms.Label();
            this.lblDI5 = new System.Windows.Forms.Label();
            this.lblDI4 = new System.Windows.Forms.Label();
            this.lblDI3 = new System.Windows.Forms.Label();
            this.lblDI2 = new System.Windows.Forms.Label();
            this.lblDI1 = new System.Windows.Forms.Label();
            this.grpOutput = new System.Windows.Forms.GroupBox();
            this.txt_AO_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_AO_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EO_4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EO_3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EO_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_EO_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_9 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_8 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_7 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_6 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_5 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_4 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_3 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_2 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.txt_DO_1 = new ISTool.GUI.Forms.Controls.FormatTextBox();
            this.lblAO2 = new System.Windows.Forms.Label();
            this.lblAO1 = new System.Windows.Forms.Label();
            this.lblEO4 = new System.Windows.Forms.Label();
            this.lblEO3 = new System.Windows.Forms.Label();
            this.lblEO2 = new System.Windows.Forms.Label();
            this.lblEO1 = new System.Windows.Forms.Label();
            this.lblDO9 = new System.Windows.Forms.Label();
            this.lblDO8 = new System.Windows.Forms.Label();
            this.lblDO7 = new System.Windows.Forms.Label();
            this.lblDO6 = new System.Windows.Forms.Label();
            this.lblDO5 = new System.Windows.Forms.Label();
            this.lblDO4 = new System.Windows.Forms.Label();
            this.lblDO3 = new System.Windows.Forms.Label();
            this.lblDO2 = new System.Windows.Forms.Label();
            this.lblDO1 = new System.Windows.Forms.Label();
            this.grpInput.SuspendLayout();
            this.grpOutput.SuspendLayout();
            this.SuspendLayout();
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
            // lblAhc
            // 
            resources.ApplyResources(this.lblAhc, "lblAhc");
            this.lblAhc.Name = "lblAhc";
            // 
            // lblAddress
            // 
            resources.ApplyResources(this.lblAddress, "lblAddress");
            this.lblAddress.Name = "lblAddress";
            // 
            // grpInput
            // 
            resources.ApplyResources(this.grpInput, "grpInput");
            this.grpInput.Controls.Add(this.txt_AI_8);
            this.grpInput.Controls.Add(this.txt_AI_7);
            this.grpInput.Controls.Add(this.txt_AI_6);
            this.grpInput.Controls.Add(this.txt_AI_5);
            this.grpInput.Controls.Add(this.txt_AI_4);
            this.grpInput.Controls.Add(this.txt_AI_3);
            this.grpInput.Controls.Add(this.txt_AI_2);
            this.grpInput.Controls.Add(this.txt_AI_1);
            this.grpInput.Controls.Add(this.txt_EI_4);
            this.grpInput.Controls.Add(this.txt_EI_3);
            this.grpInput.Controls.Add(this.txt_EI_2);
            this.grpInput.Controls.Add(this.txt_EI_1);
            this.grpInput.Controls.Add(this.txt_DI_15);
            this.grpInput.Controls.Add(this.txt_DI_14);
            this.grpInput.Controls.Add(this.txt_DI_13);
            this.grpInput.Controls.Add(this.txt_DI_12);
            this.grpInput.Controls.Add(this.txt_DI_11);
            this.grpInput.Controls.Add(this.txt_DI_10);
            this.grpInput.Controls.Add(this.txt_DI_9);
            this.grpInput.Controls.Add(this.txt_DI_8);
            this.grpInput.Controls.Add(this.txt_DI_7);
            this.grpInput.Controls.Add(this.txt_DI_6);
            this.grpInput.Controls.Add(this.txt_DI_5);
            this.grpInput.Controls.Add(this.txt_DI_4);
            this.grpInput.Controls.Add(this.txt_DI_3);
            this.grpInput.Controls.Add(this.txt_DI_2);
            this.grpInput.Controls.Add(this.txt_DI_1);
            this.grpInput.Controls.Add(this.lblAI8);
            this.grpInput.Controls.Add(this.lblAI7);
            this.grpInput.Controls.Add(this.lblAI6);
            this.grpInput.Controls.Add(this.lblAI5);
            this.grpInput.Controls.Add(this.lblAI4);
            this.grpInput.Controls.Add(this.lblAI3);
            this.grpInput.Controls.Add(this.lblAI2);
            this.grpInput.Controls.Add(this.lblAI1);
            this.grpInput.Controls.Add(this.lblEI4);
            this.grpInput.Controls.Add(this.lblEI3);
            this.grpInput.Controls.Add(this.lblEI2);
            this.grpInput.Controls.Add(this.lblEI1);
            this.grpInput.Controls.Add(this.lblDI15);
            this.grpInput.Controls.Add(this.lblDI14);
            this.grpInput.Controls.Add(this.lblDI13);
            this.grpInput.Controls.Add(this.lblDI12);
            this.grpInput.Controls.Add(this.lblDI11);
            this.grpInput.Controls.Add(this.lblDI10);
            this.grpInput.Controls.Add(this.lblDI9);
            this.grpInput.Controls.Add(this.lblDI8);
            this.grpInput.Controls.Add(this.lblDI7);
            this.grpInput.Controls.Add(this.lblDI6);
            this.grpInput.Controls.Add(this.lblDI5);
            this.grpInput.Controls.Add(this.lblDI4);
            this.grpInput.Controls.Add(this.lblDI3);
            this.grpInput.Controls.Add(this.lblDI2);
            this.grpInput.Controls.Add(this.lblDI1);
            this.grpInput.Name = "grpInput";
            this.grpInput.TabStop = false;
            // 
            // txt_AI_8
            // 
            resources.ApplyResources(this.txt_AI_8, "txt_AI_8");
            this.txt_AI_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_8.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_8.Name = "txt_AI_8";
            // 
            // txt_AI_7
            // 
            resources.ApplyResources(this.txt_AI_7, "txt_AI_7");
            this.txt_AI_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_7.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_7.Name = "txt_AI_7";
            // 
            // txt_AI_6
            // 
            resources.ApplyResources(this.txt_AI_6, "txt_AI_6");
            this.txt_AI_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_6.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_6.Name = "txt_AI_6";
            // 
            // txt_AI_5
            // 
            resources.ApplyResources(this.txt_AI_5, "txt_AI_5");
            this.txt_AI_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_5.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_5.Name = "txt_AI_5";
            // 
            // txt_AI_4
            // 
            resources.ApplyResources(this.txt_AI_4, "txt_AI_4");
            this.txt_AI_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_4.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_4.Name = "txt_AI_4";
            // 
            // txt_AI_3
            // 
            resources.ApplyResources(this.txt_AI_3, "txt_AI_3");
            this.txt_AI_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_3.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_3.Name = "txt_AI_3";
            // 
            // txt_AI_2
            // 
            resources.ApplyResources(this.txt_AI_2, "txt_AI_2");
            this.txt_AI_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_2.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_2.Name = "txt_AI_2";
            // 
            // txt_AI_1
            // 
            resources.ApplyResources(this.txt_AI_1, "txt_AI_1");
            this.txt_AI_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AI_1.InputFormat = "^[^<>&\"']*$";
            this.txt_AI_1.Name = "txt_AI_1";
            // 
            // txt_EI_4
            // 
            resources.ApplyResources(this.txt_EI_4, "txt_EI_4");
            this.txt_EI_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EI_4.InputFormat = "^[^<>&\"']*$";
            this.txt_EI_4.Name = "txt_EI_4";
            // 
            // txt_EI_3
            // 
            resources.ApplyResources(this.txt_EI_3, "txt_EI_3");
            this.txt_EI_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EI_3.InputFormat = "^[^<>&\"']*$";
            this.txt_EI_3.Name = "txt_EI_3";
            // 
            // txt_EI_2
            // 
            resources.ApplyResources(this.txt_EI_2, "txt_EI_2");
            this.txt_EI_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EI_2.InputFormat = "^[^<>&\"']*$";
            this.txt_EI_2.Name = "txt_EI_2";
            // 
            // txt_EI_1
            // 
            resources.ApplyResources(this.txt_EI_1, "txt_EI_1");
            this.txt_EI_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EI_1.InputFormat = "^[^<>&\"']*$";
            this.txt_EI_1.Name = "txt_EI_1";
            // 
            // txt_DI_15
            // 
            resources.ApplyResources(this.txt_DI_15, "txt_DI_15");
            this.txt_DI_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_15.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_15.Name = "txt_DI_15";
            // 
            // txt_DI_14
            // 
            resources.ApplyResources(this.txt_DI_14, "txt_DI_14");
            this.txt_DI_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_14.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_14.Name = "txt_DI_14";
            // 
            // txt_DI_13
            // 
            resources.ApplyResources(this.txt_DI_13, "txt_DI_13");
            this.txt_DI_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_13.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_13.Name = "txt_DI_13";
            // 
            // txt_DI_12
            // 
            resources.ApplyResources(this.txt_DI_12, "txt_DI_12");
            this.txt_DI_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_12.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_12.Name = "txt_DI_12";
            // 
            // txt_DI_11
            // 
            resources.ApplyResources(this.txt_DI_11, "txt_DI_11");
            this.txt_DI_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_11.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_11.Name = "txt_DI_11";
            // 
            // txt_DI_10
            // 
            resources.ApplyResources(this.txt_DI_10, "txt_DI_10");
            this.txt_DI_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_10.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_10.Name = "txt_DI_10";
            // 
            // txt_DI_9
            // 
            resources.ApplyResources(this.txt_DI_9, "txt_DI_9");
            this.txt_DI_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_9.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_9.Name = "txt_DI_9";
            // 
            // txt_DI_8
            // 
            resources.ApplyResources(this.txt_DI_8, "txt_DI_8");
            this.txt_DI_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_8.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_8.Name = "txt_DI_8";
            // 
            // txt_DI_7
            // 
            resources.ApplyResources(this.txt_DI_7, "txt_DI_7");
            this.txt_DI_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_7.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_7.Name = "txt_DI_7";
            // 
            // txt_DI_6
            // 
            resources.ApplyResources(this.txt_DI_6, "txt_DI_6");
            this.txt_DI_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_6.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_6.Name = "txt_DI_6";
            // 
            // txt_DI_5
            // 
            resources.ApplyResources(this.txt_DI_5, "txt_DI_5");
            this.txt_DI_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_5.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_5.Name = "txt_DI_5";
            // 
            // txt_DI_4
            // 
            resources.ApplyResources(this.txt_DI_4, "txt_DI_4");
            this.txt_DI_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_4.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_4.Name = "txt_DI_4";
            // 
            // txt_DI_3
            // 
            resources.ApplyResources(this.txt_DI_3, "txt_DI_3");
            this.txt_DI_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_3.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_3.Name = "txt_DI_3";
            // 
            // txt_DI_2
            // 
            resources.ApplyResources(this.txt_DI_2, "txt_DI_2");
            this.txt_DI_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_2.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_2.Name = "txt_DI_2";
            // 
            // txt_DI_1
            // 
            resources.ApplyResources(this.txt_DI_1, "txt_DI_1");
            this.txt_DI_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DI_1.InputFormat = "^[^<>&\"']*$";
            this.txt_DI_1.Name = "txt_DI_1";
            // 
            // lblAI8
            // 
            resources.ApplyResources(this.lblAI8, "lblAI8");
            this.lblAI8.Name = "lblAI8";
            // 
            // lblAI7
            // 
            resources.ApplyResources(this.lblAI7, "lblAI7");
            this.lblAI7.Name = "lblAI7";
            // 
            // lblAI6
            // 
            resources.ApplyResources(this.lblAI6, "lblAI6");
            this.lblAI6.Name = "lblAI6";
            // 
            // lblAI5
            // 
            resources.ApplyResources(this.lblAI5, "lblAI5");
            this.lblAI5.Name = "lblAI5";
            // 
            // lblAI4
            // 
            resources.ApplyResources(this.lblAI4, "lblAI4");
            this.lblAI4.Name = "lblAI4";
            // 
            // lblAI3
            // 
            resources.ApplyResources(this.lblAI3, "lblAI3");
            this.lblAI3.Name = "lblAI3";
            // 
            // lblAI2
            // 
            resources.ApplyResources(this.lblAI2, "lblAI2");
            this.lblAI2.Name = "lblAI2";
            // 
            // lblAI1
            // 
            resources.ApplyResources(this.lblAI1, "lblAI1");
            this.lblAI1.Name = "lblAI1";
            // 
            // lblEI4
            // 
            resources.ApplyResources(this.lblEI4, "lblEI4");
            this.lblEI4.Name = "lblEI4";
            // 
            // lblEI3
            // 
            resources.ApplyResources(this.lblEI3, "lblEI3");
            this.lblEI3.Name = "lblEI3";
            // 
            // lblEI2
            // 
            resources.ApplyResources(this.lblEI2, "lblEI2");
            this.lblEI2.Name = "lblEI2";
            // 
            // lblEI1
            // 
            resources.ApplyResources(this.lblEI1, "lblEI1");
            this.lblEI1.Name = "lblEI1";
            // 
            // lblDI15
            // 
            resources.ApplyResources(this.lblDI15, "lblDI15");
            this.lblDI15.Name = "lblDI15";
            // 
            // lblDI14
            // 
            resources.ApplyResources(this.lblDI14, "lblDI14");
            this.lblDI14.Name = "lblDI14";
            // 
            // lblDI13
            // 
            resources.ApplyResources(this.lblDI13, "lblDI13");
            this.lblDI13.Name = "lblDI13";
            // 
            // lblDI12
            // 
            resources.ApplyResources(this.lblDI12, "lblDI12");
            this.lblDI12.Name = "lblDI12";
            // 
            // lblDI11
            // 
            resources.ApplyResources(this.lblDI11, "lblDI11");
            this.lblDI11.Name = "lblDI11";
            // 
            // lblDI10
            // 
            resources.ApplyResources(this.lblDI10, "lblDI10");
            this.lblDI10.Name = "lblDI10";
            // 
            // lblDI9
            // 
            resources.ApplyResources(this.lblDI9, "lblDI9");
            this.lblDI9.Name = "lblDI9";
            // 
            // lblDI8
            // 
            resources.ApplyResources(this.lblDI8, "lblDI8");
            this.lblDI8.Name = "lblDI8";
            // 
            // lblDI7
            // 
            resources.ApplyResources(this.lblDI7, "lblDI7");
            this.lblDI7.Name = "lblDI7";
            // 
            // lblDI6
            // 
            resources.ApplyResources(this.lblDI6, "lblDI6");
            this.lblDI6.Name = "lblDI6";
            // 
            // lblDI5
            // 
            resources.ApplyResources(this.lblDI5, "lblDI5");
            this.lblDI5.Name = "lblDI5";
            // 
            // lblDI4
            // 
            resources.ApplyResources(this.lblDI4, "lblDI4");
            this.lblDI4.Name = "lblDI4";
            // 
            // lblDI3
            // 
            resources.ApplyResources(this.lblDI3, "lblDI3");
            this.lblDI3.Name = "lblDI3";
            // 
            // lblDI2
            // 
            resources.ApplyResources(this.lblDI2, "lblDI2");
            this.lblDI2.Name = "lblDI2";
            // 
            // lblDI1
            // 
            resources.ApplyResources(this.lblDI1, "lblDI1");
            this.lblDI1.Name = "lblDI1";
            // 
            // grpOutput
            // 
            resources.ApplyResources(this.grpOutput, "grpOutput");
            this.grpOutput.Controls.Add(this.txt_AO_2);
            this.grpOutput.Controls.Add(this.txt_AO_1);
            this.grpOutput.Controls.Add(this.txt_EO_4);
            this.grpOutput.Controls.Add(this.txt_EO_3);
            this.grpOutput.Controls.Add(this.txt_EO_2);
            this.grpOutput.Controls.Add(this.txt_EO_1);
            this.grpOutput.Controls.Add(this.txt_DO_9);
            this.grpOutput.Controls.Add(this.txt_DO_8);
            this.grpOutput.Controls.Add(this.txt_DO_7);
            this.grpOutput.Controls.Add(this.txt_DO_6);
            this.grpOutput.Controls.Add(this.txt_DO_5);
            this.grpOutput.Controls.Add(this.txt_DO_4);
            this.grpOutput.Controls.Add(this.txt_DO_3);
            this.grpOutput.Controls.Add(this.txt_DO_2);
            this.grpOutput.Controls.Add(this.txt_DO_1);
            this.grpOutput.Controls.Add(this.lblAO2);
            this.grpOutput.Controls.Add(this.lblAO1);
            this.grpOutput.Controls.Add(this.lblEO4);
            this.grpOutput.Controls.Add(this.lblEO3);
            this.grpOutput.Controls.Add(this.lblEO2);
            this.grpOutput.Controls.Add(this.lblEO1);
            this.grpOutput.Controls.Add(this.lblDO9);
            this.grpOutput.Controls.Add(this.lblDO8);
            this.grpOutput.Controls.Add(this.lblDO7);
            this.grpOutput.Controls.Add(this.lblDO6);
            this.grpOutput.Controls.Add(this.lblDO5);
            this.grpOutput.Controls.Add(this.lblDO4);
            this.grpOutput.Controls.Add(this.lblDO3);
            this.grpOutput.Controls.Add(this.lblDO2);
            this.grpOutput.Controls.Add(this.lblDO1);
            this.grpOutput.Name = "grpOutput";
            this.grpOutput.TabStop = false;
            // 
            // txt_AO_2
            // 
            resources.ApplyResources(this.txt_AO_2, "txt_AO_2");
            this.txt_AO_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AO_2.InputFormat = "^[^<>&\"']*$";
            this.txt_AO_2.Name = "txt_AO_2";
            // 
            // txt_AO_1
            // 
            resources.ApplyResources(this.txt_AO_1, "txt_AO_1");
            this.txt_AO_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_AO_1.InputFormat = "^[^<>&\"']*$";
            this.txt_AO_1.Name = "txt_AO_1";
            // 
            // txt_EO_4
            // 
            resources.ApplyResources(this.txt_EO_4, "txt_EO_4");
            this.txt_EO_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EO_4.InputFormat = "^[^<>&\"']*$";
            this.txt_EO_4.Name = "txt_EO_4";
            // 
            // txt_EO_3
            // 
            resources.ApplyResources(this.txt_EO_3, "txt_EO_3");
            this.txt_EO_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EO_3.InputFormat = "^[^<>&\"']*$";
            this.txt_EO_3.Name = "txt_EO_3";
            // 
            // txt_EO_2
            // 
            resources.ApplyResources(this.txt_EO_2, "txt_EO_2");
            this.txt_EO_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EO_2.InputFormat = "^[^<>&\"']*$";
            this.txt_EO_2.Name = "txt_EO_2";
            // 
            // txt_EO_1
            // 
            resources.ApplyResources(this.txt_EO_1, "txt_EO_1");
            this.txt_EO_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_EO_1.InputFormat = "^[^<>&\"']*$";
            this.txt_EO_1.Name = "txt_EO_1";
            // 
            // txt_DO_9
            // 
            resources.ApplyResources(this.txt_DO_9, "txt_DO_9");
            this.txt_DO_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_9.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_9.Name = "txt_DO_9";
            // 
            // txt_DO_8
            // 
            resources.ApplyResources(this.txt_DO_8, "txt_DO_8");
            this.txt_DO_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_8.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_8.Name = "txt_DO_8";
            // 
            // txt_DO_7
            // 
            resources.ApplyResources(this.txt_DO_7, "txt_DO_7");
            this.txt_DO_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_7.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_7.Name = "txt_DO_7";
            // 
            // txt_DO_6
            // 
            resources.ApplyResources(this.txt_DO_6, "txt_DO_6");
            this.txt_DO_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_6.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_6.Name = "txt_DO_6";
            // 
            // txt_DO_5
            // 
            resources.ApplyResources(this.txt_DO_5, "txt_DO_5");
            this.txt_DO_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_5.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_5.Name = "txt_DO_5";
            // 
            // txt_DO_4
            // 
            resources.ApplyResources(this.txt_DO_4, "txt_DO_4");
            this.txt_DO_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_4.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_4.Name = "txt_DO_4";
            // 
            // txt_DO_3
            // 
            resources.ApplyResources(this.txt_DO_3, "txt_DO_3");
            this.txt_DO_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_3.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_3.Name = "txt_DO_3";
            // 
            // txt_DO_2
            // 
            resources.ApplyResources(this.txt_DO_2, "txt_DO_2");
            this.txt_DO_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_2.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_2.Name = "txt_DO_2";
            // 
            // txt_DO_1
            // 
            resources.ApplyResources(this.txt_DO_1, "txt_DO_1");
            this.txt_DO_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txt_DO_1.InputFormat = "^[^<>&\"']*$";
            this.txt_DO_1.Name = "txt_DO_1";
            // 
            // lblAO2
            // 
            resources.ApplyResources(this.lblAO2, "lblAO2");
            this.lblAO2.Name = "lblAO2";
            // 
            // lblAO1
            // 
            resources.ApplyResources(this.lblAO1, "lblAO1");
            this.lblAO1.Name = "lblAO1";
            // 
            // lblEO4
            // 
            resources.ApplyResources(this.lblEO4, "lblEO4");
            this.lblEO4.Name = "lblEO4";
            // 
            // lblEO3
            // 
            resources.ApplyResources(this.lblEO3, "lblEO3");
            this.lblEO3.Name = "lblEO3";
            // 
            // lblEO2
            // 
            resources.ApplyResources(this.lblEO2, "lblEO2");
            this.lblEO2.Name = "lblEO2";
            // 
            // lblEO1
            // 
            resources.ApplyResources(this.lblEO1, "lblEO1");
            this.lblEO1.Name = "lblEO1";
            // 
            // lblDO9
            // 
            resources.ApplyResources(this.lblDO9, "lblDO9");
            this.lblDO9.Name = "lblDO9";
            // 
            // lblDO8
            // 
            resources.ApplyResources(this.lblDO8, "lblDO8");
            this.lblDO8.Name = "lblDO8";
            // 
            // lblDO7
            // 
            resources.ApplyResources(this.lblDO7, "lblDO7");
            this.lblDO7.Name = "lblDO7";
            // 
            // lblDO6
            // 
            resources.ApplyResources(this.lblDO6, "lblDO6");
            this.lblDO6.Name = "lblDO6";
            // 
            // lblDO5
            // 
            resources.ApplyResources(this.lblDO5, "lblDO5");
            this.lblDO5.Name = "lblDO5";
            // 
            // lblDO4
            // 
            resources.ApplyResources(this.lblDO4, "lblDO4");
            this.lblDO4.Name = "lblDO4";
            // 
            // lblDO3
            // 
            resources.ApplyResources(this.lblDO3, "lblDO3");
            this.lblDO3.Name = "lblDO3";
            // 
            // lblDO2
            // 
            resources.ApplyResources(this.lblDO2, "lblDO2");
            this.lblDO2.Name = "lblDO2";
            // 
            // lblDO1
            // 
            resources.ApplyResources(this.lblDO1, "lblDO1");
            this.lblDO1.Name = "lblDO1";
            // 
            // dlgAhc
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.grpOutput);
            this.Controls.Add(this.grpInput);
            this.Controls.Add(this.lblAddress);
            this.Controls.Add(this.lblAhc);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgAhc";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgAhc_Load);
            this.grpInput.ResumeLayout(false);
            this.grpInput.PerformLayout();
            this.grpOutput.ResumeLayout(false);
            this.grpOutput.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Label lblAhc;
        private System.Windows.Forms.Label lblAddress;
        private System.Windows.Forms.GroupBox grpInput;
        private System.Windows.Forms.Label lblAI8;
        private System.Windows.Forms.Label lblAI7;
        private System.Windows.Forms.Label lblAI6;
        private System.Windows.Forms.Label lblAI5;
        private System.Windows.Forms.Label lblAI4;
        private System.Windows.Forms.Label lblAI3;
        private System.Windows.Forms.Label lblAI2;
        private System.Windows.Forms.Label lblAI1;
        private System.Windows.Forms.Label lblEI4;
        private System.Windows.Forms.Label lblEI3;
        private System.Windows.Forms.Label lblEI2;
        private System.Windows.Forms.Label lblEI1;
        private System.Windows.Forms.Label lblDI15;
        private System.Windows.Forms.Label lblDI14;
        private System.Windows.Forms.Label lblDI13;
        private System.Windows.Forms.Label lblDI12;
        private System.Windows.Forms.Label lblDI11;
        private System.Windows.Forms.Label lblDI10;
        private System.Windows.Forms.Label lblDI9;
        private System.Windows.Forms.Label lblDI8;
        private System.Windows.Forms.Label lblDI7;
        private System.Windows.Forms.Label lblDI6;
        private System.Windows.Forms.Label lblDI5;
        private System.Windows.Forms.Label lblDI4;
        private System.Windows.Forms.Label lblDI3;
        private System.Windows.Forms.Label lblDI2;
        private System.Windows.Forms.Label lblDI1;
        private System.Windows.Forms.GroupBox grpOutput;
        private System.Windows.Forms.Label lblAO2;
        private System.Windows.Forms.Label lblAO1;
        private System.Windows.Forms.Label lblEO4;
        private System.Windows.Forms.Label lblEO3;
        private System.Windows.Forms.Label lblEO2;
        private System.Windows.Forms.Label lblEO1;
        private System.Windows.Forms.Label lblDO9;
        private System.Windows.Forms.Label lblDO8;
        private System.Windows.Forms.Label lblDO7;
        private System.Windows.Forms.Label lblDO6;
        private System.Windows.Forms.Label lblDO5;
        private System.Windows.Forms.Label lblDO4;
        private System.Windows.Forms.Label lblDO3;
        private System.Windows.Forms.Label lblDO2;
        private System.Windows.Forms.Label lblDO1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_8;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_7;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_6;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_5;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AI_1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EI_4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EI_3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EI_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EI_1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_15;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_14;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_13;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_12;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_11;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_10;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_9;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_8;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_7;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_6;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_5;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DI_1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AO_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_AO_1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EO_4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EO_3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EO_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_EO_1;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_9;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_8;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_7;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_6;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_5;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_4;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_3;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_2;
        private ISTool.GUI.Forms.Controls.FormatTextBox txt_DO_1;
    }
}

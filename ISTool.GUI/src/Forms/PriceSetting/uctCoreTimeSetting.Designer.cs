namespace ISTool.GUI.Forms.PriceSetting
{
    partial class uctCoreTimeSetting
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctCoreTimeSetting));
            this.pnlPriceSetting = new System.Windows.Forms.Panel();
            this.uctTimeBarControl7 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl6 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl5 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl4 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl3 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl2 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.uctTimeBarControl1 = new ISTool.GUI.Forms.PriceSetting.uctTimeBarControl();
            this.lblTwentyFour = new System.Windows.Forms.Label();
            this.lblEighteen = new System.Windows.Forms.Label();
            this.lblTwelve = new System.Windows.Forms.Label();
            this.lblSix = new System.Windows.Forms.Label();
            this.lblZero = new System.Windows.Forms.Label();
            this.btnCopy = new System.Windows.Forms.Button();
            this.pnlPriceSetting.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlPriceSetting
            // 
            resources.ApplyResources(this.pnlPriceSetting, "pnlPriceSetting");
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl7);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl6);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl5);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl4);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl3);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl2);
            this.pnlPriceSetting.Controls.Add(this.uctTimeBarControl1);
            this.pnlPriceSetting.Controls.Add(this.lblTwentyFour);
            this.pnlPriceSetting.Controls.Add(this.lblEighteen);
            this.pnlPriceSetting.Controls.Add(this.lblTwelve);
            this.pnlPriceSetting.Controls.Add(this.lblSix);
            this.pnlPriceSetting.Controls.Add(this.lblZero);
            this.pnlPriceSetting.Controls.Add(this.btnCopy);
            this.pnlPriceSetting.Name = "pnlPriceSetting";
            // 
            // uctTimeBarControl7
            // 
            resources.ApplyResources(this.uctTimeBarControl7, "uctTimeBarControl7");
            this.uctTimeBarControl7.Caption = "7";
            this.uctTimeBarControl7.Name = "uctTimeBarControl7";
            this.uctTimeBarControl7.TabStop = false;
            // 
            // uctTimeBarControl6
            // 
            resources.ApplyResources(this.uctTimeBarControl6, "uctTimeBarControl6");
            this.uctTimeBarControl6.Caption = "6";
            this.uctTimeBarControl6.Name = "uctTimeBarControl6";
            this.uctTimeBarControl6.TabStop = false;
            // 
            // uctTimeBarControl5
            // 
            resources.ApplyResources(this.uctTimeBarControl5, "uctTimeBarControl5");
            this.uctTimeBarControl5.Caption = "5";
            this.uctTimeBarControl5.Name = "uctTimeBarControl5";
            this.uctTimeBarControl5.TabStop = false;
            // 
            // uctTimeBarControl4
            // 
            resources.ApplyResources(this.uctTimeBarControl4, "uctTimeBarControl4");
            this.uctTimeBarControl4.Caption = "4";
            this.uctTimeBarControl4.Name = "uctTimeBarControl4";
            this.uctTimeBarControl4.TabStop = false;
            // 
            // uctTimeBarControl3
            // 
            resources.ApplyResources(this.uctTimeBarControl3, "uctTimeBarControl3");
            this.uctTimeBarControl3.Caption = "3";
            this.uctTimeBarControl3.Name = "uctTimeBarControl3";
            this.uctTimeBarControl3.TabStop = false;
            // 
            // uctTimeBarControl2
            // 
            resources.ApplyResources(this.uctTimeBarControl2, "uctTimeBarControl2");
            this.uctTimeBarControl2.Caption = "2";
            this.uctTimeBarControl2.Name = "uctTimeBarControl2";
            this.uctTimeBarControl2.TabStop = false;
            // 
            // uctTimeBarControl1
            // 
            resources.ApplyResources(this.uctTimeBarControl1, "uctTimeBarControl1");
            this.uctTimeBarControl1.Caption = "1";
            this.uctTimeBarControl1.Name = "uctTimeBarControl1";
            this.uctTimeBarControl1.TabStop = false;
            // 
            // lblTwentyFour
            // 
            resources.ApplyResources(this.lblTwentyFour, "lblTwentyFour");
            this.lblTwentyFour.Name = "lblTwentyFour";
            // 
            // lblEighteen
            // 
            resources.ApplyResources(this.lblEighteen, "lblEighteen");
            this.lblEighteen.Name = "lblEighteen";
            // 
            // lblTwelve
            // 
            resources.ApplyResources(this.lblTwelve, "lblTwelve");
            this.lblTwelve.Name = "lblTwelve";
            // 
            // lblSix
            // 
            resources.ApplyResources(this.lblSix, "lblSix");
            this.lblSix.Name = "lblSix";
            // 
            // lblZero
            // 
            resources.ApplyResources(this.lblZero, "lblZero");
            this.lblZero.Name = "lblZero";
            // 
            // btnCopy
            // 
            resources.ApplyResources(this.btnCopy, "btnCopy");
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.TabStop = false;
            this.btnCopy.UseVisualStyleBackColor = true;
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // uctCoreTimeSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.pnlPriceSetting);
            this.Name = "uctCoreTimeSetting";
            this.pnlPriceSetting.ResumeLayout(false);
            this.pnlPriceSetting.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Panel pnlPriceSetting;
        private System.Windows.Forms.Label lblTwentyFour;
        private System.Windows.Forms.Label lblEighteen;
        private System.Windows.Forms.Label lblTwelve;
        private System.Windows.Forms.Label lblSix;
        private System.Windows.Forms.Label lblZero;
        private System.Windows.Forms.Button btnCopy;
        private uctTimeBarControl uctTimeBarControl1;
        private uctTimeBarControl uctTimeBarControl7;
        private uctTimeBarControl uctTimeBarControl6;
        private uctTimeBarControl uctTimeBarControl5;
        private uctTimeBarControl uctTimeBarControl4;
        private uctTimeBarControl uctTimeBarControl3;
        private uctTimeBarControl uctTimeBarControl2;

    }
}

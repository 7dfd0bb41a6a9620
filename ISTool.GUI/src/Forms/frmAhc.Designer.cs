namespace ISTool.GUI.Forms
{
	partial class frmAhc
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージド リソースを破棄する場合は true</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmAhc));
			this.lblAhc = new System.Windows.Forms.Label();
			this.lblOutput = new System.Windows.Forms.Label();
			this.lblInput = new System.Windows.Forms.Label();
			this.flpAhc = new ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered(this.components);
			this.pnlContents.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlContents
			// 
			resources.ApplyResources(this.pnlContents, "pnlContents");
			this.pnlContents.Controls.Add(this.lblAhc);
			this.pnlContents.Controls.Add(this.lblInput);
			this.pnlContents.Controls.Add(this.lblOutput);
			this.pnlContents.Controls.Add(this.flpAhc);
			// 
			// btnDecision
			// 
			resources.ApplyResources(this.btnDecision, "btnDecision");
			// 
			// btnReturn
			// 
			resources.ApplyResources(this.btnReturn, "btnReturn");
			// 
			// lblSetTitle
			// 
			resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
			// 
			// btnAcquisition
			// 
			resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
			// 
			// lblAhc
			// 
			resources.ApplyResources(this.lblAhc, "lblAhc");
			this.lblAhc.Name = "lblAhc";
			// 
			// lblOutput
			// 
			resources.ApplyResources(this.lblOutput, "lblOutput");
			this.lblOutput.Name = "lblOutput";
			// 
			// lblInput
			// 
			resources.ApplyResources(this.lblInput, "lblInput");
			this.lblInput.Name = "lblInput";
			// 
			// flpAhc
			// 
			resources.ApplyResources(this.flpAhc, "flpAhc");
			this.flpAhc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.flpAhc.Name = "flpAhc";
			// 
			// frmAhc
			// 
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Name = "frmAhc";
			this.pnlContents.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		#endregion

		private System.Windows.Forms.Label lblOutput;
		private System.Windows.Forms.Label lblInput;
		private System.Windows.Forms.Label lblAhc;
		private ISTool.GUI.Forms.Controls.FlowLayoutPanel_DoubleBuffered flpAhc;
	}
}

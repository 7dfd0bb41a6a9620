namespace ISTool.GUI.Forms.Controls
{
    partial class InputVerificationTextBox
    {
        /// <summary> 
        /// 必要なデザイナ変数です。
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

        #region コンポーネント デザイナで生成されたコード

        /// <summary> 
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // InputVerificationTextBox
            // 
            this.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TextChanged += new System.EventHandler(this.InputVerificationTextBox_TextChanged);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.InputVerificationTextBox_KeyDown);
            this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.InputVerificationTextBox_MouseDown);
            this.ResumeLayout(false);

        }

        #endregion

    }
}

/*
 * Shows one drive-control unit as an address plus two channel controls, numbered 1 and 2. While
 * the address is unset both channels are disabled. Clicking the address label or picture raises
 * OnAddressSelected, so a handler can supply a new address or cancel. DispData binds an
 * MCtUnitData and shows it, and UpdateFormdata writes the address and channels back into it, so
 * DispData must run before UpdateFormdata or an address click. A channel's request to read its
 * current is passed upward with this unit's address added, or cancelled when there is no address.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using ISTool.GUI.FormData;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms.MCtSetting
{
    /// <summary>
    /// 駆動制御機器設定画面の機器表示用UserControl
    /// </summary>
    public class uctMCtUnitSetting : UserControl
    {
        #region Constructor
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctMCtUnitSetting()
        {
            this.InitializeComponent();
            this.picUnit.Image = ImageResource.Resources_Icon_Etc.MCtUnit;
            // Each channel's start-read event is routed through startGetCurrentValue, which adds
            // the unit address.
            foreach (var ch in this.Channels)
            {
                ch.StartGetCurrentValue += new EventHandler<uctMCtChSetting.StartGetCurrentValueEventArgs>(this.startGetCurrentValue);
            }
            // Starts with no address, which leaves the label empty and both channels disabled.
            this.updateAdr(null);
        }
        #endregion

        #region Field
        /// <summary>アドレス</summary>
        private Int32? m_address = null;

        /// <summary>FormData</summary>
        private MCtUnitData m_fdatUnit;
        #endregion

        #region Property
        /// <summary>チャンネル設定Controls</summary>
        public IEnumerable<uctMCtChSetting> Channels
        {
            get
            {
                // A new list is built on each call, always channel 1 then channel 2.
                return new List<uctMCtChSetting>() { this.uctMctChSetting1, this.uctMctChSetting2 };
            }
        }

        #endregion

        #region Event
        /// <summary>アドレス選択イベント</summary>
        public event EventHandler<uctMCtUnitSetting.AddressSelectedEventArgs> OnAddressSelected = delegate { };

        /// <summary>チャンネル電流取得開始イベント</summary>
        public event EventHandler<StartGetCurrentValueEventArgs> OnStartGetCurrentValue = delegate { };
        #endregion

        #region UI Event
        /// <summary>アドレス選択クリック時のイベント ハンドル</summary>
        private void mctAddress_Click(object sender, EventArgs e)
        {
            // The args start with the current address; a handler may replace Address, including
            // with null, or set Cancel.
            var args = new AddressSelectedEventArgs(this.m_address);
            this.OnAddressSelected(this, args);
            // When cancelled, the address, the display and the form data stay unchanged.
            if (args.Cancel)
            {
                return;
            }

            this.updateAdr(args.Address);
            // The new address is written to m_fdatUnit at once, so DispData must have bound it.
            this.UpdateFormdata();
        }
        #endregion

        #region Private method
        /// <summary>
        /// 数値表示更新
        /// </summary>
        private void updateAdr(Int32? adr)
        {
            this.m_address = adr;

            // A null address is shown as an empty label.
            if (this.m_address.HasValue)
            {
                this.lblAddress.Text = this.m_address.ToString();
            }
            else
            {
                this.lblAddress.Text = String.Empty;
            }

            foreach(var ch in this.Channels)
            {
                // Channels are enabled only while an address is set.
                if (!this.m_address.HasValue)
                {
                    ch.Enabled = false;
                }
                else
                {
                    ch.Enabled = true;
                }
            }
        }

        /// <summary>
        /// チャンネル電流値取得開始
        /// </summary>
        private void startGetCurrentValue(object sender, uctMCtChSetting.StartGetCurrentValueEventArgs e)
        {
            // Without an address the request is cancelled back to the channel, and no event is
            // raised upward.
            if (!this.m_address.HasValue)
            {
                e.Cancel = true;
                return;
            }

            // For example, unit address 3 and channel 2 give args with Address 3, Ch 2 and the
            // channel's own callback.
            var args = new StartGetCurrentValueEventArgs(this.m_address.Value, e.Ch, e.Callback);
            this.OnStartGetCurrentValue(this, args);
        }
        #endregion

        #region Public method
        /// <summary>
        /// FormData表示
        /// </summary>
        public void DispData(MCtUnitData unitData)
        {
            this.m_fdatUnit = unitData;
            this.updateAdr(unitData.Address);

            foreach (var ch in this.Channels)
            {
                // Only channels whose number is a key in the data are shown; the others keep their
                // previous display.
                if (this.m_fdatUnit.Channels.ContainsKey(ch.ChNo))
                {
                    ch.DispData(this.m_fdatUnit.Channels[ch.ChNo]);
                }
            }
        }

        /// <summary>
        /// FormData更新
        /// </summary>
        public void UpdateFormdata()
        {
            this.m_fdatUnit.Address = this.m_address;

            foreach (var ch in this.Channels)
            {
                ch.UpdateFormdata();
            }
        }

        /// <summary>
        /// 入力チェック
        /// </summary>
        public Boolean CheckInput()
        {
            // A unit with no address passes the check without checking its channels.
            if (!this.m_address.HasValue)
            {
                return true;
            }

            foreach (var ch in this.Channels)
            {
                // The first channel that fails stops the check and makes the result false.
                if (!ch.CheckInput())
                {
                    return false;
                }
            }

            return true;
        }
        #endregion

        #region チャンネル電流取得開始イベント用
        /// <summary>
        /// チャンネル電流取得開始イベント用 <see cref="EventArgs"/>
        /// </summary>
        public class StartGetCurrentValueEventArgs : EventArgs
        {
            /// <summary>アドレス</summary>
            public Int32 Address { get; private set; }

            /// <summary>チャンネル</summary>
            public Int32 Ch { get; private set; }

            /// <summary>取得完了時のコールバック</summary>
            public Action Callback { get; private set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            public StartGetCurrentValueEventArgs(Int32 address, Int32 ch, Action callback)
            {
                this.Address = address;
                this.Ch = ch;
                this.Callback = callback;
            }
        }
        #endregion

        #region アドレス選択イベント用
        /// <summary>
        /// アドレス選択イベント用 <see cref="CancelEventArgs"/>
        /// </summary>
        public class AddressSelectedEventArgs : CancelEventArgs
        {
            /// <summary>アドレス NULLは未指定</summary>
            public Int32? Address { get; set; }

            /// <summary>
            /// コンストラクタ
            /// </summary>
            public AddressSelectedEventArgs(Int32? address)
            {
                this.Address = address;
            }
        }
        #endregion

        #region Component Designer generated code
        /// <summary>必要なデザイナー変数</summary>
        private IContainer components = null;

        private Label lblAddress;
        private uctMCtChSetting uctMctChSetting2;
        private uctMCtChSetting uctMctChSetting1;
        private PictureBox picUnit;
        private Panel pnlUnit;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(uctMCtUnitSetting));
            this.lblAddress = new Label();
            this.picUnit = new PictureBox();
            this.pnlUnit = new Panel();
            this.uctMctChSetting2 = new uctMCtChSetting();
            this.uctMctChSetting1 = new uctMCtChSetting();
            ((ISupportInitialize)(this.picUnit)).BeginInit();
            this.pnlUnit.SuspendLayout();
            this.SuspendLayout();
            //
            // lblAddress
            //
            resources.ApplyResources(this.lblAddress, "lblAddress");
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Click += new EventHandler(this.mctAddress_Click);
            //
            // picUnit
            //
            resources.ApplyResources(this.picUnit, "picUnit");
            this.picUnit.Name = "picUnit";
            this.picUnit.TabStop = false;
            this.picUnit.Click += new EventHandler(this.mctAddress_Click);
            //
            // pnlUnit
            //
            resources.ApplyResources(this.pnlUnit, "pnlUnit");
            this.pnlUnit.BorderStyle = BorderStyle.FixedSingle;
            this.pnlUnit.Controls.Add(this.picUnit);
            this.pnlUnit.Controls.Add(this.uctMctChSetting2);
            this.pnlUnit.Controls.Add(this.uctMctChSetting1);
            this.pnlUnit.Controls.Add(this.lblAddress);
            this.pnlUnit.Name = "pnlUnit";
            //
            // uctMctChSetting2
            //
            resources.ApplyResources(this.uctMctChSetting2, "uctMctChSetting2");
            this.uctMctChSetting2.BackColor = Color.White;
            this.uctMctChSetting2.ChNo = 2;
            this.uctMctChSetting2.Name = "uctMctChSetting2";
            //
            // uctMctChSetting1
            //
            resources.ApplyResources(this.uctMctChSetting1, "uctMctChSetting1");
            this.uctMctChSetting1.BackColor = Color.White;
            this.uctMctChSetting1.ChNo = 1;
            this.uctMctChSetting1.Name = "uctMctChSetting1";
            //
            // uctMCtUnitSetting
            //
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = AutoScaleMode.Font;
            this.BackColor = Color.White;
            this.Controls.Add(this.pnlUnit);
            this.Name = "uctMCtUnitSetting";
            ((ISupportInitialize)(this.picUnit)).EndInit();
            this.pnlUnit.ResumeLayout(false);
            this.pnlUnit.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}

/*
 * A FlowLayoutPanel that paints composited to reduce flicker, asks for a vertical scroll bar and
 * no horizontal one when its window is created, and scrolls with the mouse wheel even while the
 * pointer is over one of its child controls. Each instance registers itself as an application-wide
 * message filter in its constructor and removes itself when disposed. PreFilterMessage then hands
 * any wheel message whose screen position lies inside the panel to the panel's own WndProc.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    public partial class FlowLayoutPanel_DoubleBuffered : FlowLayoutPanel, IMessageFilter
    {
        #region protected 関数

        /// <summary>
        /// ちらつきを防ぐためにDoublebufferを有効にする
        /// </summary>
        protected override CreateParams CreateParams
        {
            get
            {
                var cp = base.CreateParams;
                cp.ExStyle |= 0x02000000; // WS_EX_COMPOSITED
                cp.Style |= 0x00200000; //WS_VSCROLL
                cp.Style = cp.Style & ~0x00100000; //WS_HSCROLL
                return cp;
            }
        }
        #endregion


        #region public メソッド

        //デザイナのフォームにパネルを配置できるようにするコンストラクタ。
        //このコンストラクタを呼ばないと、デザイナでフォームに配置したパネルにスクロールバーが表示されない。
        public FlowLayoutPanel_DoubleBuffered(IContainer container) : this()
        {
            // Adding the panel to the form's component container means the container's disposal
            // also disposes the panel, which in turn unregisters the message filter.
            container.Add(this);
        }

        public FlowLayoutPanel_DoubleBuffered()
        {
            this.InitializeComponent();

            this.Disposed += FlowLayoutPanel_DoubleBuffered_Disposed;
            Application.AddMessageFilter(this);
        }

        private void FlowLayoutPanel_DoubleBuffered_Disposed(object sender, System.EventArgs e)
        {
            Application.RemoveMessageFilter(this);
        }

        /// <summary>
        /// ホイールでのスクロールを可能にする
        /// </summary>
        /// <param name="m"></param>
        /// <returns></returns>
        public bool PreFilterMessage(ref Message m)
        {
            if (this.IsDisposed || !this.Visible || !this.Enabled) { return false; }
            // A wheel message already addressed to the panel gets normal processing, so handling
            // it here as well would scroll twice.
            if (m.HWnd == this.Handle) { return false; }

            Form form = this.FindForm();
            if (form == null || !form.CanFocus) { return false; }

            if (m.Msg == 0x020A)
            {  //WM_MOUSEWHEEL
                // In WM_MOUSEWHEEL the low word of LParam is the screen X and the high word the
                // screen Y.
                int y = (short)(m.LParam.ToInt64() >> 16);
                // The casts to short keep negative coordinates on monitors left of or above the
                // primary one; LParam 0x0190FFF6 gives x = -10, y = 400.
                int x = (short)(m.LParam.ToInt64() & 0xFFFF);

                if (this.RectangleToScreen(this.ClientRectangle).Contains(x, y))
                {
                    // Returning true stops the child control under the pointer from also receiving
                    // this wheel message.
                    this.WndProc(ref m);
                    return true;
                }
            }

            return false;
        }

        public void ResetScrollPosition()
        {
            this.AutoScrollPosition = new Point(0, 0);
            this.VerticalScroll.Value = 0;

        }
        #endregion
    }
}

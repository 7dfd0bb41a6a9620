/*
 * A label that works as a toggle for an integer item. A click or double-click toggles either the
 * selected state or the red frame, depending on ChangeFramedOnClick. CheckCanSelect and
 * CheckCanDeselect can block a change. redraw turns the state into a background colour, and
 * OnPaint draws the frame.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// 選択式ラベル
    /// </summary>
    public class uctSelectionLabel : Label
    {
        /// <summary>
        /// Enabled is redeclared with new, so this flag only affects colour and whether the label
        /// can be selected; the base Control.Enabled is left as it is.
        /// </summary>
        protected bool m_enabled = true;
        protected bool m_selected;
        protected bool m_framed;

        public string TooltipText
        {
            get { return this.toolTip.GetToolTip(this); }
            set { this.toolTip.SetToolTip(this, value); }
        }

        public int Item { get; private set; }

        public uctSelectionLabel(int obj)
        {
            this.InitializeComponent();

            this.Item = obj;
            this.Text = obj.ToString();
            // The default checks allow every change until the caller replaces them.
            this.CheckCanSelect = a => { return true; };
            this.CheckCanDeselect = a => { return true; };
        }

        public new bool Enabled
        {
            get { return this.m_enabled; }
            set
            {
                this.m_enabled = value;
                this.redraw();
            }
        }

        public bool Selected
        {
            get { return this.m_selected; }
            set
            {
                this.m_selected = value;
                this.redraw();
            }
        }

        public bool Framed
        {
            get { return this.m_framed; }
            set
            {
                this.m_framed = value;
                this.redraw();
            }
        }

        public bool ChangeFramedOnClick { get; set; }

        public Func<int, bool> CheckCanSelect { get; set; }

        public Func<int, bool> CheckCanDeselect { get; set; }


        /// <summary>
        /// Colour order is selected (lime), then enabled (light gray), then disabled (dark gray).
        /// The frame does not change the colour, but Invalidate is needed so OnPaint redraws it.
        /// </summary>
        protected virtual void redraw()
        {
            if (this.m_selected)
            {
                this.BackColor = Color.Lime;
            }
            else if (this.m_enabled)
            {
                this.BackColor = Color.LightGray;
            }
            else
            {
                this.BackColor = Color.DarkGray;
            }
            this.Invalidate();
        }


        /// <summary>
        /// Works on the field passed by ref, whether selection or frame. Turning a flag off needs
        /// only CheckCanDeselect. Turning it on also needs the label to be enabled and
        /// CheckCanSelect to agree. A refused change returns without redrawing.
        /// </summary>
        private void toggle(ref bool value)
        {
            if (value)
            {
                if (!this.CheckCanDeselect(this.Item)) return;

                value = false;
            }
            else
            {
                if (!this.m_enabled) return;
                if (!this.CheckCanSelect(this.Item)) return;

                value = true;
            }
            this.redraw();
        }

        private void uctSelectionLabel_Click(object sender, EventArgs e)
        {
            if (this.ChangeFramedOnClick)
            {
                this.toggle(ref m_framed);
            }
            else
            {
                this.toggle(ref this.m_selected);
            }
        }

        private void uctSelectionLabel_DoubleClick(object sender, EventArgs e)
        {
            // A double-click goes through the same toggle path as a single click.
            this.uctSelectionLabel_Click(sender, e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            if (this.m_framed)
            {
                // A 4 px red pen traces the client rectangle while Framed is set.
                using (var p = new Pen(Color.Red, 4))
                {
                    e.Graphics.DrawRectangle(p, this.ClientRectangle);
                }
            }
        }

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
        /// The tooltip shows after 10 ms and stays for 10 seconds.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.SuspendLayout();
            // 
            // toolTip
            // 
            this.toolTip.AutoPopDelay = 10000;
            this.toolTip.InitialDelay = 10;
            this.toolTip.ReshowDelay = 10;
            // 
            // uctSelectionLabel
            // 
            this.BackColor = System.Drawing.Color.LightGray;
            this.Margin = new System.Windows.Forms.Padding(2, 3, 2, 3);
            this.MinimumSize = new System.Drawing.Size(23, 23);
            this.Size = new System.Drawing.Size(31, 23);
            this.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.Click += new System.EventHandler(this.uctSelectionLabel_Click);
            this.DoubleClick += new System.EventHandler(this.uctSelectionLabel_DoubleClick);
            this.ResumeLayout(false);

        }

        private System.ComponentModel.IContainer components;
        private ToolTip toolTip;

        #endregion
    }
}

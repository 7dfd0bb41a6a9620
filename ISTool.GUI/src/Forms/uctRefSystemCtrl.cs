/*
 * Draws one refrigerant system as a single row of unit icons and address texts on a panel, and
 * lets the user pick addresses by clicking an icon. DispData stores the RefSystemInfo and calls
 * drawData, which paints the outdoor, sub-outdoor, optional pump and indoor columns into a bitmap
 * placed by the pixel constants below. A click on an icon raises the matching selection event with
 * the current value. Unless a handler sets Cancel, the value it leaves in the event data is
 * written back into the info and the row is redrawn. AppSettings.EnablePumpUnit decides whether
 * the pump column exists, both when drawing and when hit testing.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

using CcModel;
using static ISTool.GUI.FormData.RefSystemData;
using ISTool.GUI.Resources;

namespace ISTool.GUI.Forms {

	public class uctRefSystemCtrl : UserControl {

		private RefSystemInfo m_fRefSystemInfo;
        /// <summary>
        /// Set once in the constructor and passed in every selection event so handlers know which
        /// system was clicked.
        /// </summary>
        public int RefSystemNo { get; private set; }

		private const int BORDER_SIZE = 1;
		private const int VERTICAL_MARGIN = 5;
		private const int HORIZONTAL_MARGIN = 5;

		private const int ICON_WIDTH = 45;
		private const int ICON_HEIGHT = 35;
		private const int STRING_OUTDOOR_WIDTH = 50;
		private const int ICON_OUTDOOR_LEFT = HORIZONTAL_MARGIN;
		/// <summary>
		/// Columns are chained left to right: each left edge is the previous edge plus a width plus
		/// the 5-pixel margin. With 45-pixel icons, the outdoor icon starts at 5, its address at 55
		/// and the divider at 110.
		/// </summary>
		private const int ADDR_OUTDOOR_LEFT = ICON_OUTDOOR_LEFT + ICON_WIDTH + HORIZONTAL_MARGIN;
		private const int VERTICAL_LINE_OUTDOOR_LEFT = ADDR_OUTDOOR_LEFT + STRING_OUTDOOR_WIDTH + HORIZONTAL_MARGIN;
		private const int STRING_SUBOUTDOOR_WIDTH =130;
		private const int ICON_SUBOUTDOOR_LEFT = VERTICAL_LINE_OUTDOOR_LEFT + HORIZONTAL_MARGIN;
		private const int ADDR_SUBOUTDOOR_LEFT = ICON_SUBOUTDOOR_LEFT + ICON_WIDTH + HORIZONTAL_MARGIN;
		private const int VERTICAL_LINE_SUBOUTDOOR_LEFT = ADDR_SUBOUTDOOR_LEFT + STRING_SUBOUTDOOR_WIDTH + HORIZONTAL_MARGIN;
		private const int STRING_PUMP_WIDTH = 70;
		/// <summary>
		/// Continuing the chain: sub-outdoor icon at 115, address at 165, divider at 300; pump icon
		/// at 305, address at 355, divider at 430; indoor icon at 435 and address at 485, whose
		/// 350-pixel text ends at 835, inside the 840-pixel panel.
		/// </summary>
		private const int ICON_PUMP_LEFT = VERTICAL_LINE_SUBOUTDOOR_LEFT + HORIZONTAL_MARGIN;
		private const int ADDR_PUMP_LEFT = ICON_PUMP_LEFT + ICON_WIDTH + HORIZONTAL_MARGIN;
		private const int VERTICAL_LINE_PUMP_LEFT = ADDR_PUMP_LEFT + STRING_PUMP_WIDTH + HORIZONTAL_MARGIN;
		private const int STRING_INDOOR_WIDTH = 350;
		private const int ICON_INDOOR_LEFT = VERTICAL_LINE_PUMP_LEFT + HORIZONTAL_MARGIN;
		private const int ADDR_INDOOR_LEFT = ICON_INDOOR_LEFT + ICON_WIDTH + HORIZONTAL_MARGIN;

		/// <summary>
		/// Without a pump column, the indoor column moves into its place: icon at 305, address at
		/// 355, and the wider 465-pixel text ends at 820.
		/// </summary>
		private const int STRING_INDOOR_WIDTH_PU_NONE = 465;
		private const int ICON_INDOOR_LEFT_PU_NONE = VERTICAL_LINE_SUBOUTDOOR_LEFT + HORIZONTAL_MARGIN;
		private const int ADDR_INDOOR_LEFT_PU_NONE = ICON_INDOOR_LEFT_PU_NONE + ICON_WIDTH + HORIZONTAL_MARGIN;

		private System.ComponentModel.IContainer components = null;
		private System.Windows.Forms.Panel pnlRs;

		/// <summary>
		/// アドレス選択されたときに発生するイベントハンドラです。
		/// </summary>
		public event EventHandler<OcSelectedEventArgs> OnOcSelected = (a, b) => { };
		/// <summary>
		/// Each selection event starts with an empty handler, so the Click methods raise them
		/// without a null check.
		/// </summary>
		public event EventHandler<OsSelectedEventArgs> OnOsSelected = (a, b) => { };
		public event EventHandler<PuSelectedEventArgs> OnPuSelected = (a, b) => { };
		public event EventHandler<IcSelectedEventArgs> OnIcSelected = (a, b) => { };

		/// <summary>
		/// アドレス選択されたときのイベントデータです。
		/// </summary>
		public class OcSelectedEventArgs : CancelEventArgs {
			public int RefSystemNo { get; set; }
			/// <summary>
			/// Oc is nullable; a handler may set it to null, and drawData then prints an empty
			/// string for the outdoor address.
			/// </summary>
			public int? Oc { get; set; }

			public OcSelectedEventArgs(int refSystemNo, int? oc) {
				RefSystemNo = refSystemNo;
				Oc = oc;
			}
		}
		public class OsSelectedEventArgs : CancelEventArgs {
			public int RefSystemNo { get; set; }
			public List<int> Os { get; set; }

			public OsSelectedEventArgs(int refSystemNo, List<int> os) {
				RefSystemNo = refSystemNo;
				Os = os;
			}
		}

		public class PuSelectedEventArgs : CancelEventArgs {
			public int RefSystemNo { get; set; }
			public List<int> Pu { get; set; }

			public PuSelectedEventArgs(int refSystemNo, List<int> pu) {
				RefSystemNo = refSystemNo;
				Pu = pu;
			}
		}

		public class IcSelectedEventArgs : CancelEventArgs {
			public int RefSystemNo { get; set; }
			public List<int> Ic { get; set; }

			public IcSelectedEventArgs(int refSystemNo, List<int> ic) {
				RefSystemNo = refSystemNo;
				Ic = ic;
			}
		}

		/// <summary>
		/// no becomes RefSystemNo; double buffering reduces flicker when the background image is
		/// replaced.
		/// </summary>
		public uctRefSystemCtrl(int no) {
			InitializeComponent();
			this.DoubleBuffered = true;
			this.RefSystemNo = no;
		}

		private void pnlRs_MouseClick(object sender, MouseEventArgs e) {
			bool change = false;
			// DispData must have run before any click, since the info is read here; systems
			// flagged IsAic ignore every click.
			if (m_fRefSystemInfo.IsAic) {
				// システム間だったらクリックに反応しない
				return;
			}
			// Only clicks inside the icon band count, so Y must be from 6 to 39 because the icons
			// span 5 to 40.
			if (e.Y <= VERTICAL_MARGIN || e.Y >= ICON_OUTDOOR_LEFT + ICON_HEIGHT) {
				// なんもしてない
				return;
			}
			// 室外機
			if (e.X >= HORIZONTAL_MARGIN && e.X <= STRING_OUTDOOR_WIDTH) {
				// X from 5 to 50 is the outdoor icon, 5 plus its 45-pixel width.
				change = this.ClickOcIcon();
			}
			// 増設室外機
			if (e.X >= ICON_SUBOUTDOOR_LEFT && e.X <= (ICON_SUBOUTDOOR_LEFT + ICON_WIDTH)) {
				// The sub-outdoor icon spans X 115 to 160.
				change = this.ClickOsIcon();
			}
			// The pump icon spans 305 to 350 and the indoor icon 435 to 480. With pumps disabled,
			// the indoor icon sits at 305 to 350 instead, matching drawData. The ranges do not
			// overlap, so at most one handler runs per click.
			if (AppSettings.EnablePumpUnit) {
				if (e.X >= (ICON_PUMP_LEFT) && e.X <= (ICON_PUMP_LEFT + ICON_WIDTH)) {
					change = this.ClickPuIcon();
				}
				if (e.X >= (ICON_INDOOR_LEFT) && e.X <= (ICON_INDOOR_LEFT + ICON_WIDTH)) {
					change = this.ClickIcIcon();
				}
			} else {
				if (e.X >= (ICON_INDOOR_LEFT_PU_NONE) && e.X <= (ICON_INDOOR_LEFT_PU_NONE + ICON_WIDTH)) {
					change = this.ClickIcIcon();
				}
			}
			// Redraws only when a handler accepted the change; a cancelled or missed click leaves
			// the picture as it is.
			if (change) {
				drawData();
			}
		}

		/// <summary>
		/// Raises OnOcSelected with the stored address. On Cancel, nothing is stored and false is
		/// returned; otherwise the value the handler left in Oc replaces the stored one, and true
		/// makes the caller redraw.
		/// </summary>
		private bool ClickOcIcon() {
			var sendData = new OcSelectedEventArgs(this.RefSystemNo, m_fRefSystemInfo.Oc);
            this.OnOcSelected(this, sendData);// 室外機選択
			if (sendData.Cancel) {
				return false;
			} else {
				m_fRefSystemInfo.Oc = sendData.Oc;
				return true;
			}
		}
		/// <summary>
		/// Same pattern as ClickOcIcon, for the sub-outdoor address list.
		/// </summary>
		private bool ClickOsIcon() {
			var sendData = new OsSelectedEventArgs(this.RefSystemNo, this.m_fRefSystemInfo.SubOcs);
			this.OnOsSelected(this, sendData);// 増設室外機選択
			if (sendData.Cancel) {
				return false;
			} else {
				m_fRefSystemInfo.SubOcs = sendData.Os;
				return true;
			}
		}
		/// <summary>
		/// Same pattern, for the pump address list.
		/// </summary>
		private bool ClickPuIcon() {
			var sendData = new PuSelectedEventArgs(this.RefSystemNo, this.m_fRefSystemInfo.Pumps);
			this.OnPuSelected(this, sendData);// P/U選択
			if (sendData.Cancel) {
				return false;
			} else {
				this.m_fRefSystemInfo.Pumps = sendData.Pu;
				return true;
			}
		}
		/// <summary>
		/// Same pattern, for the indoor address list.
		/// </summary>
		private bool ClickIcIcon() {
			// 送信データ生成
			var sendData = new IcSelectedEventArgs(this.RefSystemNo, this.m_fRefSystemInfo.Ics);
			this.OnIcSelected(this, sendData);// 室内機選択
			if (sendData.Cancel) {
				return false;
			} else {
				this.m_fRefSystemInfo.Ics = sendData.Ic;
				return true;
			}
		}

		/// <summary>
		/// Must be called before the control handles clicks; it stores the info and paints it at
		/// once.
		/// </summary>
		public void DispData(RefSystemInfo data) {
			m_fRefSystemInfo = data;
			this.drawData();
		}

		/// <summary>
		/// Paints the whole row into an off-screen bitmap the size of the panel and shows a clone
		/// of it as the panel's background image. It then frees the temporary drawing objects.
		/// </summary>
		private void drawData() {
			// ------------------
			// パネル部分描画
			// ------------------
            Bitmap tmpBitmap = new Bitmap(this.pnlRs.Width, this.pnlRs.Height);
			Graphics g = Graphics.FromImage(tmpBitmap);
			g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;
			g.SmoothingMode = SmoothingMode.HighQuality;

			Brush strBrush = new SolidBrush(SystemColors.ControlText);
			// Address texts sit in full-height boxes, centred vertically, kept to one line and cut
			// with an ellipsis when too wide.
			StringFormat strFormat = new StringFormat();
			strFormat.Trimming = StringTrimming.EllipsisCharacter;
			strFormat.FormatFlags = StringFormatFlags.NoWrap;
			strFormat.LineAlignment = StringAlignment.Center;

			// 室外機アイコン
			Image icon = ImageResource.Resources_Icon_Unit.OC;
			g.DrawImage(icon, new Rectangle(ICON_OUTDOOR_LEFT, VERTICAL_MARGIN, ICON_WIDTH, ICON_HEIGHT));

			// アドレス
			g.DrawString(m_fRefSystemInfo.Oc.ToString(), this.Font, strBrush, new RectangleF(ADDR_OUTDOOR_LEFT, 0, STRING_OUTDOOR_WIDTH, this.pnlRs.Height), strFormat);

			Pen linePen = new Pen(Color.Black, 1);
			g.DrawLine(linePen, VERTICAL_LINE_OUTDOOR_LEFT, 0, VERTICAL_LINE_OUTDOOR_LEFT, this.pnlRs.Height);

			// 室外増設機のアイコン
			icon = ImageResource.Resources_Icon_Unit.OS;
			g.DrawImage(icon, new Rectangle(ICON_SUBOUTDOOR_LEFT, VERTICAL_MARGIN, ICON_WIDTH, ICON_HEIGHT));

			// アドレス
			g.DrawString(m_fRefSystemInfo.DispOsString(), this.Font, strBrush, new RectangleF(ADDR_SUBOUTDOOR_LEFT, 0, STRING_SUBOUTDOOR_WIDTH, this.pnlRs.Height), strFormat);

			g.DrawLine(linePen, VERTICAL_LINE_SUBOUTDOOR_LEFT, 0, VERTICAL_LINE_SUBOUTDOOR_LEFT, this.pnlRs.Height);
			if (AppSettings.EnablePumpUnit) {
				// PUユニットのアイコン
				icon = ImageResource.Resources_Icon_Unit.PU;
				g.DrawImage(icon, new Rectangle(ICON_PUMP_LEFT, VERTICAL_MARGIN, ICON_WIDTH, ICON_HEIGHT));

				// アドレス
				g.DrawString(m_fRefSystemInfo.DispPuString(), this.Font, strBrush, new RectangleF(ADDR_PUMP_LEFT, 0, STRING_PUMP_WIDTH, this.pnlRs.Height), strFormat);

				g.DrawLine(linePen, VERTICAL_LINE_PUMP_LEFT, 0, VERTICAL_LINE_PUMP_LEFT, this.pnlRs.Height);

				// 室内機のアイコン
				icon = ImageResource.Resources_Icon_Unit.Indoor_Unit_01;
				g.DrawImage(icon, new Rectangle(ICON_INDOOR_LEFT, VERTICAL_MARGIN, ICON_WIDTH, ICON_HEIGHT));
				// For the indoor text, LineLimit replaces NoWrap, so a long address list wraps
				// onto more lines and only whole lines that fit are shown.
				strFormat.FormatFlags = StringFormatFlags.LineLimit;

				// アドレス
				g.DrawString(m_fRefSystemInfo.DispIcString(), this.Font, strBrush, new RectangleF(ADDR_INDOOR_LEFT, 0, STRING_INDOOR_WIDTH, this.pnlRs.Height), strFormat);
			} else {
				// 室内機のアイコン
				icon = ImageResource.Resources_Icon_Unit.Indoor_Unit_01;
				g.DrawImage(icon, new Rectangle(ICON_INDOOR_LEFT_PU_NONE, VERTICAL_MARGIN, ICON_WIDTH, ICON_HEIGHT));
				// Same wrapping as in the pump layout, but in the wider box that starts at 355.
				strFormat.FormatFlags = StringFormatFlags.LineLimit;

				// アドレス
				g.DrawString(m_fRefSystemInfo.DispIcString(), this.Font, strBrush, new RectangleF(ADDR_INDOOR_LEFT_PU_NONE, 0, STRING_INDOOR_WIDTH_PU_NONE, this.pnlRs.Height), strFormat);
			}

			// The clone becomes the background, so the temporary bitmap and graphics can be
			// disposed below.
			this.pnlRs.BackgroundImage = (Bitmap)tmpBitmap.Clone(new Rectangle(0, 0, this.pnlRs.Width, this.pnlRs.Height), tmpBitmap.PixelFormat);
			strBrush.Dispose();
			g.Dispose();
			tmpBitmap.Dispose();
			tmpBitmap = null;
		}

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary>
		/// The panel is 840 by 50, the same size as the control, which is the width the column
		/// constants are laid out to fit.
		/// </summary>
		private void InitializeComponent() {
			this.pnlRs = new System.Windows.Forms.Panel();
			this.SuspendLayout();
			// 
			// pnlRs
			// 
			this.pnlRs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlRs.Location = new System.Drawing.Point(0, 0);
			this.pnlRs.Name = "pnlRs";
			this.pnlRs.Size = new System.Drawing.Size(840, 50);
			this.pnlRs.TabIndex = 0;
			this.pnlRs.MouseClick += new System.Windows.Forms.MouseEventHandler(this.pnlRs_MouseClick);
			// 
			// uctRefSystemCtrl
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.pnlRs);
			this.Margin = new System.Windows.Forms.Padding(0);
			this.Name = "uctRefSystemCtrl";
			this.Size = new System.Drawing.Size(840, 50);
			this.ResumeLayout(false);

		}

		#endregion
	}
}

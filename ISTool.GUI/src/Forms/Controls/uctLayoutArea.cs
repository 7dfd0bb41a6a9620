/*
 * Shows a floor background image with group icons drawn over it, and lets the user select, place,
 * move or delete those groups with the mouse. UpdateDisplay loads a FloorInfo, sets the scroll
 * ranges, clears any carried group and calls reDraw. reDraw paints every placed group except the
 * carried one into the off-screen bitmap m_groupImage. The Paint handler copies that bitmap, then
 * draws the carried group at m_movIconPos with an orange frame, and MouseMove moves that position.
 * The click handler acts on levelData according to SetMode, so UpdateDisplay has to run before any
 * mouse input is handled.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.StringResource;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.Controls
{
    /// <summary>
    /// レイアウトエディタユーザーコントロール
    /// </summary>
    public class uctLayoutArea : UserControl
    {
        /// <summary>
        /// 表示モード
        /// </summary>
        public enum DisplayModeList
        {
            /// <summary>
            /// In LCD mode, scrolling moves by whole 630x450 pages and placement is limited to the
            /// page in view. In Web mode, the background image size sets both the scroll range and
            /// the placement bounds.
            /// </summary>
            LCDFloorLayout,
            WebFloorLayout,
        }

        /// <summary>
        /// 配置モード
        /// </summary>
        public enum SetModeList
        {
            /// <summary>
            /// Chooses what a click does: None picks the group under the cursor, SetGroup commits
            /// the carried group, and DelGroup removes the clicked group.
            /// </summary>
            None,
            SetGroup,
            DelGroup,
        }

        /// <summary>
        /// 表示モード
        /// </summary>
        [Category("表示")]
        [Description("表示モードの設定")]
        [DefaultValue(DisplayModeList.LCDFloorLayout)]
        public DisplayModeList DisplayMode
        {
            get { return m_displayMode; }
            set { m_displayMode = value; }
        }
        private DisplayModeList m_displayMode;

        /// <summary>
        /// 配置モード
        /// </summary>
        [Category("表示")]
        [Description("配置モードの設定")]
        [DefaultValue(SetModeList.None)]
        public SetModeList SetMode
        {
            // The property is write-only; only the click handler reads the stored value to choose
            // its branch.
            set { m_setMode = value; }
        }
        private SetModeList m_setMode;

        /// <summary>
        /// グリッド配置の設定
        /// </summary>
        [Category("表示")]
        [Description("グリッド配置の設定")]
        [DefaultValue(false)]
        public bool IsSetGrid
        {
            get { return m_isSetGrid; }
            set { m_isSetGrid = value; }
        }

        /// <summary>
        /// グループ配置時のイベント
        /// </summary>
        public event SetGroupCompleteEventHandler SetGroupCompleteEvent;
        /// <summary>
        /// Raised at the end of every SetGroup-mode click, whether the group was moved, added or
        /// refused with the max-count warning.
        /// </summary>
        public delegate void SetGroupCompleteEventHandler();

        /// <summary>
        /// グループ配置選択時のイベント
        /// </summary>
        public event SetGroupSelectEventHandler SetGroupSelectEvent;
        /// <summary>
        /// Raised with the clicked group's keys after a selection in None mode and after a deletion
        /// in DelGroup mode.
        /// </summary>
        public delegate void SetGroupSelectEventHandler(CcID_form ccNo, int grpNo);

        /// <summary>
        /// The group that follows the cursor, or null when none does; reDraw leaves it out of the
        /// cached bitmap and the Paint handler draws it separately.
        /// </summary>
        private SetGroupData m_movGroup;
        /// <summary>
        /// Top-left corner of the carried icon in picLayout coordinates.
        /// </summary>
        private Point m_movIconPos;
        /// <summary>
        /// Offset from the icon's top-left corner to the point where it was grabbed, so the icon
        /// does not jump to the cursor when a drag starts.
        /// </summary>
        private Point m_cursorDiff;
        private bool m_isSetGrid;

        private FloorInfo levelData;
        private const int ICON_WIDTH = 50;
        private const int ICON_HEIGHT = 40;
        /// <summary>
        /// The name label is 60 px wider than the icon, so createIconNameRect shifts it 30 px left
        /// to centre it under the icon.
        /// </summary>
        private const int NAME_WIDTH = 110;
        private const int NAME_HEIGHT = 16;
        private const int BORDER_SIZE = 4;
        /// <summary>
        /// Grid pitch is 7 px horizontally and 6 px vertically; snapToGrid rounds up when the
        /// remainder is greater than GRID_SPLIT_POSITION.
        /// </summary>
        private const int GRID_POSITION_X = 7;
        private const int GRID_POSITION_Y = 6;
        private const int GRID_SPLIT_POSITION = 3;

        /// <summary>
        /// Same size as picLayout; it caches every placed group except the carried one, so a mouse
        /// move only needs a repaint, not a full redraw.
        /// </summary>
        private Image m_groupImage = new Bitmap(1890, 900);
        /// <summary>
        /// One label serves as the renderer for every group name; AutoEllipsis cuts long names to
        /// the 110 px width.
        /// </summary>
        private Label m_naneLbl = new Label() { TextAlign = ContentAlignment.MiddleCenter, BackColor = Color.White, AutoEllipsis = true, AutoSize = false, Width = NAME_WIDTH, Height = NAME_HEIGHT };
        private Bitmap m_lblBmp = new Bitmap(NAME_WIDTH, NAME_HEIGHT);
        private Pen m_selectIconPen = new Pen(Color.Orange, 4);

        private System.ComponentModel.IContainer components;
        private Panel pnlLayoutArea;
        private PictureBox picLayout;
        private HScrollBar hsbScroll;
        private VScrollBar vsbScroll;

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctLayoutArea()
        {
            InitializeComponent();
        }

        /// <summary>
        /// 表示更新
        /// </summary>
        /// <param name="data">フロア情報</param>
        public void UpdateDisplay(FloorInfo data)
        {
            // データ設定
            this.levelData = data;
            // The background image is set before SetScroll because in Web mode SetScroll reads its
            // size.
            this.picLayout.BackgroundImage = levelData.LoadFromImage();

            // スクロール設定
            SetScroll();

            // グループ移動初期化
            this.m_movGroup = null;

            // 表示更新
            reDraw();
        }

        #region グループ表示
        /// <summary>
        /// グループアイコン表示
        /// </summary>
        /// <param name="grpName">グループ名</param>
        /// <param name="icon">アイコン</param>
        /// <param name="posX">表示X座標</param>
        /// <param name="posY">表示Y座標</param>
        /// <param name="g">表示オブジェクト</param>
        public void AddGroup(string grpName, int icon, int posX, int posY, Graphics g)
        {
            // Draws a dark-gray shadow offset by 2 px, then the white box with its border over it,
            // then the icon inset by 1 px, then the name underneath.
            var r1 = createIconRect(posX, posY);
            var r2 = createIconRect(posX, posY);
            r2.Offset(2, 2);
            g.FillRectangle(Brushes.DarkGray, r2);
            g.FillRectangle(Brushes.White, r1);
            g.DrawRectangle(Pens.DarkGray, r1);
            g.DrawImage(IconImage.GetIndoorIconImage(icon), new Rectangle(posX + 1, posY + 1, ICON_WIDTH - 1, ICON_HEIGHT - 1));

            // Every call overwrites the shared label and m_lblBmp, so the name image is copied
            // onto g right away.
            this.m_naneLbl.Text = grpName;
            m_naneLbl.DrawToBitmap(this.m_lblBmp, new Rectangle(0, 0, m_lblBmp.Width, m_lblBmp.Height));
            g.DrawImage(m_lblBmp, createIconNameRect(posX, posY));
        }

        /// <summary>
        /// アイコン矩形作成
        /// </summary>
        /// <param name="iconX">アイコンX座標</param>
        /// <param name="iconY">アイコンY座標</param>
        /// <returns>アイコン矩形</returns>
        private Rectangle createIconRect(int iconX, int iconY)
        {
            return new Rectangle(iconX, iconY, ICON_WIDTH, ICON_HEIGHT);
        }

        /// <summary>
        /// 名称文字列の矩形作成
        /// </summary>
        /// <param name="iconX">アイコンX座標</param>
        /// <param name="iconY">アイコンY座標</param>
        /// <returns>名称文字列矩形</returns>
        private Rectangle createIconNameRect(int iconX, int iconY)
        {
            // Example: an icon at (100,200) gets its name box at x = 100 − 30 = 70, y = 200 + 40 +
            // 4 = 244, with size 110x16.
            int x = iconX - ((NAME_WIDTH - ICON_WIDTH) / 2);
            int y = iconY + ICON_HEIGHT + BORDER_SIZE;
            return new Rectangle(x, y, this.m_lblBmp.Width, this.m_lblBmp.Height);
        }
        #endregion

        #region 描画イベント
        /// <summary>
        /// 描画処理
        /// </summary>
        /// <param name="sender">送信元</param>
        /// <param name="e">描画データ</param>
        private void picLayout_Paint(object sender, PaintEventArgs e)
        {
            // The cache is transparent wherever no group is drawn, so the picture box's background
            // image shows through.
            e.Graphics.DrawImageUnscaled(m_groupImage, 0, 0, 1890, 900);
            if (this.m_movGroup != null)
            {
                this.AddGroup(this.m_movGroup.GroupName, this.m_movGroup.IconNo, this.m_movIconPos.X, this.m_movIconPos.Y, e.Graphics);
                // The frame starts 2 px outside the icon and measures 55x45, so it surrounds the
                // icon and its shadow.
                e.Graphics.DrawRectangle(this.m_selectIconPen, this.m_movIconPos.X - 2, this.m_movIconPos.Y - 2, ICON_WIDTH + 5, ICON_HEIGHT + 5);
            }
        }

        private void picLayout_MouseMove(object sender, MouseEventArgs e)
        {
            if (this.m_movGroup != null)
            {
                // Cursor minus the grab offset gives the new top-left corner of the icon.
                int posX = e.X - this.m_cursorDiff.X;
                int posY = e.Y - this.m_cursorDiff.Y;

                if (this.IsSetGrid == true)
                {
                    // Snapping is done before clamping, so the clamp has the final say at the
                    // edges.
                    snapToGrid(ref posX, ref posY);
                }

                adjustToBorder(ref posX, ref posY, createLayoutRect());

                this.m_movIconPos.X = posX;
                this.m_movIconPos.Y = posY;
                this.picLayout.Invalidate();
            }
        }

        /// <summary>
        /// Returns the bounds for the icon's top-left corner. In LCD mode the page index comes from
        /// picLayout's negative offset: Left = −630 gives −630/630 × −1 = 1, so the area is x
        /// 630..1260. The area is then shrunk by 8 px left, 4 top, 61 right and 49 bottom; page 0
        /// gives (8,4)-(569,401).
        /// </summary>
        private Rectangle createLayoutRect()
        {
            Rectangle area;
            if (this.m_displayMode == DisplayModeList.LCDFloorLayout)
            {
                Size s = new Size(630, 450);
                int sh = this.picLayout.Left / s.Width * -1;
                int sv = this.picLayout.Top / s.Height * -1;
                area = new Rectangle((s.Width * sh), (s.Height * sv), s.Width, s.Height);
            }
            else
            {
                area = new Rectangle(0, 0, this.picLayout.BackgroundImage.Width, this.picLayout.BackgroundImage.Height);
            }

            return Rectangle.FromLTRB(
                area.Left + 8,
                area.Top + 4,
                area.Right - 61,
                area.Bottom - 49);
        }

        /// <summary>
        /// The grid origin is (8,4), matching the left and top inset of createLayoutRect. Example:
        /// x = 20 gives (20−8)%7 = 5 &gt; 3, so x = 15 + 7 = 22, while x = 17 gives 2 and stays at
        /// 15. Below the origin the C# remainder is negative, so x = 5 becomes 8.
        /// </summary>
        private void snapToGrid(ref int x, ref int y)
        {
            int updX = (x - 8) % GRID_POSITION_X;
            int updY = (y - 4) % GRID_POSITION_Y;
            x = x - updX;
            if (updX > GRID_SPLIT_POSITION)
            {
                x += GRID_POSITION_X;
            }
            y = y - updY;
            if (updY > GRID_SPLIT_POSITION)
            {
                y += GRID_POSITION_Y;
            }
        }

        /// <summary>
        /// Rectangle Right and Bottom are exclusive, so the largest allowed value is one less than
        /// each; page 0 allows x 8..568 and y 4..400.
        /// </summary>
        private void adjustToBorder(ref int x, ref int y, Rectangle area)
        {
            if (x < area.Left)
            {
                x = area.Left;
            }
            if (y < area.Top)
            {
                y = area.Top;
            }
            if (x >= area.Right)
            {
                x = area.Right - 1;
            }
            if (y >= area.Bottom)
            {
                y = area.Bottom - 1;
            }
        }
        #endregion

        private void picLayout_MouseClick(object sender, MouseEventArgs e)
        {
            // 選択モード
            if (this.m_setMode == SetModeList.None)
            {
                CcID_form selCcNo;
                int selGrpNo;
                // Finds the topmost group under the click, or a null key if there is none.
                findSetGroup(e.X, e.Y, out selCcNo, out selGrpNo);
                if (selCcNo != null)
                {
                    // The grab offset comes from the click point; reDraw then drops the group from
                    // the cache so only Paint draws it, at its carried position.
                    this.setSelectGroup(selCcNo, selGrpNo, e.X, e.Y);
                    this.reDraw();
                    this.SetGroupSelectEvent(selCcNo, selGrpNo);
                }
            }
            else if (this.m_setMode == SetModeList.SetGroup)
            {
                // Uses the last position set by MouseMove (already snapped and clamped), not the
                // click point.
                int movX = this.m_movIconPos.X;
                int movY = this.m_movIconPos.Y;

                // An already placed group is moved. A new group is refused with a warning showing
                // the maximum count when IsMaxSetGroup reports the limit at that position;
                // otherwise it is added.
                if (this.levelData.FindGroupData(this.m_movGroup.CcNo, this.m_movGroup.GroupNo) != null)
                {
                    // 配置済みグループ移動
                    this.levelData.UpdateGroup(this.m_movGroup.CcNo, this.m_movGroup.GroupNo, movX, movY);
                }
                else if (this.levelData.IsMaxSetGroup(movX, movY))
                {
                    // 最大数以上のグループ表示警告
                    string msg;
                    if (this.m_displayMode == DisplayModeList.LCDFloorLayout)
                    {
                        msg = Resources_Msg.Msg_FloorSetting_Warn_MaxGroup_LCD;
                    }
                    else
                    {
                        msg = Resources_Msg.Msg_FloorSetting_Warn_MaxGroup_Web;
                    }
                    DisplayMessage.ShowWngMsg(msg, this.levelData.GetGroupMaxCnt());
                }
                else
                {
                    // 未配置グループ設定
                    this.levelData.AddGroup(this.m_movGroup.CcNo, this.m_movGroup.GroupNo, movX, movY);
                }

                // 選択解除
                this.m_movGroup = null;

                // 表示更新
                this.reDraw();

                // 配置完了時のコールバック
                this.SetGroupCompleteEvent();
            }
            else if (this.m_setMode == SetModeList.DelGroup)
            {
                CcID_form selCcNo;
                int selGrpNo;
                findSetGroup(e.X, e.Y, out selCcNo, out selGrpNo);
                if (selCcNo != null)
                {
                    // The deletion is followed by a redraw so the cache no longer holds the group.
                    this.levelData.DeleteGroup(selCcNo, selGrpNo);
                    this.reDraw();
                    this.SetGroupSelectEvent(selCcNo, selGrpNo);
                }
            }
        }


        /// <summary>
        /// Rebuilds the cache from GroupDataList, skipping the carried group by key, then
        /// invalidates so Paint shows the result.
        /// </summary>
        private void reDraw()
        {
            using (Graphics g = Graphics.FromImage(this.m_groupImage))
            {
                g.Clear(Color.Transparent);
                g.SmoothingMode = SmoothingMode.HighQuality;
                foreach (SetGroupData data in this.levelData.GroupDataList)
                {
                    if (data.KeyEquals(this.m_movGroup) == false)
                    {
                        this.AddGroup(data.GroupName, data.IconNo, data.PosX, data.PosY, g);
                    }
                }
            }
            this.picLayout.Invalidate();
        }

        /// <summary>
        /// Walks the list in reverse, because reDraw draws later entries on top, so the visible
        /// topmost group wins. It tests the icon box first, then the name box. With no hit, it
        /// returns a null key and 0.
        /// </summary>
        private void findSetGroup(int posX, int posY, out CcID_form selCcNo, out int selGrpNo)
        {
            selCcNo = null;
            selGrpNo = 0;
            foreach (SetGroupData data in this.levelData.GroupDataList.Reverse())
            {
                if (createIconRect(data.PosX, data.PosY).Contains(posX, posY) == true)
                {
                    selCcNo = data.CcNo;
                    selGrpNo = data.GroupNo;
                    return;
                }
                if (createIconNameRect(data.PosX, data.PosY).Contains(posX, posY) == true)
                {
                    selCcNo = data.CcNo;
                    selGrpNo = data.GroupNo;
                    return;
                }
            }
        }

        private void hsbScroll_Scroll(object sender, ScrollEventArgs e)
        {
            // In LCD mode the value is rounded down to a page start and written back so the thumb
            // snaps: 700 becomes 630. picLayout is moved left by the value, and the panel clips
            // it.
            int pos = e.NewValue;
            if (this.m_displayMode == DisplayModeList.LCDFloorLayout)
            {
                pos = (pos / 630) * 630;
                e.NewValue = pos;
            }
            this.picLayout.Left = pos * -1;
        }

        private void vsbScroll_Scroll(object sender, ScrollEventArgs e)
        {
            int pos = e.NewValue;
            if (m_displayMode == DisplayModeList.LCDFloorLayout)
            {
                // Same page snapping vertically, with 450 px pages.
                pos = (pos / 450) * 450;
                e.NewValue = pos;
            }
            this.picLayout.Top = pos * -1;
        }

        /// <summary>
        /// Maximum is set to size − 1 because a WinForms scroll bar can only be dragged up to
        /// Maximum − LargeChange + 1. Example: width 1890 gives Maximum 1889, so the furthest
        /// reachable value is 1260, the start of the third 630 px page.
        /// </summary>
        private void SetScroll()
        {
            Rectangle size;
            if (this.m_displayMode == DisplayModeList.LCDFloorLayout)
            {
                size = this.levelData.GetMaxSize();
            }
            else
            {
                size = new Rectangle(0, 0, this.picLayout.BackgroundImage.Width, this.picLayout.BackgroundImage.Height);
            }
            this.hsbScroll.Minimum = 0;
            this.hsbScroll.Maximum = size.Width - 1;
            this.vsbScroll.Minimum = 0;
            this.vsbScroll.Maximum = size.Height - 1;

            if (this.m_displayMode == DisplayModeList.LCDFloorLayout)
            {
                // In LCD mode the arrows and the track both move a whole page; Web mode sets only
                // LargeChange, leaving SmallChange unchanged.
                this.hsbScroll.SmallChange = 630;
                this.hsbScroll.LargeChange = 630;
                this.vsbScroll.SmallChange = 450;
                this.vsbScroll.LargeChange = 450;
            }
            else
            {
                this.hsbScroll.LargeChange = 630;
                this.vsbScroll.LargeChange = 450;
            }
        }



        /// <summary>
        /// With a grab point of (0,0), a group that is not yet placed starts at (0,0) with no
        /// offset, so its top-left corner follows the cursor.
        /// </summary>
        public void CreateSelectGroup(CcID_form ccNo, int grpNo)
        {
            this.setSelectGroup(ccNo, grpNo, 0, 0);
        }

        private void setSelectGroup(CcID_form ccNo, int grpNo, int posX, int posY)
        {
            // Matches the group by CcNo equality and GroupNo together.
            var selectData = this.levelData.GroupDataList.FirstOrDefault(g => g.CcNo.Equals(ccNo) && g.GroupNo == grpNo);
            if (selectData != null)
            {
                this.m_movGroup = selectData;
                this.m_movIconPos = new Point(this.m_movGroup.PosX, this.m_movGroup.PosY);
                this.m_cursorDiff = new Point(posX - this.m_movGroup.PosX, posY - this.m_movGroup.PosY);
            }
            else
            {
                string name;
                int icon;
                // For a group not in the list, its name and icon are fetched from levelData so the
                // carried icon can be drawn.
                this.levelData.GetNameAndIcon(ccNo, grpNo, out name, out icon);
                this.m_movGroup = new SetGroupData(ccNo, grpNo, name, icon, 0, 0);
                this.m_movIconPos = new Point(0, 0);
                this.m_cursorDiff = new Point(0, 0);
            }
        }

        public void ClearSelectGroup()
        {
            // Only repaints; the cache is not rebuilt here.
            this.m_movGroup = null;
            this.picLayout.Invalidate();
        }

        /// <summary>
        /// Returns both scroll bars and the picture offset to the origin, so in LCD mode
        /// createLayoutRect yields page 0 again.
        /// </summary>
        public void ResetScrollPosition()
        {
            this.hsbScroll.Value = 0;
            this.vsbScroll.Value = 0;
            this.picLayout.Left = 0;
            this.picLayout.Top = 0;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The 1890x900 picture sits inside a 632x452 panel; the scroll handlers move it by
        /// negative offsets so the panel shows one part of it. The scroll bars sit outside the
        /// panel.
        /// </summary>
        private void InitializeComponent()
        {
            pnlLayoutArea = new Panel();
            picLayout = new PictureBox();
            hsbScroll = new HScrollBar();
            vsbScroll = new VScrollBar();
            pnlLayoutArea.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)picLayout).BeginInit();
            SuspendLayout();
            // 
            // pnlLayoutArea
            // 
            pnlLayoutArea.BorderStyle = BorderStyle.FixedSingle;
            pnlLayoutArea.Controls.Add(picLayout);
            pnlLayoutArea.Location = new Point(0, 0);
            pnlLayoutArea.Name = "pnlLayoutArea";
            pnlLayoutArea.Size = new Size(632, 452);
            pnlLayoutArea.TabIndex = 0;
            // 
            // picLayout
            // 
            picLayout.BackColor = Color.White;
            picLayout.BackgroundImageLayout = ImageLayout.None;
            picLayout.Location = new Point(0, 0);
            picLayout.Name = "picLayout";
            picLayout.Size = new Size(1890, 900);
            picLayout.TabIndex = 0;
            picLayout.TabStop = false;
            picLayout.Paint += picLayout_Paint;
            picLayout.MouseClick += picLayout_MouseClick;
            picLayout.MouseMove += picLayout_MouseMove;
            // 
            // hsbScroll
            // 
            hsbScroll.Location = new Point(0, 453);
            hsbScroll.Name = "hsbScroll";
            hsbScroll.Size = new Size(632, 17);
            hsbScroll.TabIndex = 1;
            hsbScroll.Scroll += hsbScroll_Scroll;
            // 
            // vsbScroll
            // 
            vsbScroll.Location = new Point(633, 0);
            vsbScroll.Name = "vsbScroll";
            vsbScroll.Size = new Size(17, 452);
            vsbScroll.TabIndex = 2;
            vsbScroll.Scroll += vsbScroll_Scroll;
            // 
            // uctLayoutArea
            // 
            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(vsbScroll);
            Controls.Add(hsbScroll);
            Controls.Add(pnlLayoutArea);
            Name = "uctLayoutArea";
            Size = new Size(650, 470);
            pnlLayoutArea.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)picLayout).EndInit();
            ResumeLayout(false);
        }
    }
}

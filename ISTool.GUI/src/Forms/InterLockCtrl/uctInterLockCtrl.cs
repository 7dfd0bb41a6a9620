/*
 * Renders one row of an interlock control list. Each row holds a control number label, a checkbox
 * picture that toggles the active flag, and a bitmap with columns for input equipment, execution
 * condition, output equipment and moving equipment. UpdateDisplay stores the row data, syncs the
 * checkbox and redraws. drawData paints off-screen, sets the row height between a minimum and a
 * maximum, and copies the result into the panel's background image. Selected recolors the panel
 * and redraws with a red border. Clicks right of the number column raise InterLockClickEvent, and
 * checkbox clicks flip IsActive, which reaches the data only through UpdateFormdata.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using ISTool.GUI.Controller;
using static ISTool.GUI.FormData.InterLockCtrlData;
using ISTool.GUI.Resources;
using ISTool.GUI.Resources.StringResource;

namespace ISTool.GUI.Forms.InterLockCtrl
{
    /// <summary>
    /// インターロック制御
    /// </summary>
    public partial class uctInterLockCtrl : UserControl
    {
        #region Define number
        /// <summary> 線の太さ </summary>
        private const int BORDER_SIZE = 1;
        /// <summary> 枠線の太さ </summary>
        private const int SELECT_BORDER_SIZE = 3;
        /// <summary> 制御No列の表示領域　終了位置X </summary>
        private const int VERTICAL_LINE_POS1 = 55;
        /// <summary> 実行設備列の表示領域　終了位置X </summary>
        private const int VERTICAL_LINE_POS2 = 320;
        /// <summary> 実行条件列の表示領域　終了位置X </summary>
        private const int VERTICAL_LINE_POS3 = 450;
        /// <summary> 移動設備列の表示領域　終了位置X </summary>
        private const int VERTICAL_LINE_POS4 = 720;
        /// <summary> アイコンの幅 </summary>
        private const int ICON_WIDTH = 50;
        /// <summary> アイコンの高さ </summary>
        private const int ICON_HEIGHT = 40;
        /// <summary> 入力設備アイコンの表示位置　開始位置X </summary>
        private const int ICON_INPUT_LEFT = 57;
        /// <summary> 出力設備アイコンの表示位置　開始位置X </summary>
        private const int ICON_OUTPUT_LEFT = 452;
        /// <summary> アイコンの表示位置　開始位置Y </summary>
        private const int ICON_TOP = 10;
        /// <summary> 設備、グループの幅 </summary>
        private const int STRING_NAME_WIDTH = 131;
        /// <summary> 実行条件の幅 </summary>
        private const int STRING_COND_WIDTH = 128;
        /// <summary> 移動設備の幅 </summary>
        private const int STRING_MOVE_WIDTH = 197;
        /// <summary> 入力設備Noの開始位置X </summary>
        private const int STRING_INPUT_NO_LEFT = 108;
        /// <summary> 入力設備名の開始位置X </summary>
        private const int STRING_INPUT_NAME_LEFT = 186;
        /// <summary> 実行条件の開始位置X </summary>
        private const int STRING_COND_LEFT = 321;
        /// <summary> 出力設備Noの開始位置X </summary>
        private const int STRING_OUTPUT_NO_LEFT = 503;
        /// <summary> 出力設備名の開始位置X </summary>
        private const int STRING_OUTPUT_NAME_LEFT = 581;
        /// <summary> 移動設備の開始位置X </summary>
        private const int STRING_MOVE_LEFT = 721;
        /// <summary> 文字列の開始位置Y </summary>
        private const int STRING_TOP = 5;
        /// <summary> 設備の最大行数 </summary>
        private const int EQUIP_MAX = 10;
        #endregion

        /// <summary> 表示用データ </summary>
        private InterLockCtrlInfo m_formData;
        /// <summary> 高さ【最小】 </summary>
        private int m_minSize;
        /// <summary> 高さ【最大】 </summary>
        private int m_maxSize;
        /// <summary> 選択状態 </summary>
        private bool isSelect;
        /// <summary> 有効/無効フラグ </summary>
        private bool m_isActive;

        /// <summary> 制御No </summary>
        public int CtrlNo { get; private set; }
        /// <summary> 選択状態プロパティ </summary>
        public bool Selected
        {
            get { return isSelect; }
            set
            {
                isSelect = value;
                Color bkColor = Color.White;
                if(isSelect == true)
                {
                    bkColor = Color.PowderBlue;
                }
                // The background must be set before drawData: the drawn bitmap is transparent
                // where nothing is painted, so this color shows through behind the text.
                pnlCtrl.BackColor = bkColor;
                // Redraw so the border switches between the black and the red selection pen.
                drawData();
            }
        }
        /// <summary>
        /// データ存在フラグ
        /// </summary>
        public bool IsExistSetting
        {
            get
            {
                bool ret = false;
                // Before the first UpdateDisplay there is no data, so the row reports no setting.
                if(m_formData != null)
                {
                    ret = m_formData.IsExistSetting;
                }
                return ret;
            }
        }
        /// <summary>
        /// 有効/無効フラグ
        /// </summary>
        public bool IsActive
        {
            get { return m_isActive; }
            set
            {
                m_isActive = value;
                // The previous checkbox image is disposed before it is replaced on each toggle.
                if (picCheckbox.BackgroundImage != null)
                {
                    picCheckbox.BackgroundImage.Dispose();
                    picCheckbox.BackgroundImage = null;
                }
                picCheckbox.BackgroundImage = (m_isActive == true ? ImageResource.Resources_Icon_Etc.CheckOn : ImageResource.Resources_Icon_Etc.CheckOff);
            }
        }

        #region Contols Event
        /// <summary>
        /// コントロールクリックイベント処理デリゲード
        /// </summary>
        /// <param name="ctl"></param>
        public delegate void InterLockClickEventHandler(uctInterLockCtrl ctl);
        /// <summary>
        /// コントロールクリックイベント
        /// </summary>
        public event InterLockClickEventHandler InterLockClickEvent;
        #endregion

        #region Methods
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctInterLockCtrl(int ctrlNo)
        {
            InitializeComponent();

            this.CtrlNo = ctrlNo;
            this.lblILCtrlNo.Text = ctrlNo.ToString();
            // Goes through the property so the CheckOff image is loaded from the start.
            IsActive = false; // 通常は無効

            // The panel's height after InitializeComponent is the shortest a row may be; drawData
            // never shrinks below it.
            m_minSize = this.pnlCtrl.Height;
            // Gives room for EQUIP_MAX (10) equipment lines plus one ellipsis line, with 5 px
            // above and below: STRING_TOP + 11 lines + 5. For example, a Font.Height of 15 gives
            // 175. drawData's bitmap uses this height, so it also caps the row height.
            m_maxSize = this.Font.Height * 11 + 10;

            // ちらつき防止
            this.DoubleBuffered = true;
        }
        /// <summary>
        /// 画面表示
        /// </summary>
        /// <param name="infoData"></param>
        public void UpdateDisplay(InterLockCtrlInfo infoData)
        {
            m_formData = infoData;
            // infoData must not be null, since it is read here directly; the setter also refreshes
            // the checkbox image.
            this.IsActive = m_formData.IsActive;

            drawData();
        }
        /// <summary>
        /// 表示フォームデータの作成
        /// </summary>
        public void UpdateFormdata()
        {
            // Needs a prior UpdateDisplay. Checkbox clicks change only m_isActive, so this copies
            // the flag back into the data.
            m_formData.IsActive = this.IsActive;
        }
        /// <summary>
        /// 情報表示
        /// </summary>
        private void drawData()
        {
            // 領域の作成
            Bitmap buf = new Bitmap(this.pnlCtrl.Width, m_maxSize);
            // Graphicsの作成
            Graphics g = Graphics.FromImage(buf);
            // 描画方法を設定
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;      // 文字列のアンチエイリアシングを行うと文字が欠けることがあるので対処
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;               // 全体を滑らかに
            // Row height starts at the minimum and is raised by each column's needs below.
            int h = m_minSize;
            Pen pen;

            #region 各設定
            // With no data, only the column lines and the border are drawn, at minimum height.
            if (m_formData != null)
            {
                // Fetched once and passed to every equipment entry's ToString in both columns.
                CcID_form formCcNo = m_formData.GetSelectCcNo();

                // ブラシの作成
                Brush brush = new SolidBrush(SystemColors.ControlText);
                // ストリング フォーマットの作成
                StringFormat stringFormat = new StringFormat();
                // Group names stay on one line and are cut with an ellipsis at STRING_NAME_WIDTH
                // (131 px).
                stringFormat.Trimming = StringTrimming.EllipsisCharacter;
                stringFormat.FormatFlags = StringFormatFlags.NoWrap;
                StringFormat moveFormat = new StringFormat();
                // Condition and move text may wrap to many lines without clipping; their measured
                // height sets the row height.
                moveFormat.FormatFlags = StringFormatFlags.NoClip;

                #region 入力設備
                // アイコンの描画
                Image icon = m_formData.GetInputEquipIcon();
                if (icon != null)
                {
                    g.DrawImage(icon, new Rectangle(ICON_INPUT_LEFT, ICON_TOP, ICON_WIDTH, ICON_HEIGHT));
                }

                // 設備の描画
                int cnt = 0;
                int top = STRING_TOP;
                foreach (EquipmentData data in m_formData.InputEquipList)
                {
                    // After ten lines, an eleventh line shows the ellipsis resource and the loop
                    // stops. For example, 14 entries draw 10 lines plus the ellipsis.
                    if (EQUIP_MAX <= cnt)
                    {
                        // 最大行を超えた場合は"･･･"で表示する
                        g.DrawString(Resources_Etc.Disp_Ellipsis, this.Font, brush, STRING_INPUT_NO_LEFT, top);
                        top = top + this.Font.Height;
                        break;
                    }

                    g.DrawString(data.ToString(formCcNo), this.Font, brush, STRING_INPUT_NO_LEFT, top);

                    // Only group entries get a name beside their number text.
                    if (data.IsGroup == true)
                    {
                        g.DrawString(m_formData.GetGroupName(data.CcNo, data.No), this.Font, brush, new RectangleF(STRING_INPUT_NAME_LEFT, top, STRING_NAME_WIDTH, this.Font.Height + 1), stringFormat);
                    }

                    top = top + this.Font.Height;
                    cnt++;
                }
                // Adds a 5 px bottom margin. For example, 3 entries at a font height of 15 end at
                // top = 5 + 45 = 50, and 55 < 60 leaves the minimum height.
                h = Math.Max(h, top + 5);
                #endregion

                #region 実行条件
                // 文字列
                string buff = m_formData.GetInputCondString();
                g.DrawString(buff, this.Font, brush, new RectangleF(STRING_COND_LEFT, STRING_TOP, STRING_COND_WIDTH, m_maxSize), moveFormat);
                // Measuring at the same width and format as the draw call gives the wrapped text's
                // real height; the extra 10 covers the top and bottom margins.
                SizeF moveArea = g.MeasureString(buff, this.Font, STRING_COND_WIDTH, moveFormat);
                h = Math.Max(h, (int)moveArea.Height + 10);
                #endregion

                #region 出力設備
                // アイコンの描画
                icon = m_formData.GetOutputEquipIcon();
                if (icon != null)
                {
                    g.DrawImage(icon, new Rectangle(ICON_OUTPUT_LEFT, ICON_TOP, ICON_WIDTH, ICON_HEIGHT));
                }

                // 設備の描画
                cnt = 0;
                // Reset so the output column starts level with the input column.
                top = STRING_TOP;
                foreach (EquipmentData data in m_formData.OutputEquipList)
                {
                    if (EQUIP_MAX <= cnt)
                    {
                        // 最大行を超えた場合は"･･･"で表示する
                        g.DrawString(Resources_Etc.Disp_Ellipsis, this.Font, brush, STRING_OUTPUT_NO_LEFT, top);
                        top = top + this.Font.Height;
                        break;
                    }

                    g.DrawString(data.ToString(formCcNo), this.Font, brush, STRING_OUTPUT_NO_LEFT, top);

                    if (data.IsGroup == true)
                    {
                        g.DrawString(m_formData.GetGroupName(data.CcNo, data.No), this.Font, brush, new RectangleF(STRING_OUTPUT_NAME_LEFT, top, STRING_NAME_WIDTH, this.Font.Height + 1), stringFormat);
                    }

                    top = top + this.Font.Height;
                    cnt++;
                }
                h = Math.Max(h, top + 5);
                #endregion

                #region 移動設備
                // 文字列
                buff = m_formData.GetOutputMoveString();
                // The literal 5 matches STRING_TOP.
                g.DrawString(buff, this.Font, brush, new RectangleF(STRING_MOVE_LEFT, 5, STRING_MOVE_WIDTH, m_maxSize), moveFormat);
                moveArea = g.MeasureString(buff, this.Font, STRING_MOVE_WIDTH, moveFormat);
                h = Math.Max(h, (int)moveArea.Height + 10);
                #endregion

                // 後片付け
                brush.Dispose();
            }
            #endregion
            // リサイズ
            h = Math.Min(h, m_maxSize);
            // Capping at m_maxSize keeps the later Clone rectangle inside the bitmap, which is
            // m_maxSize tall.
            pnlCtrl.Height = h;
            // The control takes the panel's height so the parent's layout sees the new row height.
            this.Height = h;
            // 垂直線の描画
            pen = new Pen(Color.Black, BORDER_SIZE);
            // Lines are drawn after the resize so they span the final row height.
            g.DrawLine(pen, VERTICAL_LINE_POS1, 0, VERTICAL_LINE_POS1, pnlCtrl.Height);
            g.DrawLine(pen, VERTICAL_LINE_POS2, 0, VERTICAL_LINE_POS2, pnlCtrl.Height);
            g.DrawLine(pen, VERTICAL_LINE_POS3, 0, VERTICAL_LINE_POS3, pnlCtrl.Height);
            g.DrawLine(pen, VERTICAL_LINE_POS4, 0, VERTICAL_LINE_POS4, pnlCtrl.Height);

            // 枠線
            if (isSelect == true)
            {
                pen = new Pen(Color.Red, SELECT_BORDER_SIZE);
            }
            // Width and height are reduced by 1 so the right and bottom edges fall inside the
            // visible area.
            g.DrawRectangle(pen, 0, 0, pnlCtrl.Width - 1, pnlCtrl.Height - 1);

            #region 裏画面に描画を反映する
            if (pnlCtrl.BackgroundImage != null)
            {
                pnlCtrl.BackgroundImage.Dispose();
                pnlCtrl.BackgroundImage = null;
            }
            // Only the visible part is cloned, because buf is disposed just below.
            pnlCtrl.BackgroundImage = (Bitmap)buf.Clone(new Rectangle(0, 0, pnlCtrl.Width, pnlCtrl.Height), buf.PixelFormat);
            #endregion

            #region 描画先とグラフィックの後始末
            pen.Dispose();
            g.Dispose();
            buf.Dispose();
            buf = null;
            #endregion
        }
        #endregion

        #region Control events
        /// <summary>
        /// パネルクリック時に編集画面を表示する
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void pnlCtrl_MouseClick(object sender, MouseEventArgs e)
        {
            // クリック領域
            Rectangle rect = new Rectangle(VERTICAL_LINE_POS1, 0, pnlCtrl.Width - VERTICAL_LINE_POS1, pnlCtrl.Height);
            // Clicks on the control number column (x < 55) are ignored. Double clicks are routed
            // here as well.
            if (true == rect.Contains(e.X, e.Y))
            {
                // Passes this row so the handler can read CtrlNo; a handler must be subscribed,
                // since invoking an event with none throws.
                this.InterLockClickEvent.Invoke(this);
            }
        }
        /// <summary>
        /// 有効無効切替
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void picCheckbox_MouseClick(object sender, MouseEventArgs e)
        {
            // Changes only the checkbox and m_isActive; the data keeps its old value until
            // UpdateFormdata runs.
            this.IsActive = !this.IsActive;
        }
        #endregion
    }
}

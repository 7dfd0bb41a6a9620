/*
 * One row of the energy-management list. It draws an indoor icon, address, group name, MCp icon
 * and MCp text into a bitmap that becomes pnlEMS's background. A click to the right of the second
 * divider raises pnlEMSClickEvent. m_fdatInfo holds the row's data: DispData sets it,
 * UpdateFormData edits its MCp fields, and both redraw. The read-only properties expose it to the
 * MCp selection dialog.
 */
using ISTool.GUI.FormData;
using ISTool.GUI.Resources.ImageResource;
using System.Drawing;
using System.Windows.Forms;

namespace ISTool.GUI.Forms.EnergyManagement
{
    public partial class uctEnergyManagement : UserControl
    {
        #region protected/private フィールド

        /// <summary>表示データ</summary>
        private EnergyManagementData.EnergyManagementInfo m_fdatInfo;
        #endregion

        #region public フィールド

        public delegate void UnitClickEventHandler(uctEnergyManagement ctl);
        public event UnitClickEventHandler pnlEMSClickEvent;
        #endregion

        #region 定数
        private const int BORDER_SIZE = 1;

        /// <summary>
        /// Columns in pixels: 0-100 holds the icon at x 5 and the address at x 55; 100-320 holds
        /// the group name at x 105, clipped to 200 wide; from 320 on, the MCp icon is at x 325 and
        /// its text at x 375, clipped to 250.
        /// </summary>
        private const int VERTICAL_LINE_POS1 = 100;
        /// <summary>
        /// This divider also marks where the clickable MCp area starts.
        /// </summary>
        private const int VERTICAL_LINE_POS2 = 320;

        private const int ICON_WIDTH = 45;
        private const int ICON_HEIGHT = 35;

        private const int ICON_TOP = 5;

        private const int ICON_LEFT = 5;

        private const int STRING_ADRS_LEFT = 55;

        private const int STRING_GROUP_NAME_LEFT = 105;
        private const int ICON_MCP_LEFT = 325;
        private const int STRING_MCP_NAME_LEFT = 375;

        private const int STRING_NAME_WIDTH = 200;

        private const int STRING_MCP_WIDTH = 250;

        private const int STRING_TOP = 16;

        #endregion

        #region public プロパティ

        /// <summary>
        /// アドレス番号
        /// </summary>
        public int UnitAddress
        {
            get { return m_fdatInfo.IndoorAdrs; }
        }

        /// <summary>
        /// 制御グループ名
        /// </summary>
        public string GroupName
        {
            get { return m_fdatInfo.GroupName; }
        }

        /// <summary>
        /// MCpアドレス番号
        /// </summary>
        public int? MCpAddress
        {
            get { return m_fdatInfo.MCpAddressNo; }
        }

        /// <summary>
        /// MCpチャンネル番号
        /// </summary>
        public int? ChNo
        {
            get { return m_fdatInfo.MCpChNo; }
        }
        #endregion


        #region public メソッド

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public uctEnergyManagement()
        {
            InitializeComponent();

            //チラつき対応
            DoubleBuffered = true;
        }

        /// <summary>
        /// データ表示
        /// </summary>
        /// <param name="data"></param>
        public void DispData(EnergyManagementData.EnergyManagementInfo data)
        {
            m_fdatInfo = data;
            drawData();
        }

        /// <summary>
        /// MCp情報更新
        /// </summary>
        /// <param name="adrsno"></param>
        /// <param name="chno"></param>
        /// <param name="name"></param>
        public void UpdateFormData(int? adrsno, int? chno, string name)
        {
            m_fdatInfo.MCpAddressNo = adrsno;
            m_fdatInfo.MCpChNo = chno;
            m_fdatInfo.MCpName = name;
            drawData();
        }
        #endregion

        #region private メソッド
        private void drawData()
        {
            // The bitmap uses the panel's current size, and Bitmap rejects a zero width or height.
            Bitmap bmp = new Bitmap(pnlEMS.Width, pnlEMS.Height);
            Graphics g = Graphics.FromImage(bmp);

            //文字描写をクッキリ
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;
            //描画品質を高に設定
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;

            //文字描画用ブラシ
            Brush strBrush = new SolidBrush(SystemColors.ControlText);

            // Long text is cut to a single line ending in an ellipsis, inside a rectangle one font
            // height tall.
            StringFormat drawFormat = new StringFormat();
            drawFormat.Trimming = StringTrimming.EllipsisCharacter;
            drawFormat.FormatFlags = StringFormatFlags.NoWrap;

            //アイコン描画
            Image imgIcon = IconImage.GetIndoorIconImage(m_fdatInfo.IconNo);
            // With no icon image, the icon area stays blank.
            if (imgIcon != null)
            {
                g.DrawImage(imgIcon, new Rectangle(ICON_LEFT, ICON_TOP, ICON_WIDTH, ICON_HEIGHT));
            }


            //アドレス番号表示
            g.DrawString(m_fdatInfo.IndoorAdrs.ToString(), Font, strBrush, STRING_ADRS_LEFT, STRING_TOP);

            //グループ名表示
            g.DrawString(m_fdatInfo.GroupName, Font, strBrush, new RectangleF(STRING_GROUP_NAME_LEFT, STRING_TOP, STRING_NAME_WIDTH, Font.Height + 1), drawFormat);

            //MCpアイコン表示
            g.DrawImage(Resources_Icon_Etc.MCpUnit, new Rectangle(ICON_MCP_LEFT, ICON_TOP, ICON_WIDTH, ICON_HEIGHT));

            //MCp情報を取得して表示
            g.DrawString(m_fdatInfo.GetMCpString(), Font, strBrush, new RectangleF(STRING_MCP_NAME_LEFT, STRING_TOP, STRING_MCP_WIDTH, Font.Height + 1), drawFormat);


            Pen borderPen = new Pen(Color.Black, BORDER_SIZE);
            //境界線描写
            g.DrawLine(borderPen, VERTICAL_LINE_POS1, 0, VERTICAL_LINE_POS1, pnlEMS.Height);
            g.DrawLine(borderPen, VERTICAL_LINE_POS2, 0, VERTICAL_LINE_POS2, pnlEMS.Height);

            //背景
            if (pnlEMS.BackgroundImage != null)
            {
                pnlEMS.BackgroundImage.Dispose();
                pnlEMS.BackgroundImage = null;
            }
            // The previous background was disposed above. A clone becomes the new one, so the
            // local bitmap can be disposed below without affecting what the panel shows.
            pnlEMS.BackgroundImage = (Image)bmp.Clone(new Rectangle(0, 0, pnlEMS.Width, pnlEMS.Height), bmp.PixelFormat);

            strBrush.Dispose();
            g.Dispose();
            bmp.Dispose();
            bmp = null;
        }

        #endregion

        #region イベント

        /// <summary>
        /// Example with the 320 divider: a click at X 330 opens the dialog, while one at X 150 does
        /// nothing.
        /// </summary>
        private void pnlEMS_MouseClick(object sender, MouseEventArgs e)
        {
            //選択ダイアログ起動
            if (e.X >= VERTICAL_LINE_POS2 && e.X <= pnlEMS.Width)
            {
                pnlEMSClickEvent(this);
            }

        }
        #endregion
    }
}

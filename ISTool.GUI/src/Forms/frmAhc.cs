/*
 * Shows the AHC units of the selected CC as one row each and lets the user edit their contact
 * names. loadData builds an AhcSettingData from the model, then dispData loads the chosen CC into
 * it and rebuilds the flow panel with one uctAhc per entry in AhcDataList. Each row's setting
 * button raises AhcClickEvent, which opens dlgAhc and, unless cancelled, redraws that row with the
 * returned contacts. uctAhc paints its icon, address, three columns of port labels and names, and
 * divider lines into a bitmap used as its panel background, and resizes itself to the tallest
 * column. Change detection and saving are left to AhcSettingData.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
	/// <summary>
	/// AHC画面
	/// </summary>
	public partial class frmAhc : uctBase
    {
        #region フィールド

        /// <summary>AHC設定画面情報</summary>
        private AhcSettingData m_frmAhcData;

        #endregion フィールド

        #region コンストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public frmAhc()
		{
			InitializeComponent();
		}

        #endregion コンストラクタ

        #region DB連携用メソッド

        /// <summary>
        /// データの読込を行う
        /// </summary>
        /// <param name="model">データソース</param>
        protected override void loadData(ctlModel model)
        {
			// dispData, isDataChanged and decideData all use this object, so it must be built here
			// before any of them run.
			m_frmAhcData = new AhcSettingData(model.DataModel);
        }

        /// <summary>
        /// 選択可能なCCリストを返す
        /// </summary>
        /// <param name="model">データソース</param>
        /// <returns>選択可能なCCリスト</returns>
        protected override ComboBoxData[] getSelectableCcs(ctlModel model)
        {
            // Only the CCs returned by EnumerateMnetCCs are offered for selection on this screen.
            return model.EnumerateMnetCCs();
        }

        /// <summary>
        /// ツリーから選択された際のデータ表示を行う。
        /// </summary>
        /// <param name="no">選択されたCC番号</param>
        protected override void dispData(CcID_form no)
        {
			// フォームのオブジェクトとクラスフィールドの設定値をバインディング
			m_frmAhcData.LoadFromModel((CcModel.CcID)no);

			// 入力フォーム表示
			updateFormData(m_frmAhcData);

			// フローレイアウトパネルの表示位置を左上にリセット
			flpAhc.ResetScrollPosition();
        }

        /// <summary>
        /// 入力データのエラー有無をチェックする
        /// </summary>
        /// <returns>true:エラー有 false：エラー無</returns>
        protected override bool checkInputErr()
        {
			// No input is validated here, so this always reports no error.
			return false;
		}

        /// <summary>
        /// 前回ロードした時から内容が更新されているかどうかを検証する。
        /// </summary>
        /// <returns>true：変更あり　false：変更なし</returns>
        protected override bool isDataChanged()
        {
			// 更新チェック
			return m_frmAhcData.IsDataChanged();
        }

        /// <summary>
        /// 編集したデータをモデルで使用するデータソースに保存する。
        /// </summary>
        protected override void decideData()
        {
			// 設定値各項目に反映
			m_frmAhcData.SaveToModel();
		}

        #endregion DB連携用メソッド

        #region Private メソッド

        /// <summary>
        /// 入力画面に設定情報を設定する
        /// </summary>
        /// <param name="fdatAhc">設定情報</param>
        private void updateFormData(AhcSettingData fdatAhc)
		{
			// 入力フォームをクリア
			var oldParts = flpAhc.Controls.OfType<uctAhc>().ToList();
			// The rows are copied to a list first because Clear only detaches them; each one is
			// then disposed below, which also releases its background bitmap.
			flpAhc.Controls.Clear();
			foreach (var oldPart in oldParts)
			{
				oldPart.Dispose();
			}

			// コンタクト情報を基に入力フォーム作成
			foreach (var itm in fdatAhc.AhcDataList)
			{
				// One row is made per AhcDataList entry, with the entry key as its AHC address.
				var parts = new uctAhc(itm.Key);
				parts.TabStop = false;
				// 操作イベント（Clickイベント）登録
				parts.AhcClickEvent += (ahc) => { selAhc(ahc); };
				flpAhc.Controls.Add(parts);
				// Drawing happens after the row is added to the panel, and it sets the row's
				// height from its contacts.
				parts.DispData(itm.Value);
			}
		}

		/// <summary>
		/// AHC選択クリック
		/// </summary>
		/// <param name="ctl">AHC入力UIオブジェクト</param>
		private void selAhc(uctAhc ctl)
		{
			dlgAhc dlgKeyCan = new dlgAhc();

			// The dialog starts from the contacts held in the form data for this address.
			var data = m_frmAhcData.GetAhcSettingInfo(ctl.AhcAddress);
			dlgKeyCan.Address = ctl.AhcAddress;
			dlgKeyCan.Contacts = data.Contacts;
			// On Cancel the row and its data are left as they were.
			if (dlgKeyCan.ShowDialog(this) == DialogResult.Cancel)
			{
				return;
			}
			// The dialog result replaces the row's contacts and redraws it.
			ctl.UpdateFormData(dlgKeyCan.GetContacts());
		}

		#endregion Private メソッド
	}

	/// <summary>
	/// AHC設定UIコントロール
	/// </summary>
	public class uctAhc : UserControl
	{

		#region デリゲート
		/// <summary>
		///  クリックデリゲート
		/// </summary>
		///  <param name="ctl">クリックしたコントロール</param>
		public delegate void AhcClickEventHandler(uctAhc ctl);
		#endregion

		#region フィールド
		/// <summary>AhcSettingInfo：設定情報</summary>
		private ISTool.GUI.FormData.AhcSettingData.AhcSettingInfo m_fdatAhc;

		/// <summary>int: コントロールの最小高さ</summary>
		private int m_minSize = 0;
		/// <summary>int: コントロールの最大高さ</summary>
		private int m_maxSize = 0;
		#endregion


		#region 定数
		/// <summary> 枠サイズ</summary>
		private const int BORDER_SIZE = 1;
		/// <summary> 縦線位置(左)</summary>
		private const int VERTICAL_LINE_POS1 = 90;
		/// <summary> 縦線位置(中央)</summary>
		private const int VERTICAL_LINE_POS2 = 570;
		/// <summary> 縦線位置(右)</summary>
		private const int VERTICAL_LINE_POS3 = 810;
		/// <summary> アイコンサイズ(横)</summary>
		private const int ICON_WIDTH = 45;
		/// <summary> アイコンサイズ(縦)</summary>
		private const int ICON_HEIGHT = 35;
		/// <summary> アイコン表示位置(左)</summary>
		private const int ICON_INPUT_LEFT = 5;
		/// <summary> 文字列表示幅(項目名)</summary>
		private const int STRING_TITLE_WIDTH = 32;
		/// <summary> 文字列表示幅(区切り)</summary>
		private const int STRING_SPLIT_WIDTH = 11;
		/// <summary> 文字列表示幅(名前)</summary>
		private const int STRING_NAME_WIDTH = 190;
		/// <summary> 表示アドレス位置(左)</summary>
		private const int ADRS_INPUT_LEFT = 50;
		/// <summary> 表示値位置(左列)</summary>
		private const int STRING_INPUT1_LEFT = 95;
		/// <summary> 表示値位置(中列)</summary>
		private const int STRING_INPUT2_LEFT = 333;
		/// <summary> 表示値位置(右列)</summary>
		private const int STRING_OUTPUT_LEFT = 575;
		/// <summary> 文字列表示位置</summary>
		private const int STRING_TOP = 8;
		/// <summary> ポート番号最大値</summary>
		private const int PORT_MAX = 15;
		#endregion

		#region コントロール
		/// <summary>コンポーネント</summary>
		private System.ComponentModel.IContainer components = null;
		/// <summary>AHC表示パネル</summary>
		private System.Windows.Forms.Panel pnlAhc;
		/// <summary>設定ボタン</summary>
		private System.Windows.Forms.Button btnSetting;
		#endregion

		#region プロパティ
		/// <summary>
		/// AHCアドレス
		/// </summary>
		public int AhcAddress { get; private set; }
		#endregion プロパティ

		#region 操作イベント（Clickイベント）
		/// <summary>AHCボタンクリック</summary>
		public event AhcClickEventHandler AhcClickEvent;
		#endregion 

		#region 画面操作
		#region 初期化
		/// <summary>
		/// 初期化処理
		/// </summary>
		/// <param name="adrs">AHCアドレス</param>
		public uctAhc(int adrs)
		{
			InitializeComponent();
			AhcAddress = adrs;
			// The designer height of the panel is the smallest height a row may have, even if it
			// has no contacts.
			m_minSize = this.pnlAhc.Height;
			// Height of the drawing bitmap: PORT_MAX rows of text, each Font.Height plus
			// STRING_TOP, plus a top margin; with a 12 px font that is (12 + 8) * 15 + 8 = 308.
			m_maxSize = (this.Font.Height + STRING_TOP) * PORT_MAX + STRING_TOP;
			this.DoubleBuffered = true;
		}
		#endregion

		#region データの設定/取得
		/// <summary>
		/// 画面にデータを表示
		/// </summary>
		/// <param name="data">設定情報</param>
		public void DispData(AhcSettingData.AhcSettingInfo data)
		{
			// The info is kept so UpdateFormData can later change only its contacts before
			// redrawing.
			this.m_fdatAhc = data;
			drawData();
		}

		/// <summary>
		/// コンタクト名の更新
		/// </summary>
		/// <param name="contacts">コンタクト情報</param>
        public void UpdateFormData(Dictionary<string, string> contacts)
        {
            // The contacts are assigned to the stored info and the whole row is drawn again from
            // it.
            this.m_fdatAhc.Contacts = contacts;
            drawData();
        }
        #endregion

        #region 選択データの表示
        /// <summary>
        /// 描画処理
        /// </summary>
        private void drawData()
		{
			//背景描画
			var bmp = new Bitmap(this.pnlAhc.Width, this.m_maxSize);
			// All drawing goes to this off-screen bitmap, and only a cropped copy of it reaches
			// the panel.
			var g = Graphics.FromImage(bmp);
			g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;
			g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;

			// パネルサイズ
			int maxHeight = this.m_minSize;

			//文字色
			System.Drawing.Brush brush = new SolidBrush(SystemColors.ControlText);
			// Names wider than their cell are cut off with an ellipsis on one line, not wrapped.
			StringFormat strFormat = new StringFormat();
			strFormat.Trimming = StringTrimming.EllipsisCharacter;
			strFormat.FormatFlags = StringFormatFlags.NoWrap;

			// 入力IO番号・コンタクト名取得
			var contacts = this.m_fdatAhc.Contacts;

			// 表示用入力IO番号・コンタクト名作成
			var lstContacts = new Dictionary<string, string>[3];
			string isSubStr = "";
			string inPort = "";

			// ディクショナリの初期化
			lstContacts[0] = new Dictionary<string, string>();
			// 入力: dI
			foreach (var di in contacts.Where(c => c.Key.StartsWith("DI")))
			{
				// "_"[0] is the char '_', so a key such as "DI_3" gives the port "3"; a key
				// without an underscore makes index 1 throw.
				inPort = di.Key.Split("_"[0])[1];
				// The label is a resource prefix plus the port, and Add throws if two contacts
				// produce the same label.
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_DI + inPort; //文字列を追加
				lstContacts[0].Add(isSubStr, di.Value);
			}

			// 辞書1(2列目)
			lstContacts[1] = new Dictionary<string, string>();

			// 入力: ei
			foreach (var itm in contacts.Where(c => c.Key.StartsWith("EI")))
			{
				// EI and AI contacts share the middle column, EI first, so their labels must not
				// collide.
				inPort = itm.Key.Split("_"[0])[1];
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_EI + inPort; //文字列を追加
				lstContacts[1].Add(isSubStr, itm.Value);
			}

			// 入力: aI
			foreach (var itm in contacts.Where(c => c.Key.StartsWith("AI")))
			{
				inPort = itm.Key.Split("_"[0])[1];
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_AI + inPort; //文字列を追加
				lstContacts[1].Add(isSubStr, itm.Value);
			}

			// 辞書2(3列目)
			lstContacts[2] = new Dictionary<string, string>();

			// 出力: dO
			foreach (var itm in contacts.Where(c => c.Key.StartsWith("DO")))
			{
				// DO, EO and AO contacts fill the right-hand column in that order.
				inPort = itm.Key.Split("_"[0])[1];
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_DO + inPort; //文字列を追加
				lstContacts[2].Add(isSubStr, itm.Value);
			}

			// 出力: eO
			foreach (var itm in contacts.Where(c => c.Key.StartsWith("EO")))
			{
				inPort = itm.Key.Split("_"[0])[1];
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_EO + inPort; //文字列を追加
				lstContacts[2].Add(isSubStr, itm.Value);
			}

			// 出力: aO
			foreach (var itm in contacts.Where(c => c.Key.StartsWith("AO")))
			{
				inPort = itm.Key.Split("_"[0])[1];
				isSubStr = StringResource.Resources_Etc.AHC_ContactName_AO + inPort; //文字列を追加
				lstContacts[2].Add(isSubStr, itm.Value);
			}

			// The left edges of the three columns, in the same order as the three dictionaries.
			var lstCol = new List<int>
			{
				STRING_INPUT1_LEFT,
				STRING_INPUT2_LEFT,
				STRING_OUTPUT_LEFT
			};

			for (int i = 0; i < lstCol.Count; i++)
			{
				// Each column starts at the top margin on its own, so row positions in one column
				// do not depend on the others.
				int maxCol = STRING_TOP;
				foreach (var itm in lstContacts[i])
				{
					g.DrawString(itm.Key, this.Font, brush, lstCol[i], maxCol);                           // ポート番号
					g.DrawString("：", this.Font, brush, (lstCol[i] + STRING_TITLE_WIDTH), maxCol);     // 「：」
					// The name goes in a clipped box starting after the label and colon widths,
					// STRING_NAME_WIDTH wide and one line high.
					g.DrawString(itm.Value, this.Font, brush,                                              // 名前
						new Rectangle((lstCol[i] + STRING_TITLE_WIDTH + STRING_SPLIT_WIDTH), maxCol,
						STRING_NAME_WIDTH, this.Font.Height + 1), strFormat);
					// Rows step by Font.Height + STRING_TOP; with a 12 px font, rows sit at 8, 28,
					// 48, and after three rows maxCol is 68.
					maxCol += this.Font.Height + STRING_TOP;
					// The row height ends up as the bottom of the tallest column, never less than
					// m_minSize.
					maxHeight = Math.Max(maxHeight, maxCol);
				}
			}

			// 高さを設定
			this.pnlAhc.Height = maxHeight;
			// Both the panel and the control get the new height, so the flow panel lays rows out
			// at their drawn size.
			this.Height = maxHeight;

			// AHCアイコン表示
			Image icon = ImageResource.Resources_Icon_Unit.AHC_Unit;
			if (icon != null)
			{
				// The offset 17 equals ICON_HEIGHT / 2 in integer arithmetic, which centres the
				// icon vertically on the row.
				g.DrawImage(icon, new Rectangle(ICON_INPUT_LEFT, pnlAhc.Height / 2 - 17, ICON_WIDTH, ICON_HEIGHT));
			}

			//アドレス
			g.DrawString(this.AhcAddress.ToString(), this.Font, brush, ADRS_INPUT_LEFT, this.pnlAhc.Height / 2 - this.Font.Height / 2);

			// The button is centred vertically to match the new row height.
			this.btnSetting.Top = this.pnlAhc.Height / 2 - this.btnSetting.Height / 2; //ボタンの配置

			//線の描画
			var pen = new Pen(Color.Black, BORDER_SIZE);
			// The three dividers split the row into the icon and address area and the three text
			// columns, and run the full row height.
			g.DrawLine(pen, VERTICAL_LINE_POS1, 0, VERTICAL_LINE_POS1, this.pnlAhc.Height);
			g.DrawLine(pen, VERTICAL_LINE_POS2, 0, VERTICAL_LINE_POS2, this.pnlAhc.Height);
			g.DrawLine(pen, VERTICAL_LINE_POS3, 0, VERTICAL_LINE_POS3, this.pnlAhc.Height);

			// The previous background is disposed before it is replaced, since each redraw makes a
			// new bitmap.
			if (pnlAhc.BackgroundImage != null)
			{
				this.pnlAhc.BackgroundImage.Dispose();
				this.pnlAhc.BackgroundImage = null;
			}
			// Only the part of the bitmap within the panel's width and new height is copied, so
			// the background matches the row size.
			this.pnlAhc.BackgroundImage = (Bitmap)bmp.Clone(new Rectangle(0, 0, this.pnlAhc.Width, this.pnlAhc.Height), bmp.PixelFormat);

			// The clone is a separate bitmap, so the drawing objects and the full-size bitmap can
			// be released here.
			brush.Dispose();
			pen.Dispose();
			g.Dispose();
			bmp.Dispose();
		}
		#endregion
		#endregion

		#region ボタンイベント
		/// <summary>
		/// 設定クリック
		/// </summary>
		/// <param name="sender">イベント発生オブジェクト</param>
		/// <param name="e">イベント引数</param>
		private void btnSetting_Click(object sender, EventArgs e)
		{
			// Hands the click to whoever subscribed, passing this row so they can read its
			// address.
			AhcClickEvent(this);
		}
		#endregion ボタンイベント

		#region コンポーネント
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
			// The background image is the clone made in drawData and belongs to this control, so
			// it is disposed along with it.
			if (disposing && pnlAhc != null && pnlAhc.BackgroundImage != null)
			{
				pnlAhc.BackgroundImage.Dispose();
				pnlAhc.BackgroundImage = null;
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// コントロールの初期化
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(uctAhc));
			this.pnlAhc = new System.Windows.Forms.Panel();
			this.btnSetting = new System.Windows.Forms.Button();
			this.pnlAhc.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlAhc
			// 
			resources.ApplyResources(this.pnlAhc, "pnlAhc");
			this.pnlAhc.BackColor = System.Drawing.Color.White;
			this.pnlAhc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlAhc.Controls.Add(this.btnSetting);
			this.pnlAhc.Name = "pnlAhc";
			// 
			// btnSetting
			// 
			resources.ApplyResources(this.btnSetting, "btnSetting");
			this.btnSetting.Name = "btnSetting";
			this.btnSetting.TabStop = false;
			this.btnSetting.UseVisualStyleBackColor = true;
			this.btnSetting.Click += new System.EventHandler(this.btnSetting_Click);
			// 
			// uctAhc
			// 
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.pnlAhc);
			this.Name = "uctAhc";
			this.pnlAhc.ResumeLayout(false);
			this.ResumeLayout(false);
		}
		#endregion コンポーネント
	}
}

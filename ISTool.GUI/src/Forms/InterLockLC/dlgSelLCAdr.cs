using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;

namespace ISTool.GUI.Forms.InterLockLC
{
	public partial class dlgSelLCAdr : Form
	{
		public int LCNo;

		/// <summary>
		/// 選択済LC番号
		/// </summary>
		public int SelAdrs { get; set; }

		/// <summary>
		/// 選択上限数
		/// </summary>
		public int MaxCnt { private get; set; }

		public Func<int,int,bool> EnableAdrChecker
		{
			set
			{
				uctSelNo.SetEnableChecker(no =>
				{
					// LCNo is read each time the checker runs, so a later change to LCNo still
					// applies.
					return value(LCNo, no);
				});
			}
		}

		public dlgSelLCAdr()
		{
			InitializeComponent();

			this.uctSelNo.OnItemSelecting += new EventHandler<ItemSelectingEventArgs>(this.uctSelNo_OnItemSelecting);
		}

		/// <summary>
		/// 選択番号変更イベントハンドラ
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
		{
			// MaxCnt defaults to 0, so unless the caller sets it every new pick is refused.
			e.Cancel = uctSelNo.GetSelected().Count() >= MaxCnt;
		}

		/// <summary>
		/// フォーム表示イベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void dlgSelLCAdr_Load(object sender, EventArgs e)
		{
			// 選択中のアドレスを設定する
			this.uctSelNo.SetSelected(SelAdrs);

			this.ActiveControl = this.btnOK;
		}

		/// <summary>
		/// ＯＫボタンイベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnOK_Click(object sender, EventArgs e)
		{
			// SelAdrs changes only on OK; Cancel leaves the caller's value as it was.
			this.SelAdrs = getSelAdr();

			DialogResult = DialogResult.OK;
			Close();

		}

		/// <summary>
		/// キャンセルボタンイベント
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnCancel_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
			Close();

		}

		/// <summary>
		/// フォームからLC番号を取得
		/// </summary>
		/// <returns></returns>
		private int getSelAdr()
		{
			// Returns 0 when nothing is selected, and only the first number when several are.
			int selAdr = 0;

			IEnumerable<int> selNo = uctSelNo.GetSelected();
			if (selNo.Count() != 0)
			{
				selAdr = selNo.First();
			}

			return selAdr;
		}
	}
}

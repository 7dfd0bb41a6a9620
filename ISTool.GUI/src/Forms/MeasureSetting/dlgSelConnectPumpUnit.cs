/*
 * Lets the user pick one AE/SubCC number from 1 to 4 and pump unit addresses from 51 to 100,
 * keeping a separate address list per AE/SubCC in SelectAdrs. Switching AE/SubCC first stores the
 * shown addresses under the old number, then loads the new number's list and rebinds the address
 * enable check to it. The caller must set SelectAdrs, EnableAdrChecker and SelectedAeSubNo before
 * the dialog loads, since Load reads all three.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Utility;

namespace ISTool.GUI.Forms.MeasureSetting
{
	public partial class dlgSelConnectPumpUnit : Form
	{
		/// <summary>ポンプユニットCC/SubCC</summary>
		public int MCpSubCCNo { private get; set; }
				
		/// <summary>[入力]ポンプユニットアドレス入力No</summary>
		public int MCpAdrNo { private get; set; }

		/// <summary>[入力]ポンプユニットチャンネル入力No</summary>
		public int MCpChNo { private get; set; }

		/// <summary>[入出力]選択したポンプユニットAE/SubCC/アドレス情報</summary>
		public SortedDictionary<int, List<int>> SelectAdrs { get; set; }

		/// <summary>[入力]選択可能数</summary>
		public int MaxCnt { private get; set; }

		/// <summary>[入力]AE/SubCC選択可能可否判定処理設定</summary>
		public Func<int, bool> EnableCCChecker { set { uctSelectCC.SetEnableChecker(value.Invoke); } }

		/// <summary>[入力]アドレス選択可能可否判定処理設定</summary>
		public Func<int, int, int, int, int, bool> EnableAdrChecker { private get; set; }

		/// <summary>[入出力]選択AE/SubCC番号</summary>
		public int SelectedAeSubNo { get { return uctSelectCC.GetSelected().First(); } set { uctSelectCC.SetSelected(value); } }
        /// <summary>選択アドレス</summary>
        private List<int> selectedAdrs { get { return new List<int>(uctSelectAdrs.GetSelected()); } set { uctSelectAdrs.SetSelected(value); } }

        public dlgSelConnectPumpUnit()
		{
			InitializeComponent();
						
			//選択肢文字列セット
			foreach (uctSelectNo.SelectionItem s in uctSelectCC.SelectionItems)
			{
				// Replaces the designer's plain texts with display text built from each item's ID;
				// the IDs stay as the selection keys.
				s.Text = StringCreator.CreateSubCCDisplay(s.ID);
			}
						
			//選択変更イベント設定
			uctSelectCC.OnItemSelecting += uctSelectCC_OnItemSelecting;
			uctSelectAdrs.OnItemSelecting += uctSelectAdrs_OnItemSelecting;
		}
				
		/// <summary>AE/SubCC選択変更イベント処理</summary>
		private void uctSelectCC_OnItemSelecting(object sender, ItemSelectingEventArgs e)
		{
			//現在選択しているAE/SubCC情報を退避
			SelectAdrs[SelectedAeSubNo] = selectedAdrs;

			//AE/SubCC選択肢を切り替える
			SelectedAeSubNo = e.SelectedNo;
		
			//選択しているAE/SubCCから表示情報を切り替える
			changeAeSubNoInfo();
		}

		/// <summary>アドレス選択変更イベント処理</summary>
		private void uctSelectAdrs_OnItemSelecting(object sender, ItemSelectingEventArgs e)
		{
			// Counts the addresses shown now plus every other AE/SubCC's stored list, skipping the
			// current key so it is not counted twice; e.g. 2 shown, 3 stored elsewhere and MaxCnt
			// 5 gives 5, so the change is cancelled.
			int all = selectedAdrs.Count;
			foreach (KeyValuePair<int, List<int>> p in SelectAdrs
				.Where(p => p.Key != SelectedAeSubNo && p.Value.Count > 0))
			{
				all += p.Value.Count;
			}
			if (all >= MaxCnt)
			{
				e.Cancel = true;
			}
		}
						
		/// <summary>ロード時イベント処理</summary>
		private void dlgSelConnectPumpUnit_Load(object sender, EventArgs e)
		{
			//初期表示は現在選択しているAE/SubCCから表示情報を切り替える
			changeAeSubNoInfo();

			//OKボタンにフォーカスを当てる
			ActiveControl = btnOK;
		}

		/// <summary>OKボタン押下時イベント処理</summary>
		private void btnOK_Click(object sender, EventArgs e)
		{
			//現在選択しているAE/SubCC情報を退避
			SelectAdrs[SelectedAeSubNo] = selectedAdrs;

			//OKで終了
			DialogResult = DialogResult.OK;
			Close();
		}
		/// <summary>キャンセルボタン押下時イベント処理</summary>
		private void btnCancel_Click(object sender, EventArgs e)
		{
			//CANCELで終了
			DialogResult = DialogResult.Cancel;
			// Entries already written to SelectAdrs while switching AE/SubCC stay there, since the
			// dictionary is the caller's own object.
			Close();
		}

		/// <summary>アドレス選択画面のAE/SubCCに関わる表示情報更新</summary>
		private void changeAeSubNoInfo()
		{
			//選択しているCC/SubCCとに応じたアドレス選択可能可否判定処理に切り替える
			uctSelectAdrs.SetEnableChecker(no =>
				EnableAdrChecker(MCpSubCCNo, MCpAdrNo, MCpChNo, SelectedAeSubNo, no));

			//AE/SubCC番号に選択しているアドレス情報があったならそれをセット
			if (SelectAdrs.ContainsKey(SelectedAeSubNo))
			{
				selectedAdrs = SelectAdrs[SelectedAeSubNo];
			}
			//なかったらクリア
			else
			{
				// An AE/SubCC with no entry starts with no addresses selected; it gets an entry
				// only when saved on a switch or OK.
				selectedAdrs = new List<int>();
			}
		}
	}
}

/*
 * Loads one controller's basic system settings from a BaseSystemData object into text boxes and
 * radio-button groups, lets the user edit them, checks the input and writes it back to the shared
 * model. loadData must run first, because it creates formData, which every other method reads or
 * writes. dispData then fills the screen for the selected controller, checkInputErr validates the
 * location and address fields, and decideData copies the screen into formData through SetData
 * before saving. Each radio group is an array whose index is the stored list value, so loading and
 * saving depend on the array order set in initFormSetting. A separate read, started by the Get
 * button, reports back through monitorCompleted, and dispData, ChangeCCSelect and Closing stop it.
 */
using System;
using System.Windows.Forms;

using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Resources;
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Data;

namespace ISTool.GUI.Forms
{
	/// <summary>
	/// 設定 画面クラス。
	/// </summary>
	public class frmBaseSystem : uctBase
	{
		/// <summary>
		/// pnlExternalSettingの高さ初期値。
		/// </summary>
		private int pnlExternalSettingHeight;

		/// <summary>
		/// モデルデータ
		/// </summary>
		private ctlModel m_model;

		/// <summary>
		/// 表示データクラス
		/// </summary>
		private BaseSystemData formData;

		/// <summary>
		/// 詳細設定ダイアログ
		/// </summary>
		private dlgHiSetting HiSettingDlg;

		#region ■ラジオボタン配列
		/// <summary>
		/// CSV区切りリスト。
		/// </summary>
		private RadioButton[] rdoCSV;

		/// <summary>
		/// 小数点リスト。
		/// </summary>
		private RadioButton[] rdoDecimal;

		/// <summary>
		/// 各種禁止リスト。
		/// </summary>
		private RadioButton[] rdoProhibit;

		/// <summary>
		/// 機器外部信号リスト。
		/// </summary>
		private RadioButton[] rdoExternal;

		/// <summary>
		/// 外部出力信号リスト。
		/// </summary>
		private RadioButton[] rdoExOutput;

		/// <summary>
		/// 表示温度単位リスト。
		/// </summary>
		private RadioButton[] rdoTempUnit;

		/// <summary>
		/// 表示圧力単位リスト。
		/// </summary>
		private RadioButton[] rdoPressUnit;

		/// <summary>
		/// 日付表示形式リスト。
		/// </summary>
		private RadioButton[] rdoDateFormat;

		/// <summary>
		/// 時刻表示形式リスト。
		/// </summary>
		private RadioButton[] rdoTimeFormat;

		/// <summary>
		/// 略記名表示形式リスト。
		/// </summary>
		private RadioButton[] rdoShortName;

		/// <summary>
		/// フィルタサインリスト。
		/// </summary>
		private RadioButton[] rdoFilterSign;

		/// <summary>
		/// 室温(LCD)制御サインリスト。
		/// </summary>
		private RadioButton[] rdoRoomTempLCD;

		/// <summary>
		/// 室温制御サインリスト。
		/// </summary>
		private RadioButton[] rdoRoomTemp;

		/// <summary>
		/// 人感センサ表示リスト。
		/// </summary>
		private RadioButton[] rdoOccupancy;

		/// <summary>
		/// 照度センサ表示リスト。
		/// </summary>
		private RadioButton[] rdoBrightness;

		/// <summary>
		/// 温度センサ表示リスト。
		/// </summary>
		private RadioButton[] rdoRoomHumidity;
		#endregion ■ラジオボタン配列ここまで

		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.IContainer components;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public frmBaseSystem()
		{
			// InitializeComponent creates every control, so it must run before initFormSetting,
			// which puts those controls into arrays and reads their sizes.
			InitializeComponent();

			// initFormSetting records pnlExternalSetting's designer height here, before any
			// dispData call has shrunk the panel.
			initFormSetting();
		}

		/// <summary>
		/// 取得 ボタンのクリックイベント
		/// </summary>
		/// <param name="sender">sender</param>
		/// <param name="e">e</param>
		private void btnGet_Click(object sender, EventArgs e)
		{
			// The button stays disabled until monitorCompleted runs or the screen is reloaded by
			// dispData.
			formData.StartUpdateVersionValue((CcModel.CcID)getSelectingCc(), monitorCompleted);
			btnGet.Enabled = false;
		}

		/// <summary>
		/// モニタ状態を画面に反映します。
		/// </summary>
		private void monitorCompleted()
		{
			// The completion callback can arrive off the UI thread, so the labels are updated
			// through Invoke.
			Invoke(new MethodInvoker(() =>
			{
				// The labels show formData's number and version only on OK; on Error both labels
				// show the failure text.
				switch (formData.MonitorResult)
				{
					// モニタ成功時
					case MonitorResult.OK: // 処理完了
						lblNumber.Text = formData.Number;
						// Trim makes a version made only of spaces count as empty; for example,
						// Version "1.00" and VersionIF "2.10" show "1.00(2.10)".
						if (formData.Version.Trim().Equals("") && formData.VersionIF.Trim().Equals(""))
						{
							lblVersion.Text = "";
						}
						else
						{
							lblVersion.Text = formData.Version + "(" + formData.VersionIF + ")";
						}
						break;
					// モニタ失敗時
					case MonitorResult.Error: // エラー
						lblNumber.Text = Resources_Etc.NowValue_Failure;
						lblVersion.Text = Resources_Etc.NowValue_Failure;
						break;
					// 空欄の時（初期状態）
					default: // 上記以外すべて
						lblNumber.Text = "";
						lblVersion.Text = "";
						break;
				}
				// The button is enabled again in every case, including failure, so a new read can
				// be started.
				btnGet.Enabled = true;
			}));
		}
		#region Override methods
		/// <summary>
		/// メモリのデータを読み込んで画面に表示します。
		/// </summary>
		/// <param name="ccNo">CcID</param>
		protected override void dispData(CcID_form ccNo)
		{
			// Any read still running for the previous controller is stopped first so its result
			// cannot overwrite the labels of the newly loaded one.
			formData.AbortUpdateVersionValue();
			// The CcID_form value is cast to the model's CcID type, and every control filled below
			// reads the values this call loads.
			formData.LoadFromModel((CcModel.CcID)ccNo);
			txtName.Text = formData.Name;
			txtLocation.Text = formData.LocationID;
			lblNumber.Text = formData.Number;
			// Both strings empty leaves the label blank rather than showing a lone "()".
			if (formData.Version.Trim().Equals("") && formData.VersionIF.Trim().Equals(""))
			{
				lblVersion.Text = "";
			}
			else
			{
				lblVersion.Text = formData.Version + "(" + formData.VersionIF + ")";
			}
			// Any negative address is shown as an empty box, which matches the -1 that SetData
			// stores for an empty field.
			if (formData.MnetAdrs < 0)
			{
				txtMNetAdrs.Text = "";
			}
			else
			{
				txtMNetAdrs.Text = formData.MnetAdrs.ToString();
			}

			// Each stored value is used directly as an array index, so a value outside the array
			// length throws here.
			rdoDecimal[(int)formData.DecimalPoint].Checked = true;
			// Decimal is set before CSV, so if both stored values are comma, checking rdoCSVComma
			// here switches the decimal group to dot through rdoBase_CheckedChanged.
			rdoCSV[(int)formData.CSVSeperater].Checked = true;
			rdoProhibit[(int)formData.Prohibit].Checked = true;
			rdoExternal[(int)formData.External].Checked = true;

			// Alarm and low-temperature options are shown only when the feature is enabled and the
			// device IsAE200; when the feature is off, initFormSetting has already hidden them.
			if (AppSettings.EnableAlarm)
			{
				// Visibility is set again on each load because IsAE200 can differ between
				// controllers.
				rdoExtAlarm.Visible = formData.IsAE200;
			}

			if (AppSettings.EnableLowTempStop)
			{
				rdoExtLowTemp.Visible = formData.IsAE200;
			}

			// The height is reset to the value recorded at startup before subtracting, so
			// switching between controllers never subtracts the same row twice.
			pnlExternalSetting.Height = pnlExternalSettingHeight;
			// Each option that is not shown gives back its own height, so the panel shrinks
			// instead of leaving blank rows; with restore disabled and the device not IsAE200, all
			// three heights are taken off the recorded height.
			pnlExternalSetting.Height -= AppSettings.EnableRestore ? 0 : rdoExtRestore.Height;
			// Example: with a recorded height of 200, each option 20 high, restore and alarm
			// enabled and the device not IsAE200, the low-temperature feature enabled gives 200 -
			// 0 - 20 - 20 = 160.
			pnlExternalSetting.Height -= AppSettings.EnableAlarm && formData.IsAE200 ? 0 : rdoExtAlarm.Height;
			pnlExternalSetting.Height -= AppSettings.EnableLowTempStop && formData.IsAE200 ? 0 : rdoExtLowTemp.Height;

			rdoExOutput[(int)formData.ExOutput].Checked = true;
			// The ExOutput button is still checked above even when its panel is hidden, so SetData
			// reads a value from it either way.
			pnlExOutputSetting.Visible = formData.IsEnableExOutput;

			// The display groups below follow the same rule: the stored list value selects the
			// button at that array position.
			rdoTempUnit[(int)formData.TempUnit].Checked = true;
			rdoPressUnit[(int)formData.PressUnit].Checked = true;
			rdoDateFormat[(int)formData.DateFormat].Checked = true;
			rdoTimeFormat[(int)formData.TimeFormat].Checked = true;
			rdoShortName[(int)formData.ShortName].Checked = true;
			rdoFilterSign[(int)formData.FilterSign].Checked = true;
			rdoRoomTempLCD[(int)formData.RoomTempLCD].Checked = true;
			rdoRoomTemp[(int)formData.RoomTemp].Checked = true;
			rdoOccupancy[(int)formData.Occupancy].Checked = true;
			rdoBrightness[(int)formData.Brightness].Checked = true;
			rdoRoomHumidity[(int)formData.RoomHumidity].Checked = true;

			// The button is enabled on every load, so it can be used for the newly loaded
			// controller even if an earlier read had disabled it.
			btnGet.Enabled = true;
		}

		/// <summary>
		/// 画面の内容をデータクラスにセットします。
		/// </summary>
		private void SetData()
		{
			// 空白時の対処
			formData.Name = txtName.Text;
			formData.LocationID = txtLocation.Text;
			// The empty case is handled first because Convert.ToInt32 throws on an empty string.
			if(txtMNetAdrs.Text.Equals(""))
			{
				// -1 stands for an empty address field; dispData turns any negative value back
				// into an empty box.
				formData.MnetAdrs = -1;
			}
			else
			{
				// SetData does no range check of its own; the 0 or 201 to 250 rule is kept in
				// checkInputErr.
				formData.MnetAdrs = Convert.ToInt32(txtMNetAdrs.Text);
			}
			// The value that CheckIndex gives for each array is cast straight to the list type, so
			// the button's position becomes the stored value; for example, rdoCSVColon at position
			// 1 stores the CSV value numbered 1.
			formData.CSVSeperater = (BaseSystemData.CSVSeperaterList)CheckIndex(rdoCSV);
			formData.DecimalPoint = (BaseSystemData.DecimalPointList)CheckIndex(rdoDecimal);
			formData.Prohibit = (BaseSystemData.ProhibitList)CheckIndex(rdoProhibit);
			formData.External = (BaseSystemData.ExternalList)CheckIndex(rdoExternal);
			formData.ExOutput = (BaseSystemData.ExOutputList)CheckIndex(rdoExOutput);
			formData.TempUnit = (BaseSystemData.TempUnitList)CheckIndex(rdoTempUnit);
			formData.PressUnit = (BaseSystemData.PressUnitList)CheckIndex(rdoPressUnit);
			formData.DateFormat = (BaseSystemData.DateFormatList)CheckIndex(rdoDateFormat);
			formData.TimeFormat = (BaseSystemData.TimeFormatList)CheckIndex(rdoTimeFormat);
			formData.ShortName = (BaseSystemData.ShortNameList)CheckIndex(rdoShortName);
			formData.FilterSign = (BaseSystemData.FilterSignList)CheckIndex(rdoFilterSign);
			// Both room temperature groups use RoomTempList, so their six-button arrays must keep
			// the same order.
			formData.RoomTempLCD = (BaseSystemData.RoomTempList)CheckIndex(rdoRoomTempLCD);
			formData.RoomTemp = (BaseSystemData.RoomTempList)CheckIndex(rdoRoomTemp);
			formData.Occupancy = (BaseSystemData.OccupancyList)CheckIndex(rdoOccupancy);
			formData.Brightness = (BaseSystemData.BrightnessList)CheckIndex(rdoBrightness);
			formData.RoomHumidity = (BaseSystemData.RoomHumidityList)CheckIndex(rdoRoomHumidity);
		}

		/// <summary>
		/// データクラスをメモリにセットします。
		/// </summary>
		protected override void decideData()
		{
			// The screen values must be copied into formData before saving, or the model would get
			// the values loaded last.
			SetData();
			// SaveToModel runs only after SetData, so the model receives what is on screen,
			// including any settings changed earlier in the detail dialog.
			formData.SaveToModel();
			// The name shown for the controller is updated from the saved name.
			updateCCName(formData.Name);
		}
		#endregion

		#region 基本システム(uctBase を継承した画面)テンプレート実装
		/// <summary>
		/// 読み込んだモデルデータを各データクラスインスタンスを生成します。
		/// </summary>
		/// <param name="model">モデルデータ</param>
		protected override void loadData(ctlModel model)
		{
			// ハンドルしやすくするためキャッシュ
			m_model = model;
			// The model is kept for btnSetAddress_Click, which passes it to the network dialog,
			// while formData wraps the model's data for all other methods.
			formData = new BaseSystemData(model.DataModel);
		}
		#endregion 基本システムテンプレート実装ここまで

		#region その他の関数
		/// <summary>
		/// 詳細設定ボタンクリック時の処理
		/// </summary>
		/// <param name="sender">イベント発生オブジェクト</param>
		/// <param name="e">イベント引数</param>
		private void btnHiSetting_Click(object sender, EventArgs e)
		{
			// The dialog exchanges plain ints, so each list value is cast to int here and cast
			// back after OK.
			HiSettingDlg.TimeMaster = (int)formData.TimeMaster;
			HiSettingDlg.SeasonType = (int)formData.SeasonType;
			HiSettingDlg.OldTypeMode = (int)formData.OldTypeMode;
			HiSettingDlg.HoldType = (int)formData.HoldType;

			// Cancel leaves formData unchanged; the dialog is reused, so it is filled from
			// formData again before each show.
			if (HiSettingDlg.ShowDialog() == DialogResult.Cancel)
			{
				// On Cancel the dialog's values are left in it, but the next click overwrites them
				// from formData.
				return;
			}

			// SetData does not touch these four fields, so the values chosen here stay in formData
			// until decideData saves them.
			formData.TimeMaster = (BaseSystemData.TimeMasterList)HiSettingDlg.TimeMaster;
			formData.SeasonType = (BaseSystemData.SeasonTypeList)HiSettingDlg.SeasonType;
			formData.OldTypeMode = (BaseSystemData.OldTypeModeList)HiSettingDlg.OldTypeMode;
			formData.HoldType = (BaseSystemData.HoldTypeList)HiSettingDlg.HoldType;
		}

		/// <summary>
		/// 外部機器情報設定ボタンイベント
		/// </summary>
		/// <param name="sender">イベント発生オブジェクト</param>
		/// <param name="e">イベント引数</param>
		private void btnSetAddress_Click(object sender, EventArgs e)
		{
			// A new network dialog is built on each click, unlike HiSettingDlg, which is created
			// once and reused.
			dlgSetNetwork setNetwork = new dlgSetNetwork();
			// The dialog receives the whole model and the selected controller and writes nothing
			// back here.
			setNetwork.DispInit(m_model, getSelectingCc());
			setNetwork.ShowDialog();
		}

		/// <summary>
		/// 画面の表示フォーマットを初期設定します。
		/// </summary>
		private void initFormSetting()
		{
			// 設定ラジオボタンを配列にセットします。
			rdoCSV = new RadioButton[] { rdoCSVComma, rdoCSVColon };
			// The first button stands for list value 0 and the second for value 1, as in every
			// array below.
			rdoDecimal = new RadioButton[] { rdoDecDot, rdoDecComma };
			rdoProhibit = new RadioButton[] { rdoPhbSCAll, rdoPhbRCOnly };
			// The array order is the enum order: SetData casts each array index to the matching
			// list value, and dispData indexes the array with that value, so reordering buttons
			// here changes what is saved and loaded.
			rdoExternal = new RadioButton[] { rdoExtWithout, rdoExtEmergency, rdoExtRestore, rdoExtOnOff, rdoExtAll, rdoExtAlarm, rdoExtLowTemp };
			rdoExOutput = new RadioButton[] { rdoExOutput1, rdoExOutput2 };
			rdoTempUnit = new RadioButton[] { rdoTempC, rdoTempF };
			// Three pressure units map to values 0, 1 and 2 in this order.
			rdoPressUnit = new RadioButton[] { rdoPressMpa, rdoPressPsi, rdoPressKgf };
			rdoDateFormat = new RadioButton[] { rdoDateDMY, rdoDateMDY, rdoDateYMD };
			rdoTimeFormat = new RadioButton[] { rdoTime12, rdoTime24 };
			rdoShortName = new RadioButton[] { rdoShortOn, rdoShortOff };
			rdoFilterSign = new RadioButton[] { rdoFilterOn, rdoFilterOff };
			// Both room temperature arrays list their six options in the same order, so one
			// RoomTempList value selects the matching button in either group.
			rdoRoomTempLCD = new RadioButton[] { rdoRTempLCDAlways, rdoRTempLCDDriving, rdoRTempLCDHide, rdoRTempLCDSetTemp, rdoRTempLCDBothALW, rdoRTempLCDBothDRV};
			rdoRoomTemp = new RadioButton[] { rdoRTempAlways, rdoRTempDriving, rdoRTempHide, rdoRTempSetTemp, rdoRTempBothALW, rdoRTempBothDRV};
			// The occupancy and brightness groups each hold four options, for values 0 to 3.
			rdoOccupancy = new RadioButton[] { rdoOcuOff, rdoOcuOcuOnly, rdoOcuVacOnly, rdoOcuBoth };
			rdoBrightness = new RadioButton[] { rdoBrtOff, rdoBrtBrtOnly, rdoBrtDarkOnly, rdoBrtBoth };
			rdoRoomHumidity = new RadioButton[] { rdoHumOn, rdoHumOff };

			// 日付表示形式ボタンのテキストを初期化
			foreach (RadioButton button in rdoDateFormat)
			{
				// Each date format label has its year placeholder replaced with the current year,
				// once at startup.
				button.Text = button.Text.Replace("YYYY", DateTime.Today.Year.ToString());
			}

			// ×の画像変更
			picImage1.Image = ImageResource.Resources_Icon_Etc.CC_Icon;

			// リストア機能 対応判断
			rdoExtRestore.Visible = AppSettings.EnableRestore;

            // アラーム機能 対応判断
            rdoExtAlarm.Visible = AppSettings.EnableAlarm;

            // 低温=停止機能 対応判断
            rdoExtLowTemp.Visible = AppSettings.EnableLowTempStop;

			// 詳細設定ダイアログ作成
			HiSettingDlg = new dlgHiSetting();

			// 機器外部信号パネルの初期高さを記録
			pnlExternalSettingHeight = pnlExternalSetting.Height;
        }
		#endregion その他の関数ここまで

		#region Override method
		/// <summary>
		/// 入力チェックを行います。
		/// </summary>
		/// <returns>bool （チェック結果）</returns>
		protected override bool checkInputErr()
		{
			// 拠点IDをチェックする
			if (txtLocation.Text.Length != 6)
			{
				// The location must have exactly six characters; for example "12345" or "1234567"
				// is rejected, and true is returned so the remaining checks are skipped.
				DisplayMessage.ShowWngMsg(
					Resources_Msg.Msg_BaseSystem_Warn_Location_Error);
				txtLocation.Focus();
				return true;
			}

			// isWrong gathers both address failures, empty and out of range, so one warning covers
			// them.
			bool isWrong = false;
			// An empty address is rejected here, although SetData would store an empty field as
			// -1.
			if (txtMNetAdrs.Text.Equals(""))
			{
				isWrong = true;
			}
			else
			{
				// An address of 0 passes without the range check.
				int selectedValue = Convert.ToInt32(txtMNetAdrs.Text);
				if (selectedValue != 0)
				{
					// Zero is accepted on its own, and any other address must lie between 201 and
					// 250 inclusive; for example 200 and 251 are rejected, and 201 is accepted.
					if (selectedValue > 250 || selectedValue < 201)
					{
						isWrong = true;
					}
				}
			}

			if(isWrong)
			{
				// The warning is shown and focus moves to the address box, so the user lands on
				// the field to correct.
				DisplayMessage.ShowWngMsg(
					Resources_Msg.Msg_BaseSystem_Warn_MNet_Error);
				txtMNetAdrs.Focus();
				return true;
			}
			// false means no input error was found.
			return false;
		}

		/// <summary>
		/// データが変更されたかどうかを判定します。
		/// </summary>
		/// <returns>データが変更されているか(true/false)</returns>
		protected override bool isDataChanged()
		{
			// The screen is copied into formData before comparing, so unsaved edits on the screen
			// count as changes.
			SetData();
			// Because SetData runs here, formData holds the screen values afterward, whatever the
			// caller then decides.
			return formData.IsDataChanged();
		}
		#endregion
		#region ラジオボタンイベント
		/// <summary>
		/// 複数のラジオボタンクリック時に共通の処理を行います。
		/// </summary>
		/// <param name="sender">イベント発生オブジェクト</param>
		/// <param name="e">イベント引数</param>
		private void rdoBase_CheckedChanged(object sender, EventArgs e)
		{
			// The handler is attached only to radio buttons in InitializeComponent, so the cast
			// holds for every sender.
			RadioButton thisRadioButton = (RadioButton)sender;

			// キーボード操作でしか動作しないTabStopプロパティをセットしないようにするため
			thisRadioButton.TabStop = false;

			// ラジオボタンで自分がチェックされていない場合、処理を終了
			if (!thisRadioButton.Checked)
			{
				// Unchecking a button also raises CheckedChanged, so the rules below run only for
				// the newly checked button.
				return;
			}

			// CSV区切り：カンマ選択時、小数点が同じカンマの場合は小数点をドットに変更
			if (thisRadioButton.Name.Equals(rdoCSVComma.Name) && rdoDecComma.Checked)
			{
				// Example: with decimal comma checked, choosing CSV comma checks rdoDecDot, which
				// unchecks rdoDecComma in the same panel; the handler then runs for rdoDecDot,
				// which neither rule matches, so the switch stops there.
				rdoDecDot.Checked = true;
			}

			// 小数点：カンマ選択時、CSV区切りがカンマの場合はCSV区切りをコロンに変更
			if (thisRadioButton.Name.Equals(rdoDecComma.Name) && rdoCSVComma.Checked)
			{
				// This mirrors the rule above, so the CSV separator and the decimal point are
				// never both comma after a user click.
				rdoCSVColon.Checked = true;
			}
		}
		#endregion

		#region　フォームから呼ばれる時の処理
		/// <summary>
		/// フォームを閉じる際に呼び出されます。
		/// </summary>
		public override void Closing()
		{
			// Stops the version read so its callback does not run after the form is gone.
			formData.AbortUpdateVersionValue();
		}

		/// <summary>
		/// CC切り替え時に呼び出されます。
		/// </summary>
		/// <param name="prevCC">切り替え前のCc画面設定</param>
		/// <param name="nextCC">切り替え後のCc画面設定</param>
		public override void ChangeCCSelect(ISTool.GUI.Controller.CcID_form prevCC, ISTool.GUI.Controller.CcID_form nextCC)
		{
			// Stops a running read so the result for the old controller is not shown for the new
			// one.
			formData.AbortUpdateVersionValue();
		}
		#endregion
		/// <summary>
		/// 使用しているすべてのリソースをクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースを破棄する場合は true を指定します。</param>
		protected override void Dispose(bool disposing)
		{
			// Only the designer container is disposed here; the base class handles the rest
			// through base.Dispose.
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナで生成されたコード

		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBaseSystem));
			this.pnlDisplay = new System.Windows.Forms.Panel();
			this.pnlRTempLCD = new System.Windows.Forms.Panel();
			this.rdoRTempLCDSetTemp = new System.Windows.Forms.RadioButton();
			this.rdoRTempLCDDriving = new System.Windows.Forms.RadioButton();
			this.rdoRTempLCDHide = new System.Windows.Forms.RadioButton();
			this.rdoRTempLCDBothDRV = new System.Windows.Forms.RadioButton();
			this.rdoRTempLCDBothALW = new System.Windows.Forms.RadioButton();
			this.rdoRTempLCDAlways = new System.Windows.Forms.RadioButton();
			this.lblRTempLCD = new System.Windows.Forms.Label();
			this.pnlHumidity = new System.Windows.Forms.Panel();
			this.rdoHumOff = new System.Windows.Forms.RadioButton();
			this.rdoHumOn = new System.Windows.Forms.RadioButton();
			this.lblHumidity = new System.Windows.Forms.Label();
			this.pnlShortName = new System.Windows.Forms.Panel();
			this.rdoShortOff = new System.Windows.Forms.RadioButton();
			this.rdoShortOn = new System.Windows.Forms.RadioButton();
			this.pnlBrightness = new System.Windows.Forms.Panel();
			this.rdoBrtBoth = new System.Windows.Forms.RadioButton();
			this.rdoBrtDarkOnly = new System.Windows.Forms.RadioButton();
			this.rdoBrtBrtOnly = new System.Windows.Forms.RadioButton();
			this.rdoBrtOff = new System.Windows.Forms.RadioButton();
			this.lblBrightness = new System.Windows.Forms.Label();
			this.pnlOccupancy = new System.Windows.Forms.Panel();
			this.rdoOcuBoth = new System.Windows.Forms.RadioButton();
			this.rdoOcuVacOnly = new System.Windows.Forms.RadioButton();
			this.rdoOcuOcuOnly = new System.Windows.Forms.RadioButton();
			this.rdoOcuOff = new System.Windows.Forms.RadioButton();
			this.pnlRTemp = new System.Windows.Forms.Panel();
			this.rdoRTempHide = new System.Windows.Forms.RadioButton();
			this.rdoRTempSetTemp = new System.Windows.Forms.RadioButton();
			this.rdoRTempDriving = new System.Windows.Forms.RadioButton();
			this.rdoRTempBothDRV = new System.Windows.Forms.RadioButton();
			this.rdoRTempBothALW = new System.Windows.Forms.RadioButton();
			this.rdoRTempAlways = new System.Windows.Forms.RadioButton();
			this.lblRTemp = new System.Windows.Forms.Label();
			this.lblOccupancy = new System.Windows.Forms.Label();
			this.pnlFilterSign = new System.Windows.Forms.Panel();
			this.rdoFilterOff = new System.Windows.Forms.RadioButton();
			this.rdoFilterOn = new System.Windows.Forms.RadioButton();
			this.lblFilterSign = new System.Windows.Forms.Label();
			this.lblShortName = new System.Windows.Forms.Label();
			this.pnlTimeFormat = new System.Windows.Forms.Panel();
			this.rdoTime24 = new System.Windows.Forms.RadioButton();
			this.rdoTime12 = new System.Windows.Forms.RadioButton();
			this.lblTimeFormat = new System.Windows.Forms.Label();
			this.pnlDateFormat = new System.Windows.Forms.Panel();
			this.rdoDateYMD = new System.Windows.Forms.RadioButton();
			this.rdoDateMDY = new System.Windows.Forms.RadioButton();
			this.rdoDateDMY = new System.Windows.Forms.RadioButton();
			this.lblDateFormat = new System.Windows.Forms.Label();
			this.pnlPress = new System.Windows.Forms.Panel();
			this.rdoPressKgf = new System.Windows.Forms.RadioButton();
			this.rdoPressPsi = new System.Windows.Forms.RadioButton();
			this.rdoPressMpa = new System.Windows.Forms.RadioButton();
			this.lblPress = new System.Windows.Forms.Label();
			this.pnlTemp = new System.Windows.Forms.Panel();
			this.rdoTempF = new System.Windows.Forms.RadioButton();
			this.rdoTempC = new System.Windows.Forms.RadioButton();
			this.lblTemp = new System.Windows.Forms.Label();
			this.lblDisplayTitle = new System.Windows.Forms.Label();
			this.pnlDecimal = new System.Windows.Forms.Panel();
			this.rdoDecComma = new System.Windows.Forms.RadioButton();
			this.rdoDecDot = new System.Windows.Forms.RadioButton();
			this.pnlCSV = new System.Windows.Forms.Panel();
			this.rdoCSVColon = new System.Windows.Forms.RadioButton();
			this.rdoCSVComma = new System.Windows.Forms.RadioButton();
			this.pnlSystem = new System.Windows.Forms.Panel();
			this.btnHiSetting = new System.Windows.Forms.Button();
			this.pnlMNet = new System.Windows.Forms.Panel();
			this.pnlExOutputSetting = new System.Windows.Forms.Panel();
			this.pnlExOutput = new System.Windows.Forms.Panel();
			this.rdoExOutput2 = new System.Windows.Forms.RadioButton();
			this.rdoExOutput1 = new System.Windows.Forms.RadioButton();
			this.lblExOutputTitle = new System.Windows.Forms.Label();
			this.pnlExternalSetting = new System.Windows.Forms.Panel();
			this.pnlExternal = new System.Windows.Forms.Panel();
			this.rdoExtLowTemp = new System.Windows.Forms.RadioButton();
			this.rdoExtAlarm = new System.Windows.Forms.RadioButton();
			this.rdoExtAll = new System.Windows.Forms.RadioButton();
			this.rdoExtOnOff = new System.Windows.Forms.RadioButton();
			this.rdoExtRestore = new System.Windows.Forms.RadioButton();
			this.rdoExtEmergency = new System.Windows.Forms.RadioButton();
			this.rdoExtWithout = new System.Windows.Forms.RadioButton();
			this.lblExternalTitle = new System.Windows.Forms.Label();
			this.pnlMNetSetting = new System.Windows.Forms.Panel();
			this.txtMNetAdrs = new ISTool.GUI.Forms.Controls.FormatTextBox();
			this.pnlProhibit = new System.Windows.Forms.Panel();
			this.rdoPhbRCOnly = new System.Windows.Forms.RadioButton();
			this.rdoPhbSCAll = new System.Windows.Forms.RadioButton();
			this.lblProhibit = new System.Windows.Forms.Label();
			this.lblMNetAdrs = new System.Windows.Forms.Label();
			this.lblMNetTitle = new System.Windows.Forms.Label();
			this.lblSystemTitle = new System.Windows.Forms.Label();
			this.pnlMainPart = new System.Windows.Forms.Panel();
			this.btnSetAddress = new System.Windows.Forms.Button();
			this.pnlGetter = new System.Windows.Forms.Panel();
			this.lblVersion = new System.Windows.Forms.Label();
			this.lblNumber = new System.Windows.Forms.Label();
			this.lblVersionT = new System.Windows.Forms.Label();
			this.lblNumberT = new System.Windows.Forms.Label();
			this.btnGet = new System.Windows.Forms.Button();
			this.lblNum6 = new System.Windows.Forms.Label();
			this.lblLocation = new System.Windows.Forms.Label();
			this.txtLocation = new ISTool.GUI.Forms.Controls.FormatTextBox();
			this.lblName = new System.Windows.Forms.Label();
			this.txtName = new ISTool.GUI.Forms.Controls.FormatTextBox();
			this.lblMainPartTitle = new System.Windows.Forms.Label();
			this.pnlLine1 = new System.Windows.Forms.Panel();
			this.pnlLine2 = new System.Windows.Forms.Panel();
			this.panel1 = new System.Windows.Forms.Panel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.picImage1 = new System.Windows.Forms.PictureBox();
			this.picImage2 = new System.Windows.Forms.PictureBox();
			this.picImage3 = new System.Windows.Forms.PictureBox();
			this.pnlContents.SuspendLayout();
			this.pnlDisplay.SuspendLayout();
			this.pnlRTempLCD.SuspendLayout();
			this.pnlHumidity.SuspendLayout();
			this.pnlShortName.SuspendLayout();
			this.pnlBrightness.SuspendLayout();
			this.pnlOccupancy.SuspendLayout();
			this.pnlRTemp.SuspendLayout();
			this.pnlFilterSign.SuspendLayout();
			this.pnlTimeFormat.SuspendLayout();
			this.pnlDateFormat.SuspendLayout();
			this.pnlPress.SuspendLayout();
			this.pnlTemp.SuspendLayout();
			this.pnlDecimal.SuspendLayout();
			this.pnlCSV.SuspendLayout();
			this.pnlSystem.SuspendLayout();
			this.pnlMNet.SuspendLayout();
			this.pnlExOutputSetting.SuspendLayout();
			this.pnlExOutput.SuspendLayout();
			this.pnlExternalSetting.SuspendLayout();
			this.pnlExternal.SuspendLayout();
			this.pnlMNetSetting.SuspendLayout();
			this.pnlProhibit.SuspendLayout();
			this.pnlMainPart.SuspendLayout();
			this.pnlGetter.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picImage1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.picImage2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.picImage3)).BeginInit();
			this.SuspendLayout();
			// 
			// pnlContents
			// 
			this.pnlContents.Controls.Add(this.picImage3);
			this.pnlContents.Controls.Add(this.picImage2);
			this.pnlContents.Controls.Add(this.picImage1);
			this.pnlContents.Controls.Add(this.panel2);
			this.pnlContents.Controls.Add(this.panel1);
			this.pnlContents.Controls.Add(this.pnlLine2);
			this.pnlContents.Controls.Add(this.pnlLine1);
			this.pnlContents.Controls.Add(this.pnlMainPart);
			this.pnlContents.Controls.Add(this.pnlSystem);
			this.pnlContents.Controls.Add(this.pnlCSV);
			this.pnlContents.Controls.Add(this.pnlDisplay);
			this.pnlContents.Controls.Add(this.pnlDecimal);
			resources.ApplyResources(this.pnlContents, "pnlContents");
			// 
			// btnDecision
			// 
			resources.ApplyResources(this.btnDecision, "btnDecision");
			// 
			// btnReturn
			// 
			resources.ApplyResources(this.btnReturn, "btnReturn");
			// 
			// lblSetTitle
			// 
			resources.ApplyResources(this.lblSetTitle, "lblSetTitle");
			// 
			// btnAcquisition
			// 
			resources.ApplyResources(this.btnAcquisition, "btnAcquisition");
			// 
			// pnlDisplay
			// 
			resources.ApplyResources(this.pnlDisplay, "pnlDisplay");
			this.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlDisplay.Controls.Add(this.pnlRTempLCD);
			this.pnlDisplay.Controls.Add(this.lblRTempLCD);
			this.pnlDisplay.Controls.Add(this.pnlHumidity);
			this.pnlDisplay.Controls.Add(this.lblHumidity);
			this.pnlDisplay.Controls.Add(this.pnlShortName);
			this.pnlDisplay.Controls.Add(this.pnlBrightness);
			this.pnlDisplay.Controls.Add(this.lblBrightness);
			this.pnlDisplay.Controls.Add(this.pnlOccupancy);
			this.pnlDisplay.Controls.Add(this.pnlRTemp);
			this.pnlDisplay.Controls.Add(this.lblRTemp);
			this.pnlDisplay.Controls.Add(this.lblOccupancy);
			this.pnlDisplay.Controls.Add(this.pnlFilterSign);
			this.pnlDisplay.Controls.Add(this.lblFilterSign);
			this.pnlDisplay.Controls.Add(this.lblShortName);
			this.pnlDisplay.Controls.Add(this.pnlTimeFormat);
			this.pnlDisplay.Controls.Add(this.lblTimeFormat);
			this.pnlDisplay.Controls.Add(this.pnlDateFormat);
			this.pnlDisplay.Controls.Add(this.lblDateFormat);
			this.pnlDisplay.Controls.Add(this.pnlPress);
			this.pnlDisplay.Controls.Add(this.lblPress);
			this.pnlDisplay.Controls.Add(this.pnlTemp);
			this.pnlDisplay.Controls.Add(this.lblTemp);
			this.pnlDisplay.Controls.Add(this.lblDisplayTitle);
			this.pnlDisplay.Name = "pnlDisplay";
			// 
			// pnlRTempLCD
			// 
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDSetTemp);
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDDriving);
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDHide);
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDBothDRV);
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDBothALW);
			this.pnlRTempLCD.Controls.Add(this.rdoRTempLCDAlways);
			resources.ApplyResources(this.pnlRTempLCD, "pnlRTempLCD");
			this.pnlRTempLCD.Name = "pnlRTempLCD";
			// 
			// rdoRTempLCDSetTemp
			// 
			resources.ApplyResources(this.rdoRTempLCDSetTemp, "rdoRTempLCDSetTemp");
			this.rdoRTempLCDSetTemp.Name = "rdoRTempLCDSetTemp";
			this.rdoRTempLCDSetTemp.UseVisualStyleBackColor = true;
			// 
			// rdoRTempLCDDriving
			// 
			resources.ApplyResources(this.rdoRTempLCDDriving, "rdoRTempLCDDriving");
			this.rdoRTempLCDDriving.Name = "rdoRTempLCDDriving";
			this.rdoRTempLCDDriving.UseVisualStyleBackColor = true;
			this.rdoRTempLCDDriving.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempLCDHide
			// 
			resources.ApplyResources(this.rdoRTempLCDHide, "rdoRTempLCDHide");
			this.rdoRTempLCDHide.Name = "rdoRTempLCDHide";
			this.rdoRTempLCDHide.UseVisualStyleBackColor = true;
			this.rdoRTempLCDHide.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempLCDBothDRV
			// 
			resources.ApplyResources(this.rdoRTempLCDBothDRV, "rdoRTempLCDBothDRV");
			this.rdoRTempLCDBothDRV.Name = "rdoRTempLCDBothDRV";
			this.rdoRTempLCDBothDRV.UseVisualStyleBackColor = true;
			this.rdoRTempLCDBothDRV.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempLCDBothALW
			// 
			resources.ApplyResources(this.rdoRTempLCDBothALW, "rdoRTempLCDBothALW");
			this.rdoRTempLCDBothALW.Name = "rdoRTempLCDBothALW";
			this.rdoRTempLCDBothALW.UseVisualStyleBackColor = true;
			this.rdoRTempLCDBothALW.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempLCDAlways
			// 
			resources.ApplyResources(this.rdoRTempLCDAlways, "rdoRTempLCDAlways");
			this.rdoRTempLCDAlways.Name = "rdoRTempLCDAlways";
			this.rdoRTempLCDAlways.UseVisualStyleBackColor = true;
			this.rdoRTempLCDAlways.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblRTempLCD
			// 
			resources.ApplyResources(this.lblRTempLCD, "lblRTempLCD");
			this.lblRTempLCD.Name = "lblRTempLCD";
			// 
			// pnlHumidity
			// 
			this.pnlHumidity.Controls.Add(this.rdoHumOff);
			this.pnlHumidity.Controls.Add(this.rdoHumOn);
			resources.ApplyResources(this.pnlHumidity, "pnlHumidity");
			this.pnlHumidity.Name = "pnlHumidity";
			// 
			// rdoHumOff
			// 
			resources.ApplyResources(this.rdoHumOff, "rdoHumOff");
			this.rdoHumOff.Name = "rdoHumOff";
			this.rdoHumOff.UseVisualStyleBackColor = true;
			this.rdoHumOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoHumOn
			// 
			resources.ApplyResources(this.rdoHumOn, "rdoHumOn");
			this.rdoHumOn.Name = "rdoHumOn";
			this.rdoHumOn.UseVisualStyleBackColor = true;
			this.rdoHumOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblHumidity
			// 
			resources.ApplyResources(this.lblHumidity, "lblHumidity");
			this.lblHumidity.Name = "lblHumidity";
			// 
			// pnlShortName
			// 
			this.pnlShortName.Controls.Add(this.rdoShortOff);
			this.pnlShortName.Controls.Add(this.rdoShortOn);
			resources.ApplyResources(this.pnlShortName, "pnlShortName");
			this.pnlShortName.Name = "pnlShortName";
			// 
			// rdoShortOff
			// 
			resources.ApplyResources(this.rdoShortOff, "rdoShortOff");
			this.rdoShortOff.Name = "rdoShortOff";
			this.rdoShortOff.UseVisualStyleBackColor = true;
			this.rdoShortOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoShortOn
			// 
			resources.ApplyResources(this.rdoShortOn, "rdoShortOn");
			this.rdoShortOn.Name = "rdoShortOn";
			this.rdoShortOn.UseVisualStyleBackColor = true;
			this.rdoShortOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// pnlBrightness
			// 
			this.pnlBrightness.Controls.Add(this.rdoBrtBoth);
			this.pnlBrightness.Controls.Add(this.rdoBrtDarkOnly);
			this.pnlBrightness.Controls.Add(this.rdoBrtBrtOnly);
			this.pnlBrightness.Controls.Add(this.rdoBrtOff);
			resources.ApplyResources(this.pnlBrightness, "pnlBrightness");
			this.pnlBrightness.Name = "pnlBrightness";
			// 
			// rdoBrtBoth
			// 
			resources.ApplyResources(this.rdoBrtBoth, "rdoBrtBoth");
			this.rdoBrtBoth.Name = "rdoBrtBoth";
			this.rdoBrtBoth.UseVisualStyleBackColor = true;
			this.rdoBrtBoth.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoBrtDarkOnly
			// 
			resources.ApplyResources(this.rdoBrtDarkOnly, "rdoBrtDarkOnly");
			this.rdoBrtDarkOnly.Name = "rdoBrtDarkOnly";
			this.rdoBrtDarkOnly.UseVisualStyleBackColor = true;
			this.rdoBrtDarkOnly.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoBrtBrtOnly
			// 
			resources.ApplyResources(this.rdoBrtBrtOnly, "rdoBrtBrtOnly");
			this.rdoBrtBrtOnly.Name = "rdoBrtBrtOnly";
			this.rdoBrtBrtOnly.UseVisualStyleBackColor = true;
			this.rdoBrtBrtOnly.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoBrtOff
			// 
			resources.ApplyResources(this.rdoBrtOff, "rdoBrtOff");
			this.rdoBrtOff.Name = "rdoBrtOff";
			this.rdoBrtOff.UseVisualStyleBackColor = true;
			this.rdoBrtOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblBrightness
			// 
			resources.ApplyResources(this.lblBrightness, "lblBrightness");
			this.lblBrightness.Name = "lblBrightness";
			// 
			// pnlOccupancy
			// 
			this.pnlOccupancy.Controls.Add(this.rdoOcuBoth);
			this.pnlOccupancy.Controls.Add(this.rdoOcuVacOnly);
			this.pnlOccupancy.Controls.Add(this.rdoOcuOcuOnly);
			this.pnlOccupancy.Controls.Add(this.rdoOcuOff);
			resources.ApplyResources(this.pnlOccupancy, "pnlOccupancy");
			this.pnlOccupancy.Name = "pnlOccupancy";
			// 
			// rdoOcuBoth
			// 
			resources.ApplyResources(this.rdoOcuBoth, "rdoOcuBoth");
			this.rdoOcuBoth.Name = "rdoOcuBoth";
			this.rdoOcuBoth.UseVisualStyleBackColor = true;
			this.rdoOcuBoth.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoOcuVacOnly
			// 
			resources.ApplyResources(this.rdoOcuVacOnly, "rdoOcuVacOnly");
			this.rdoOcuVacOnly.Name = "rdoOcuVacOnly";
			this.rdoOcuVacOnly.UseVisualStyleBackColor = true;
			this.rdoOcuVacOnly.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoOcuOcuOnly
			// 
			resources.ApplyResources(this.rdoOcuOcuOnly, "rdoOcuOcuOnly");
			this.rdoOcuOcuOnly.Name = "rdoOcuOcuOnly";
			this.rdoOcuOcuOnly.UseVisualStyleBackColor = true;
			this.rdoOcuOcuOnly.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoOcuOff
			// 
			resources.ApplyResources(this.rdoOcuOff, "rdoOcuOff");
			this.rdoOcuOff.Name = "rdoOcuOff";
			this.rdoOcuOff.UseVisualStyleBackColor = true;
			this.rdoOcuOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// pnlRTemp
			// 
			this.pnlRTemp.Controls.Add(this.rdoRTempHide);
			this.pnlRTemp.Controls.Add(this.rdoRTempSetTemp);
			this.pnlRTemp.Controls.Add(this.rdoRTempDriving);
			this.pnlRTemp.Controls.Add(this.rdoRTempBothDRV);
			this.pnlRTemp.Controls.Add(this.rdoRTempBothALW);
			this.pnlRTemp.Controls.Add(this.rdoRTempAlways);
			resources.ApplyResources(this.pnlRTemp, "pnlRTemp");
			this.pnlRTemp.Name = "pnlRTemp";
			// 
			// rdoRTempHide
			// 
			resources.ApplyResources(this.rdoRTempHide, "rdoRTempHide");
			this.rdoRTempHide.Name = "rdoRTempHide";
			this.rdoRTempHide.UseVisualStyleBackColor = true;
			this.rdoRTempHide.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempSetTemp
			// 
			resources.ApplyResources(this.rdoRTempSetTemp, "rdoRTempSetTemp");
			this.rdoRTempSetTemp.Name = "rdoRTempSetTemp";
			this.rdoRTempSetTemp.UseVisualStyleBackColor = true;
			// 
			// rdoRTempDriving
			// 
			resources.ApplyResources(this.rdoRTempDriving, "rdoRTempDriving");
			this.rdoRTempDriving.Name = "rdoRTempDriving";
			this.rdoRTempDriving.UseVisualStyleBackColor = true;
			this.rdoRTempDriving.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempBothDRV
			// 
			resources.ApplyResources(this.rdoRTempBothDRV, "rdoRTempBothDRV");
			this.rdoRTempBothDRV.Name = "rdoRTempBothDRV";
			this.rdoRTempBothDRV.UseVisualStyleBackColor = true;
			this.rdoRTempBothDRV.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempBothALW
			// 
			resources.ApplyResources(this.rdoRTempBothALW, "rdoRTempBothALW");
			this.rdoRTempBothALW.Name = "rdoRTempBothALW";
			this.rdoRTempBothALW.UseVisualStyleBackColor = true;
			this.rdoRTempBothALW.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoRTempAlways
			// 
			resources.ApplyResources(this.rdoRTempAlways, "rdoRTempAlways");
			this.rdoRTempAlways.Name = "rdoRTempAlways";
			this.rdoRTempAlways.UseVisualStyleBackColor = true;
			this.rdoRTempAlways.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblRTemp
			// 
			resources.ApplyResources(this.lblRTemp, "lblRTemp");
			this.lblRTemp.Name = "lblRTemp";
			// 
			// lblOccupancy
			// 
			resources.ApplyResources(this.lblOccupancy, "lblOccupancy");
			this.lblOccupancy.Name = "lblOccupancy";
			// 
			// pnlFilterSign
			// 
			this.pnlFilterSign.Controls.Add(this.rdoFilterOff);
			this.pnlFilterSign.Controls.Add(this.rdoFilterOn);
			resources.ApplyResources(this.pnlFilterSign, "pnlFilterSign");
			this.pnlFilterSign.Name = "pnlFilterSign";
			// 
			// rdoFilterOff
			// 
			resources.ApplyResources(this.rdoFilterOff, "rdoFilterOff");
			this.rdoFilterOff.Name = "rdoFilterOff";
			this.rdoFilterOff.UseVisualStyleBackColor = true;
			this.rdoFilterOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoFilterOn
			// 
			resources.ApplyResources(this.rdoFilterOn, "rdoFilterOn");
			this.rdoFilterOn.Name = "rdoFilterOn";
			this.rdoFilterOn.UseVisualStyleBackColor = true;
			this.rdoFilterOn.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblFilterSign
			// 
			resources.ApplyResources(this.lblFilterSign, "lblFilterSign");
			this.lblFilterSign.Name = "lblFilterSign";
			// 
			// lblShortName
			// 
			resources.ApplyResources(this.lblShortName, "lblShortName");
			this.lblShortName.Name = "lblShortName";
			// 
			// pnlTimeFormat
			// 
			this.pnlTimeFormat.Controls.Add(this.rdoTime24);
			this.pnlTimeFormat.Controls.Add(this.rdoTime12);
			resources.ApplyResources(this.pnlTimeFormat, "pnlTimeFormat");
			this.pnlTimeFormat.Name = "pnlTimeFormat";
			// 
			// rdoTime24
			// 
			resources.ApplyResources(this.rdoTime24, "rdoTime24");
			this.rdoTime24.Name = "rdoTime24";
			this.rdoTime24.UseVisualStyleBackColor = true;
			this.rdoTime24.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoTime12
			// 
			resources.ApplyResources(this.rdoTime12, "rdoTime12");
			this.rdoTime12.Name = "rdoTime12";
			this.rdoTime12.UseVisualStyleBackColor = true;
			this.rdoTime12.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblTimeFormat
			// 
			resources.ApplyResources(this.lblTimeFormat, "lblTimeFormat");
			this.lblTimeFormat.Name = "lblTimeFormat";
			// 
			// pnlDateFormat
			// 
			this.pnlDateFormat.Controls.Add(this.rdoDateYMD);
			this.pnlDateFormat.Controls.Add(this.rdoDateMDY);
			this.pnlDateFormat.Controls.Add(this.rdoDateDMY);
			resources.ApplyResources(this.pnlDateFormat, "pnlDateFormat");
			this.pnlDateFormat.Name = "pnlDateFormat";
			// 
			// rdoDateYMD
			// 
			resources.ApplyResources(this.rdoDateYMD, "rdoDateYMD");
			this.rdoDateYMD.Name = "rdoDateYMD";
			this.rdoDateYMD.UseVisualStyleBackColor = true;
			this.rdoDateYMD.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoDateMDY
			// 
			resources.ApplyResources(this.rdoDateMDY, "rdoDateMDY");
			this.rdoDateMDY.Name = "rdoDateMDY";
			this.rdoDateMDY.UseVisualStyleBackColor = true;
			this.rdoDateMDY.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoDateDMY
			// 
			resources.ApplyResources(this.rdoDateDMY, "rdoDateDMY");
			this.rdoDateDMY.Name = "rdoDateDMY";
			this.rdoDateDMY.UseVisualStyleBackColor = true;
			this.rdoDateDMY.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblDateFormat
			// 
			resources.ApplyResources(this.lblDateFormat, "lblDateFormat");
			this.lblDateFormat.Name = "lblDateFormat";
			// 
			// pnlPress
			// 
			this.pnlPress.Controls.Add(this.rdoPressKgf);
			this.pnlPress.Controls.Add(this.rdoPressPsi);
			this.pnlPress.Controls.Add(this.rdoPressMpa);
			resources.ApplyResources(this.pnlPress, "pnlPress");
			this.pnlPress.Name = "pnlPress";
			// 
			// rdoPressKgf
			// 
			resources.ApplyResources(this.rdoPressKgf, "rdoPressKgf");
			this.rdoPressKgf.Name = "rdoPressKgf";
			this.rdoPressKgf.UseVisualStyleBackColor = true;
			this.rdoPressKgf.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoPressPsi
			// 
			resources.ApplyResources(this.rdoPressPsi, "rdoPressPsi");
			this.rdoPressPsi.Name = "rdoPressPsi";
			this.rdoPressPsi.UseVisualStyleBackColor = true;
			this.rdoPressPsi.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoPressMpa
			// 
			resources.ApplyResources(this.rdoPressMpa, "rdoPressMpa");
			this.rdoPressMpa.Name = "rdoPressMpa";
			this.rdoPressMpa.UseVisualStyleBackColor = true;
			this.rdoPressMpa.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblPress
			// 
			resources.ApplyResources(this.lblPress, "lblPress");
			this.lblPress.Name = "lblPress";
			// 
			// pnlTemp
			// 
			this.pnlTemp.Controls.Add(this.rdoTempF);
			this.pnlTemp.Controls.Add(this.rdoTempC);
			resources.ApplyResources(this.pnlTemp, "pnlTemp");
			this.pnlTemp.Name = "pnlTemp";
			// 
			// rdoTempF
			// 
			resources.ApplyResources(this.rdoTempF, "rdoTempF");
			this.rdoTempF.Name = "rdoTempF";
			this.rdoTempF.UseVisualStyleBackColor = true;
			this.rdoTempF.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoTempC
			// 
			resources.ApplyResources(this.rdoTempC, "rdoTempC");
			this.rdoTempC.Name = "rdoTempC";
			this.rdoTempC.UseVisualStyleBackColor = true;
			this.rdoTempC.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblTemp
			// 
			resources.ApplyResources(this.lblTemp, "lblTemp");
			this.lblTemp.Name = "lblTemp";
			// 
			// lblDisplayTitle
			// 
			this.lblDisplayTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblDisplayTitle, "lblDisplayTitle");
			this.lblDisplayTitle.Name = "lblDisplayTitle";
			// 
			// pnlDecimal
			// 
			this.pnlDecimal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlDecimal.Controls.Add(this.rdoDecComma);
			this.pnlDecimal.Controls.Add(this.rdoDecDot);
			resources.ApplyResources(this.pnlDecimal, "pnlDecimal");
			this.pnlDecimal.Name = "pnlDecimal";
			// 
			// rdoDecComma
			// 
			resources.ApplyResources(this.rdoDecComma, "rdoDecComma");
			this.rdoDecComma.Name = "rdoDecComma";
			this.rdoDecComma.UseVisualStyleBackColor = true;
			this.rdoDecComma.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoDecDot
			// 
			resources.ApplyResources(this.rdoDecDot, "rdoDecDot");
			this.rdoDecDot.Name = "rdoDecDot";
			this.rdoDecDot.UseVisualStyleBackColor = true;
			this.rdoDecDot.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// pnlCSV
			// 
			this.pnlCSV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlCSV.Controls.Add(this.rdoCSVColon);
			this.pnlCSV.Controls.Add(this.rdoCSVComma);
			resources.ApplyResources(this.pnlCSV, "pnlCSV");
			this.pnlCSV.Name = "pnlCSV";
			// 
			// rdoCSVColon
			// 
			resources.ApplyResources(this.rdoCSVColon, "rdoCSVColon");
			this.rdoCSVColon.Name = "rdoCSVColon";
			this.rdoCSVColon.UseVisualStyleBackColor = true;
			this.rdoCSVColon.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoCSVComma
			// 
			resources.ApplyResources(this.rdoCSVComma, "rdoCSVComma");
			this.rdoCSVComma.Name = "rdoCSVComma";
			this.rdoCSVComma.UseVisualStyleBackColor = true;
			this.rdoCSVComma.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// pnlSystem
			// 
			this.pnlSystem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlSystem.Controls.Add(this.btnHiSetting);
			this.pnlSystem.Controls.Add(this.pnlMNet);
			this.pnlSystem.Controls.Add(this.lblSystemTitle);
			resources.ApplyResources(this.pnlSystem, "pnlSystem");
			this.pnlSystem.Name = "pnlSystem";
			// 
			// btnHiSetting
			// 
			resources.ApplyResources(this.btnHiSetting, "btnHiSetting");
			this.btnHiSetting.Name = "btnHiSetting";
			this.btnHiSetting.TabStop = false;
			this.btnHiSetting.UseVisualStyleBackColor = true;
			this.btnHiSetting.Click += new System.EventHandler(this.btnHiSetting_Click);
			// 
			// pnlMNet
			// 
			resources.ApplyResources(this.pnlMNet, "pnlMNet");
			this.pnlMNet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlMNet.Controls.Add(this.pnlExOutputSetting);
			this.pnlMNet.Controls.Add(this.pnlExternalSetting);
			this.pnlMNet.Controls.Add(this.pnlMNetSetting);
			this.pnlMNet.Name = "pnlMNet";
			// 
			// pnlExOutputSetting
			// 
			this.pnlExOutputSetting.Controls.Add(this.pnlExOutput);
			this.pnlExOutputSetting.Controls.Add(this.lblExOutputTitle);
			resources.ApplyResources(this.pnlExOutputSetting, "pnlExOutputSetting");
			this.pnlExOutputSetting.Name = "pnlExOutputSetting";
			// 
			// pnlExOutput
			// 
			this.pnlExOutput.Controls.Add(this.rdoExOutput2);
			this.pnlExOutput.Controls.Add(this.rdoExOutput1);
			resources.ApplyResources(this.pnlExOutput, "pnlExOutput");
			this.pnlExOutput.Name = "pnlExOutput";
			// 
			// rdoExOutput2
			// 
			resources.ApplyResources(this.rdoExOutput2, "rdoExOutput2");
			this.rdoExOutput2.Name = "rdoExOutput2";
			this.rdoExOutput2.UseVisualStyleBackColor = true;
			this.rdoExOutput2.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);

			// 
			// rdoExOutput1
			// 
			resources.ApplyResources(this.rdoExOutput1, "rdoExOutput1");
			this.rdoExOutput1.Name = "rdoExOutput1";
			this.rdoExOutput1.UseVisualStyleBackColor = true;
			this.rdoExOutput1.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblExOutputTitle
			// 
			this.lblExOutputTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblExOutputTitle, "lblExOutputTitle");
			this.lblExOutputTitle.Name = "lblExOutputTitle";
			// 
			// pnlExternalSetting
			// 
			this.pnlExternalSetting.Controls.Add(this.pnlExternal);
			this.pnlExternalSetting.Controls.Add(this.lblExternalTitle);
			resources.ApplyResources(this.pnlExternalSetting, "pnlExternalSetting");
			this.pnlExternalSetting.Name = "pnlExternalSetting";
			// 
			// pnlExternal
			// 
			this.pnlExternal.Controls.Add(this.rdoExtLowTemp);
			this.pnlExternal.Controls.Add(this.rdoExtAlarm);
			this.pnlExternal.Controls.Add(this.rdoExtAll);
			this.pnlExternal.Controls.Add(this.rdoExtOnOff);
			this.pnlExternal.Controls.Add(this.rdoExtRestore);
			this.pnlExternal.Controls.Add(this.rdoExtEmergency);
			this.pnlExternal.Controls.Add(this.rdoExtWithout);
			resources.ApplyResources(this.pnlExternal, "pnlExternal");
			this.pnlExternal.Name = "pnlExternal";
			// 
			// rdoExtLowTemp
			// 
			resources.ApplyResources(this.rdoExtLowTemp, "rdoExtLowTemp");
			this.rdoExtLowTemp.Name = "rdoExtLowTemp";
			this.rdoExtLowTemp.UseVisualStyleBackColor = true;
			// 
			// rdoExtAlarm
			// 
			resources.ApplyResources(this.rdoExtAlarm, "rdoExtAlarm");
			this.rdoExtAlarm.Name = "rdoExtAlarm";
			this.rdoExtAlarm.UseVisualStyleBackColor = true;
			this.rdoExtAlarm.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoExtAll
			// 
			resources.ApplyResources(this.rdoExtAll, "rdoExtAll");
			this.rdoExtAll.Name = "rdoExtAll";
			this.rdoExtAll.UseVisualStyleBackColor = true;
			this.rdoExtAll.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoExtOnOff
			// 
			resources.ApplyResources(this.rdoExtOnOff, "rdoExtOnOff");
			this.rdoExtOnOff.Name = "rdoExtOnOff";
			this.rdoExtOnOff.UseVisualStyleBackColor = true;
			this.rdoExtOnOff.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoExtRestore
			// 
			resources.ApplyResources(this.rdoExtRestore, "rdoExtRestore");
			this.rdoExtRestore.Name = "rdoExtRestore";
			this.rdoExtRestore.UseVisualStyleBackColor = true;
			this.rdoExtRestore.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoExtEmergency
			// 
			resources.ApplyResources(this.rdoExtEmergency, "rdoExtEmergency");
			this.rdoExtEmergency.Name = "rdoExtEmergency";
			this.rdoExtEmergency.UseVisualStyleBackColor = true;
			this.rdoExtEmergency.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoExtWithout
			// 
			resources.ApplyResources(this.rdoExtWithout, "rdoExtWithout");
			this.rdoExtWithout.Name = "rdoExtWithout";
			this.rdoExtWithout.UseVisualStyleBackColor = true;
			this.rdoExtWithout.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblExternalTitle
			// 
			this.lblExternalTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblExternalTitle, "lblExternalTitle");
			this.lblExternalTitle.Name = "lblExternalTitle";
			// 
			// pnlMNetSetting
			// 
			this.pnlMNetSetting.Controls.Add(this.txtMNetAdrs);
			this.pnlMNetSetting.Controls.Add(this.pnlProhibit);
			this.pnlMNetSetting.Controls.Add(this.lblProhibit);
			this.pnlMNetSetting.Controls.Add(this.lblMNetAdrs);
			this.pnlMNetSetting.Controls.Add(this.lblMNetTitle);
			resources.ApplyResources(this.pnlMNetSetting, "pnlMNetSetting");
			this.pnlMNetSetting.Name = "pnlMNetSetting";
			// 
			// txtMNetAdrs
			// 
			this.txtMNetAdrs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			resources.ApplyResources(this.txtMNetAdrs, "txtMNetAdrs");
			this.txtMNetAdrs.InputFormat = "^[0-9]*$";
			this.txtMNetAdrs.Name = "txtMNetAdrs";
			this.txtMNetAdrs.TabStop = false;
			// 
			// pnlProhibit
			// 
			this.pnlProhibit.Controls.Add(this.rdoPhbRCOnly);
			this.pnlProhibit.Controls.Add(this.rdoPhbSCAll);
			resources.ApplyResources(this.pnlProhibit, "pnlProhibit");
			this.pnlProhibit.Name = "pnlProhibit";
			// 
			// rdoPhbRCOnly
			// 
			resources.ApplyResources(this.rdoPhbRCOnly, "rdoPhbRCOnly");
			this.rdoPhbRCOnly.Name = "rdoPhbRCOnly";
			this.rdoPhbRCOnly.UseVisualStyleBackColor = true;
			this.rdoPhbRCOnly.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// rdoPhbSCAll
			// 
			resources.ApplyResources(this.rdoPhbSCAll, "rdoPhbSCAll");
			this.rdoPhbSCAll.Name = "rdoPhbSCAll";
			this.rdoPhbSCAll.UseVisualStyleBackColor = true;
			this.rdoPhbSCAll.CheckedChanged += new System.EventHandler(this.rdoBase_CheckedChanged);
			// 
			// lblProhibit
			// 
			resources.ApplyResources(this.lblProhibit, "lblProhibit");
			this.lblProhibit.Name = "lblProhibit";
			// 
			// lblMNetAdrs
			// 
			resources.ApplyResources(this.lblMNetAdrs, "lblMNetAdrs");
			this.lblMNetAdrs.Name = "lblMNetAdrs";
			// 
			// lblMNetTitle
			// 
			this.lblMNetTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblMNetTitle, "lblMNetTitle");
			this.lblMNetTitle.Name = "lblMNetTitle";
			// 
			// lblSystemTitle
			// 
			this.lblSystemTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblSystemTitle, "lblSystemTitle");
			this.lblSystemTitle.Name = "lblSystemTitle";
			// 
			// pnlMainPart
			// 
			this.pnlMainPart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlMainPart.Controls.Add(this.btnSetAddress);
			this.pnlMainPart.Controls.Add(this.pnlGetter);
			this.pnlMainPart.Controls.Add(this.lblNum6);
			this.pnlMainPart.Controls.Add(this.lblLocation);
			this.pnlMainPart.Controls.Add(this.txtLocation);
			this.pnlMainPart.Controls.Add(this.lblName);
			this.pnlMainPart.Controls.Add(this.txtName);
			this.pnlMainPart.Controls.Add(this.lblMainPartTitle);
			resources.ApplyResources(this.pnlMainPart, "pnlMainPart");
			this.pnlMainPart.Name = "pnlMainPart";
			// 
			// btnSetAddress
			// 
			resources.ApplyResources(this.btnSetAddress, "btnSetAddress");
			this.btnSetAddress.Name = "btnSetAddress";
			this.btnSetAddress.TabStop = false;
			this.btnSetAddress.UseVisualStyleBackColor = true;
			this.btnSetAddress.Click += new System.EventHandler(this.btnSetAddress_Click);
			// 
			// pnlGetter
			// 
			this.pnlGetter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlGetter.Controls.Add(this.lblVersion);
			this.pnlGetter.Controls.Add(this.lblNumber);
			this.pnlGetter.Controls.Add(this.lblVersionT);
			this.pnlGetter.Controls.Add(this.lblNumberT);
			this.pnlGetter.Controls.Add(this.btnGet);
			resources.ApplyResources(this.pnlGetter, "pnlGetter");
			this.pnlGetter.Name = "pnlGetter";
			// 
			// lblVersion
			// 
			resources.ApplyResources(this.lblVersion, "lblVersion");
			this.lblVersion.Name = "lblVersion";
			// 
			// lblNumber
			// 
			resources.ApplyResources(this.lblNumber, "lblNumber");
			this.lblNumber.Name = "lblNumber";
			// 
			// lblVersionT
			// 
			resources.ApplyResources(this.lblVersionT, "lblVersionT");
			this.lblVersionT.Name = "lblVersionT";
			// 
			// lblNumberT
			// 
			resources.ApplyResources(this.lblNumberT, "lblNumberT");
			this.lblNumberT.Name = "lblNumberT";
			// 
			// btnGet
			// 
			resources.ApplyResources(this.btnGet, "btnGet");
			this.btnGet.Name = "btnGet";
			this.btnGet.TabStop = false;
			this.btnGet.UseVisualStyleBackColor = true;
			this.btnGet.Click += new System.EventHandler(this.btnGet_Click);
			// 
			// lblNum6
			// 
			resources.ApplyResources(this.lblNum6, "lblNum6");
			this.lblNum6.Name = "lblNum6";
			// 
			// lblLocation
			// 
			resources.ApplyResources(this.lblLocation, "lblLocation");
			this.lblLocation.Name = "lblLocation";
			// 
			// txtLocation
			// 
			this.txtLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			resources.ApplyResources(this.txtLocation, "txtLocation");
			this.txtLocation.InputFormat = "^([0-9])*$";
			this.txtLocation.Name = "txtLocation";
			this.txtLocation.TabStop = false;
			// 
			// lblName
			// 
			resources.ApplyResources(this.lblName, "lblName");
			this.lblName.Name = "lblName";
			// 
			// txtName
			// 
			this.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.txtName.InputFormat = "^[^<>&\"\']*$";
			resources.ApplyResources(this.txtName, "txtName");
			this.txtName.Name = "txtName";
			this.txtName.TabStop = false;
			// 
			// lblMainPartTitle
			// 
			this.lblMainPartTitle.BackColor = System.Drawing.SystemColors.ControlDark;
			resources.ApplyResources(this.lblMainPartTitle, "lblMainPartTitle");
			this.lblMainPartTitle.Name = "lblMainPartTitle";
			// 
			// pnlLine1
			// 
			this.pnlLine1.BackColor = System.Drawing.Color.Blue;
			resources.ApplyResources(this.pnlLine1, "pnlLine1");
			this.pnlLine1.Name = "pnlLine1";
			// 
			// pnlLine2
			// 
			this.pnlLine2.BackColor = System.Drawing.Color.Blue;
			resources.ApplyResources(this.pnlLine2, "pnlLine2");
			this.pnlLine2.Name = "pnlLine2";
			// 
			// panel1
			// 
			this.panel1.BackColor = System.Drawing.Color.Blue;
			resources.ApplyResources(this.panel1, "panel1");
			this.panel1.Name = "panel1";
			// 
			// panel2
			// 
			this.panel2.BackColor = System.Drawing.Color.Blue;
			resources.ApplyResources(this.panel2, "panel2");
			this.panel2.Name = "panel2";
			// 
			// picImage1
			// 
			resources.ApplyResources(this.picImage1, "picImage1");
			this.picImage1.Name = "picImage1";
			this.picImage1.TabStop = false;
			// 
			// picImage2
			// 
			resources.ApplyResources(this.picImage2, "picImage2");
			this.picImage2.Name = "picImage2";
			this.picImage2.TabStop = false;
			// 
			// picImage3
			// 
			resources.ApplyResources(this.picImage3, "picImage3");
			this.picImage3.Name = "picImage3";
			this.picImage3.TabStop = false;
			// 
			// frmBaseSystem
			// 
			resources.ApplyResources(this, "$this");
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Name = "frmBaseSystem";
			this.pnlContents.ResumeLayout(false);
			this.pnlContents.PerformLayout();
			this.pnlDisplay.ResumeLayout(false);
			this.pnlDisplay.PerformLayout();
			this.pnlRTempLCD.ResumeLayout(false);
			this.pnlRTempLCD.PerformLayout();
			this.pnlHumidity.ResumeLayout(false);
			this.pnlHumidity.PerformLayout();
			this.pnlShortName.ResumeLayout(false);
			this.pnlShortName.PerformLayout();
			this.pnlBrightness.ResumeLayout(false);
			this.pnlBrightness.PerformLayout();
			this.pnlOccupancy.ResumeLayout(false);
			this.pnlOccupancy.PerformLayout();
			this.pnlRTemp.ResumeLayout(false);
			this.pnlRTemp.PerformLayout();
			this.pnlFilterSign.ResumeLayout(false);
			this.pnlFilterSign.PerformLayout();
			this.pnlTimeFormat.ResumeLayout(false);
			this.pnlTimeFormat.PerformLayout();
			this.pnlDateFormat.ResumeLayout(false);
			this.pnlDateFormat.PerformLayout();
			this.pnlPress.ResumeLayout(false);
			this.pnlPress.PerformLayout();
			this.pnlTemp.ResumeLayout(false);
			this.pnlTemp.PerformLayout();
			this.pnlDecimal.ResumeLayout(false);
			this.pnlDecimal.PerformLayout();
			this.pnlCSV.ResumeLayout(false);
			this.pnlCSV.PerformLayout();
			this.pnlSystem.ResumeLayout(false);
			this.pnlMNet.ResumeLayout(false);
			this.pnlExOutputSetting.ResumeLayout(false);
			this.pnlExOutput.ResumeLayout(false);
			this.pnlExternalSetting.ResumeLayout(false);
			this.pnlExternal.ResumeLayout(false);
			this.pnlMNetSetting.ResumeLayout(false);
			this.pnlMNetSetting.PerformLayout();
			this.pnlProhibit.ResumeLayout(false);
			this.pnlProhibit.PerformLayout();
			this.pnlMainPart.ResumeLayout(false);
			this.pnlMainPart.PerformLayout();
			this.pnlGetter.ResumeLayout(false);
			this.pnlGetter.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.picImage1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.picImage2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.picImage3)).EndInit();
			this.ResumeLayout(false);

		}
        #endregion Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// Designer-created controls; the rdo buttons are grouped into arrays by initFormSetting,
        /// and each pnl panel holds one group so that checking a button unchecks the others in it.
        /// </summary>
        private System.Windows.Forms.Panel pnlDisplay;
		private System.Windows.Forms.Panel pnlHumidity;
		private System.Windows.Forms.RadioButton rdoHumOff;
		private System.Windows.Forms.RadioButton rdoHumOn;
		private System.Windows.Forms.Label lblHumidity;
		private System.Windows.Forms.Panel pnlBrightness;
		private System.Windows.Forms.RadioButton rdoBrtBoth;
		private System.Windows.Forms.RadioButton rdoBrtDarkOnly;
		private System.Windows.Forms.RadioButton rdoBrtBrtOnly;
		private System.Windows.Forms.RadioButton rdoBrtOff;
		private System.Windows.Forms.Label lblBrightness;
		private System.Windows.Forms.Panel pnlOccupancy;
		private System.Windows.Forms.RadioButton rdoOcuBoth;
		private System.Windows.Forms.RadioButton rdoOcuVacOnly;
		private System.Windows.Forms.RadioButton rdoOcuOcuOnly;
		private System.Windows.Forms.RadioButton rdoOcuOff;
		private System.Windows.Forms.Panel pnlRTemp;
		private System.Windows.Forms.RadioButton rdoRTempHide;
		private System.Windows.Forms.RadioButton rdoRTempDriving;
		private System.Windows.Forms.RadioButton rdoRTempAlways;
		private System.Windows.Forms.Label lblRTemp;
		private System.Windows.Forms.Label lblOccupancy;
		private System.Windows.Forms.Panel pnlFilterSign;
		private System.Windows.Forms.RadioButton rdoFilterOff;
		private System.Windows.Forms.RadioButton rdoFilterOn;
		private System.Windows.Forms.Label lblFilterSign;
		private System.Windows.Forms.Panel pnlShortName;
		private System.Windows.Forms.RadioButton rdoShortOff;
		private System.Windows.Forms.RadioButton rdoShortOn;
		private System.Windows.Forms.Label lblShortName;
		private System.Windows.Forms.Panel pnlTimeFormat;
		private System.Windows.Forms.RadioButton rdoTime24;
		private System.Windows.Forms.RadioButton rdoTime12;
		private System.Windows.Forms.Label lblTimeFormat;
		private System.Windows.Forms.Panel pnlDateFormat;
		private System.Windows.Forms.RadioButton rdoDateYMD;
		private System.Windows.Forms.RadioButton rdoDateMDY;
		private System.Windows.Forms.RadioButton rdoDateDMY;
		private System.Windows.Forms.Label lblDateFormat;
		private System.Windows.Forms.Panel pnlPress;
		private System.Windows.Forms.RadioButton rdoPressKgf;
		private System.Windows.Forms.RadioButton rdoPressPsi;
		private System.Windows.Forms.RadioButton rdoPressMpa;
		private System.Windows.Forms.Label lblPress;
		private System.Windows.Forms.Panel pnlTemp;
		private System.Windows.Forms.RadioButton rdoTempF;
		private System.Windows.Forms.RadioButton rdoTempC;
		private System.Windows.Forms.Label lblTemp;
		private System.Windows.Forms.Label lblDisplayTitle;
		private System.Windows.Forms.Panel pnlDecimal;
		private System.Windows.Forms.RadioButton rdoDecComma;
		private System.Windows.Forms.RadioButton rdoDecDot;
		private System.Windows.Forms.Panel pnlCSV;
		private System.Windows.Forms.RadioButton rdoCSVColon;
		private System.Windows.Forms.RadioButton rdoCSVComma;
		private System.Windows.Forms.Panel pnlSystem;
		private System.Windows.Forms.Button btnHiSetting;
		private System.Windows.Forms.Panel pnlMNet;
		private System.Windows.Forms.Label lblSystemTitle;
		private System.Windows.Forms.Panel pnlMainPart;
		private System.Windows.Forms.Panel pnlGetter;
		private System.Windows.Forms.Label lblVersion;
		private System.Windows.Forms.Label lblNumber;
		private System.Windows.Forms.Label lblVersionT;
		private System.Windows.Forms.Label lblNumberT;
		private System.Windows.Forms.Button btnGet;
		private System.Windows.Forms.Label lblNum6;
		private System.Windows.Forms.Label lblLocation;
		/// <summary>
		/// txtLocation and txtName are public, unlike the other controls, so code outside this
		/// class can reach them.
		/// </summary>
		public Forms.Controls.FormatTextBox txtLocation;
		private System.Windows.Forms.Label lblName;
		public Forms.Controls.FormatTextBox txtName;
		private System.Windows.Forms.Label lblMainPartTitle;
		private System.Windows.Forms.PictureBox picImage3;
		private System.Windows.Forms.PictureBox picImage2;
		private System.Windows.Forms.PictureBox picImage1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel pnlLine2;
		private System.Windows.Forms.Panel pnlLine1;
		private Panel pnlExOutputSetting;
		private Panel pnlExOutput;
		private RadioButton rdoExOutput2;
		private RadioButton rdoExOutput1;
		private Label lblExOutputTitle;
		/// <summary>
		/// pnlExternalSetting's height is reset and reduced in dispData according to which external
		/// options are shown.
		/// </summary>
		private Panel pnlExternalSetting;
		private System.Windows.Forms.Panel pnlExternal;
		private System.Windows.Forms.RadioButton rdoExtAlarm;
		private System.Windows.Forms.RadioButton rdoExtAll;
		private System.Windows.Forms.RadioButton rdoExtOnOff;
		private System.Windows.Forms.RadioButton rdoExtRestore;
		private System.Windows.Forms.RadioButton rdoExtEmergency;
		private System.Windows.Forms.RadioButton rdoExtWithout;
		private System.Windows.Forms.Label lblExternalTitle;
		private System.Windows.Forms.Panel pnlMNetSetting;
		/// <summary>
		/// The address box holds digits only through its InputFormat, and its text is parsed in
		/// SetData and checkInputErr.
		/// </summary>
		private Forms.Controls.FormatTextBox txtMNetAdrs;
		private System.Windows.Forms.Panel pnlProhibit;
		private System.Windows.Forms.RadioButton rdoPhbRCOnly;
		private System.Windows.Forms.RadioButton rdoPhbSCAll;
		private System.Windows.Forms.Label lblProhibit;
		private System.Windows.Forms.Label lblMNetAdrs;
		private System.Windows.Forms.Label lblMNetTitle;
		private Panel pnlRTempLCD;
		private RadioButton rdoRTempLCDHide;
		private RadioButton rdoRTempLCDDriving;
		private RadioButton rdoRTempLCDAlways;
		private Label lblRTempLCD;
		private RadioButton rdoRTempLCDSetTemp;
		private RadioButton rdoRTempSetTemp;
		private RadioButton rdoRTempLCDBothDRV;
		private RadioButton rdoRTempLCDBothALW;
		private RadioButton rdoRTempBothDRV;
		private RadioButton rdoRTempBothALW;
		/// <summary>
		/// rdoExtLowTemp is the last entry of rdoExternal, and initFormSetting and dispData show it
		/// only when the low-temperature feature is enabled.
		/// </summary>
		private RadioButton rdoExtLowTemp;
        /// <summary>
        /// btnSetAddress opens the network dialog with the cached model and the selected
        /// controller.
        /// </summary>
        private Button btnSetAddress;
    }
}

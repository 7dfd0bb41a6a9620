/*
 * A modal dialog for editing one indoor group: its type, icon, response flag and unit addresses,
 * plus per-address contact addresses and operation and display settings for the DC type. The
 * caller fills the public properties and the three callbacks, then shows the form. Load copies
 * those values into the controls, the selector and radio handlers keep uctSelNo, uctSelConNo and
 * SelAdrsAndContact in step, and btnOK_Click writes the control state back to the properties.
 * Outside DC mode, uctSelNo is a toggled multi-select and only the dictionary keys matter. In DC
 * mode, uctSelNo frames one address at a time (held in selAdrs), and uctSelConNo edits that
 * address's contact list. checkCanSelect limits every added selection using OtherSelCnt,
 * AllGroupCnt and MaxUnitCnt.
 */
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Resources;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace ISTool.GUI.Forms
{
    /// <summary>
    /// 屋内機設定用ダイアログ
    /// </summary>
    public class dlgSetIndoor : Form
    {
        #region 定数・変数定義

        /// <summary>初期化完了フラグ</summary>
        private bool isInitFlg;
        /// <summary>DCグループフラグ</summary>
        private bool isDC;
        /// <summary>連系制御アドレス（一時保存） </summary>
        private int selAdrs;
        /// <summary>グループ種別選択　ラジオボタン配列</summary>
        RadioButton[] rdoSelType;
        /// <summary>グループ動作設定　ラジオボタン配列</summary>
        RadioButton[] rdoOperation;
        /// <summary>表示切替情報　ラジオボタン配列</summary>
        RadioButton[] rdoView;
        /// <summary>フォーム高さ</summary>
        private int formHeight;
        /// <summary>フォーム幅</summary>
        private int formWidth;
        /// <summary>アイコン選択画面</summary>
        private dlgSelIcon SelIconDlg;

        /// <summary>コンポーネント</summary>
        private System.ComponentModel.IContainer components=null;
        /// <summary>アドレス領域 </summary>
        private Panel pnlAddress;
        /// <summary>アドレス選択部品 </summary>
        private uctSelectNo uctSelNo;
        /// <summary>連系制御アドレス領域 </summary>
        private Panel pnlContact;
        /// <summary>連系制御アドレス選択部品 </summary>
        private uctSelectNo uctSelConNo;
        /// <summary>連系制御アドレス </summary>
        private Label lblContact;
        /// <summary>DCグループ領域 </summary>
        private Panel pnlDC;
        /// <summary>表示切替情報領域 </summary>
        private Panel pnlView;
        /// <summary>出力表示ラジオボタン </summary>
        private RadioButton rdoOutput;
        /// <summary>入力表示ラジオボタン </summary>
        private RadioButton rdoInput;
        /// <summary>グループ動作設定領域 </summary>
        private Panel pnlOperation;
        /// <summary>一括ラジオボタン </summary>
        private RadioButton rdoBatch;
        /// <summary>グループラジオボタン </summary>
        private RadioButton rdoGroup;
        /// <summary>禁止ラジオボタン</summary>
        private RadioButton rdoProhibit;
        /// <summary> グループ動作設定 </summary>
        private Label lblOperation;
        /// <summary> 表示切替情報</summary>
        private Label lblView;
        /// <summary>アドレス</summary>
        private Label lblUnitAdrs;
        /// <summary>グループ</summary>
        private Label lblGroupTitle;
        /// <summary>グループ名</summary>
        private Label lblGroupName;
        /// <summary>ラジオボタン_1対n(一般)</summary>
        private RadioButton rdoIC;
        /// <summary>ラジオボタン_1対n(露出配線)</summary>
        private RadioButton rdoAIC;
        /// <summary>ラジオボタン_1対n(ビル用マルチ)</summary>
        private RadioButton rdoBUWH;
        /// <summary>ラジオボタン_1対n(湯沸給湯)</summary>
        private RadioButton rdoCEH;
        /// <summary>ラジオボタン_1対n(温水暖房)</summary>
        private RadioButton rdoCH;
        /// <summary>ラジオボタン_1対n(リューティシスプッシュ)</summary>
        private RadioButton rdoLC;
        /// <summary>ラジオボタン_DCグループ</summary>
        private RadioButton rdoDC;
        /// <summary>グループ種別選択　領域 </summary>
        private Panel pnlSelType;
        /// <summary>ボタン領域</summary>
        private Panel pnlButton;
        /// <summary>ボタン登録/キャンセル　領域</summary>
        private Panel pnlButton2;
        /// <summary>キャンセルボタン</summary>
        private Button btnCancel;
        /// <summary>登録ボタン</summary>
        private Button btnOK;
        /// <summary>日本文言のDCグループ名</summary>
        private Label lblDC_JA;
        /// <summary>N.A.文言のDCグループ名</summary>
        private Label lblDC_NA;
        /// <summary>アイコン設定ボタン</summary>
        private Button btnIcon;
        /// <summary>ラジオボタン_1対n(セントラル給湯)</summary>
        private RadioButton rdoCHE;
        /// <summary>ラジオボタン_1対n(傾斜温水暖房)</summary>
        private RadioButton rdoICHH;
        /// <summary> 許可応答フラグ設定</summary>
        private CheckBox chkEOA;
        #endregion

        #region プロパティ

        /// <summary>
        /// 自身のグループ番号(編集時判定用)
        /// </summary>
        public int GroupNo { private get; set; }

        /// <summary>
        /// グループ名
        /// </summary>
        public string GroupName { private get; set; }

        /// <summary>
        /// グループ種別
        /// </summary>
        public int SelType { get; set; }

        /// <summary>
        /// アイコン番号
        /// </summary>
        public int IconNo { get; set; }

        /// <summary>
        /// 連系制御アドレス（key:アドレス value:Listには屋内連系アドレスを設定する。nullなら未設定）
        /// </summary>
        public SortedDictionary<int, List<int>> SelAdrsAndContact { get; set; }

        /// <summary>
        /// 自身で選択しているグループ数以外の登録済のグループ数の合計
        /// </summary>
        public int OtherSelCnt { private get; set; }

        /// <summary>
        /// 選択最大グループ数
        /// </summary>
        public int AllGroupCnt { private get; set; }

        /// <summary>
        /// グループ動作 
        /// 0:一括 1:グループ 2:禁止
        /// </summary>
        public int OperationSW { get; set; }

        /// <summary>
        /// 表示切替情報 
        /// 0:出力 1:入力
        /// </summary>
        public int ViewSW { get; set; }

        #region アイコン選択

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_BUWHCEH { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_CH { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_LC { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_DC { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_CHE { private get; set; }

        /// <summary>
        /// 既定で使用するアイコン番号
        /// </summary>
        public int DefaultIconNo_ICHH { private get; set; }
        #endregion

        /// <summary>
        /// アドレスのチェック(第一引数:グループ番号,第二引数:確認アドレス から判定したtrue/false)
        /// </summary>
        public Func<int, int, bool, bool> EnableAdrChecker { private get; set; }

        /// <summary>
        /// アドレスのチェック(第一引数:グループ番号,第二引数:確認アドレス から判定したtrue/false)
        /// 確認アドレスには、連系制御アドレスを設定する。
        /// </summary>
        public Func<int, int, int, bool> EnableAdrCheckerCon { private get; set; }

        /// <summary>
        /// 登録返還可能ユニット数を返す。
        /// </summary>
        public Func<int, int> MaxUnitCnt { private get; set; }

        /// <summary>
        /// 許可応答設定（false:設定なし true:設定あり）
        /// </summary>
        public bool IsEOA { get; set; }

        #endregion

        #region コンストラクタ・デストラクタ

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgSetIndoor()
        {
            // Must run first: the sizes saved next are the designer's full size, which includes
            // the DC panels that setDisplay later subtracts for non-DC groups.
            InitializeComponent();
            //フォームサイズ保持
            formHeight = Height;
            formWidth = Width;
            //変換管タイプラジオボタン
            rdoSelType = new RadioButton[] { rdoIC, rdoAIC, rdoBUWH, rdoCEH, rdoCH, rdoCHE, rdoLC, rdoICHH, rdoDC };
            //グループ動作ラジオボタン
            rdoOperation = new RadioButton[] { rdoBatch, rdoGroup, rdoProhibit };
            //表示切替情報ラジオボタン
            rdoView = new RadioButton[] { rdoOutput, rdoInput };
            //アドレス/連系制御アドレス選択
            uctSelNo.OnItemSelecting += uctSelNo_OnItemSelecting;
            // Contact picks go through their own handler, which can cancel them. Contact removals
            // are never cancelled and only bring the address selector back in line.
            uctSelConNo.OnItemSelecting += uctSelConNo_OnItemSelecting;
            uctSelConNo.OnItemDeselecting += uctSelConNo_OnItemDeselecting;
            //グループ種別表示
            rdoBUWH.Visible = AppSettings.EnablePWFY;
            // A type button whose feature flag is off is hidden here, and the blocks below take
            // its row out of the saved form height.
            rdoCEH.Visible = AppSettings.EnableHWHP;
            rdoCH.Visible = AppSettings.EnableDTR;
            rdoCHE.Visible = AppSettings.EnableESeries;
            //許可応答フラグ表示
            chkEOA.Checked = false;
            // When EOA is disabled the box stays hidden and unchecked, and Load and btnOK_Click
            // skip it entirely.
            chkEOA.Visible = AppSettings.EnableEOA;
            //表示切替を使わない場合はフォーム高さを調整
            if (AppSettings.EnablePWFY == false)
            {
                // Each hidden type button removes one row from the saved height and moves the
                // address panel up. setDisplay then sizes the form from the reduced value.
                formHeight -= rdoBUWH.Height;
                pnlAddress.Top -= rdoBUWH.Height;
            }
            if (AppSettings.EnableHWHP == false)
            {
                formHeight -= rdoCEH.Height;
                pnlAddress.Top -= rdoCEH.Height;
            }
            //表示切替を使わない場合はフォーム高さを調整（給食温水暖房）
            if (AppSettings.EnableDTR == false)
            {
                formHeight -= rdoCEH.Height;
                pnlAddress.Top -= rdoCEH.Height;
            }
            //表示切替を使わない場合はフォーム高さを調整（Eシリーズセントラル給湯）
            if (AppSettings.EnableESeries == false)
            {
                formHeight -= rdoCHE.Height;
                pnlAddress.Top -= rdoCHE.Height;
            }
            //国設定
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                // The DC button text is copied from a label that holds the wording for the country
                // setting.
                rdoDC.Text = lblDC_JA.Text;
            }
            else
            {
                rdoDC.Text = lblDC_NA.Text;
            }
            //アイコン選択ダイアログ
            SelIconDlg = new dlgSelIcon();
        }

        #endregion

        #region 画面イベント処理

        /// <summary>
        /// アドレス選択変更イベント処理
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void uctSelNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            // In DC mode, picking an address only changes which address's contacts are being
            // edited. It is never cancelled and has no count check.
            if (isDC)
            {
                //DCグループアドレス時の選択アドレスを処理する
                setSelContactNo(e.SelectedNo);
                return;
            }
            // checkCanSelect reads the selection as it is before this pick, so the limits count
            // the addresses already held and not the new one.
            e.Cancel = !checkCanSelect();
        }

        /// <summary>
        /// 連系制御選択変更イベント処理
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void uctSelConNo_OnItemSelecting(object sender, ItemSelectingEventArgs e)
        {
            //連系制御アドレス側は未選択状態での選択許可不許可はここで判定する。
            if (selAdrs == 0)
            {
                // selAdrs 0 means no address is framed. The address items run from 1 to 50, so 0
                // is never a real address.
                e.Cancel = true;
                return;
            }
            // checkCanSelect counts the contacts before the new one is added, which is why its
            // limits use <= and >=.
            if (checkCanSelect())
            {
                //アドレス側の選択状態を合わせて更新する
                updateSelAdrs(true);
                // updateSelAdrs(true) also marks the framed address as selected in uctSelNo, so a
                // DC address shows as selected once it has at least one contact.
                return;
            }
            e.Cancel = true;
        }

        /// <summary>
        /// 選択解除時処理
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void uctSelConNo_OnItemDeselecting(object sender, ItemSelectingEventArgs e)
        {
            //アドレス側の選択状態を合わせて更新する
            updateSelAdrs(false);
        }

        /// <summary>
        /// 画面Load時
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void dlgSetIndoor_Load(object sender, EventArgs e)
        {
            // Starting from 0 makes the first setSelContactNo call, through its updSaveDCAdrs,
            // save nothing for a previous address.
            selAdrs = 0;
            //----------------------------
            // ロード中はイベント発生を抑制する
            //----------------------------
            isInitFlg = true;

            //------------------
            // 各パレット設定
            //------------------
            lblGroupName.Text = GroupName;

            //グループ種別
            if (rdoSelType[SelType].Equals(rdoDC))
            {
                // isDC is set before the radio button is checked so the enable checker and
                // setDisplay below use the loaded mode.
                isDC = true;
            }
            else
            {
                isDC = false;
            }
            // SelType must lie from 0 to 8, the positions in rdoSelType. Any other value throws
            // IndexOutOfRangeException in the Equals check just above. Setting Checked here can
            // raise CheckedChanged, but isInitFlg makes that handler return at once.
            rdoSelType[SelType].Checked = true;

            //アイコン
            btnIcon.Image = getIconImage();

            //許可応答
            if (AppSettings.EnableEOA)
            {
                //一般のみ応答フラグ情報の入力を許可
                chkEOA.Enabled = rdoIC.Checked;
                // The stored flag is shown even when the loaded type is not general. In that case
                // the box is disabled but can still appear checked, and btnOK_Click writes that
                // value back.
                chkEOA.Checked = IsEOA;
            }

            //アドレス初期設定
            uctSelNo.SetEnableChecker((int no) => EnableAdrChecker(GroupNo, no, isDC));
            // The checker lambda reads the isDC field at call time, so it follows later mode
            // switches.
            uctSelNo.SetSelected(SelAdrsAndContact.Keys);
            // No address is framed until a DC group with saved addresses frames its smallest one
            // below.
            uctSelNo.SetFramed(null);

            //連系制御アドレス初期設定
            uctSelConNo.SetSelected((int?)null);
            // The contact selector starts empty with every contact enabled. setSelContactNo
            // replaces this checker with EnableAdrCheckerCon for the address it frames.
            uctSelConNo.SetEnableChecker((int no) => true);

            //DCグループ設定
            if (isDC && SelAdrsAndContact.Count > 0)
            {
                // With several saved DC addresses, the smallest is framed first and its contacts
                // are loaded.
                uctSelNo.SetFramed(SelAdrsAndContact.Keys.Min());
                // setSelContactNo copies the stored contact list with AddRange, so every value in
                // a DC group's SelAdrsAndContact must be a list. A null value would throw
                // ArgumentNullException when that address is framed.
                setSelContactNo(SelAdrsAndContact.Keys.Min());
            }

            //グループ動作
            rdoOperation[OperationSW].Checked = true;

            //表示切替情報
            rdoView[ViewSW].Checked = true;

            // OperationSW (0 to 2) and ViewSW (0 to 1) have already indexed their arrays above, so
            // out-of-range values throw before this point. setDisplay runs once isDC is final.
            // isInitFlg is cleared only after it, so none of the Checked changes made during Load
            // count as user picks.
            setDisplay();
            isInitFlg = false;
            Visible = true;

            //ダイアログ起動時に初めから変更ができる状態にすることを防止
            SelectNextControl(this, true, true, true, true);

        }

        /// <summary>
        /// グループ種別ラジオボタンクリックイベント
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void rdoSelType_CheckedChanged(object sender, EventArgs e)
        {
            // Only radio buttons are wired to this handler, so the cast holds for every sender.
            RadioButton radioButton = (RadioButton)sender;

            // Load sets Checked on the stored type while this flag is set. Without the check, that
            // would run the mode-switch logic before the dialog is shown.
            if (isInitFlg)
            {
                return;
            }

            // This handler is wired to CheckedChanged on some buttons and to Click on others. The
            // guard drops the event raised for the button being unchecked.
            if (radioButton.Checked == false)
            {
                return;
            }

            // Switching between DC and non-DC needs an empty address selection, because the two
            // modes store SelAdrsAndContact differently (DC keeps contact lists, non-DC keeps null
            // values).
            if (isDC != rdoDC.Checked)
            {
                // isSelectAdrs looks only at uctSelNo. In DC mode that holds every address with
                // contacts, so a switch is refused while any address is still in use.
                if (isSelectAdrs())
                {
                    // Restores the previous type. SelType still holds the old index here because
                    // it is only updated further down.
                    rdoSelType[SelType].Checked = true;
                    // When the restored button is wired to CheckedChanged, this handler runs again
                    // for it. That pass finds isDC matching rdoDC again, so it only re-derives
                    // SelType, the icon and the layout.
                    DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_Group_Warn_SameSetting_Error);
                    return;
                }
                // A new dictionary replaces the old one instead of clearing it, so the object
                // passed in through SelAdrsAndContact is left as it was.
                SelAdrsAndContact = new SortedDictionary<int, List<int>>();
                // Clearing selAdrs and the frame means the new mode does not start with the old
                // mode's framed address.
                selAdrs = 0;
                uctSelNo.SetFramed(null);
                // After a mode switch, group operation is forced to 2 (prohibit) and display to 0
                // (output).
                OperationSW = 2;
                ViewSW = 0;
                rdoOperation[OperationSW].Checked = true;
                rdoView[ViewSW].Checked = true;
                isDC = rdoDC.Checked;
                uctSelNo.SetEnableChecker((int no) => EnableAdrChecker(GroupNo, no, isDC));
            }

            // SelType is the button's position in rdoSelType, so the array order in the
            // constructor fixes the numbering used by Load, MaxUnitCnt and the caller.
            int checkIndex = 0;
            foreach (RadioButton item in rdoSelType)
            {
                if (radioButton.Equals(item))
                {
                    // SelType is written as soon as a click is accepted, before OK. For example,
                    // rdoLC stops the loop at index 6 and rdoDC at 8.
                    SelType = checkIndex;
                    break;
                }
                checkIndex++;
            }

            //アイコン
            btnIcon.Image = getIconImage();

            //許可応答
            if (AppSettings.EnableEOA)
            {
                //一般のみ応答フラグ情報の入力を許可
                chkEOA.Enabled = rdoIC.Checked;
                // The response flag applies only to the general type (rdoIC) and is cleared
                // whenever another type is picked.
                if(chkEOA.Enabled == false)
                {
                    chkEOA.Checked = false;
                }
            }

            setDisplay();
        }

        /// <summary>
        ///「登録」ボタン　クリックイベント
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void btnOK_Click(object sender, EventArgs e)
        {
            //アドレスを更新
            if (isDC)
            {
                // Only the framed address needs saving. Others were stored when setSelContactNo
                // moved away from them.
                updSaveDCAdrs();
            }
            else
            {
                // Outside DC mode the whole dictionary is rebuilt from uctSelNo at OK, so interim
                // edits need no saving.
                updSaveAdrs();
            }

            //選択状態を更新
            SelType = getChkIndex(rdoSelType);
            // The indexes are read again from the radio groups, so the returned values match
            // whatever is checked when OK is pressed.
            OperationSW = getChkIndex(rdoOperation);
            ViewSW = getChkIndex(rdoView);

            //アドレスが未設定ならアイコンを初期化する
            if (SelAdrsAndContact.Count == 0)
            {
                // A group with no addresses loses its chosen icon and falls back to the default.
                IconNo = 0;
            }

            //許可応答
            if (AppSettings.EnableEOA)
            {
                // IsEOA is written back only when the feature is enabled, so otherwise the
                // caller's value is returned unchanged.
                IsEOA = chkEOA.Checked;
            }

            DialogResult = DialogResult.OK;
            Close();
        }

        /// <summary>
        ///「キャンセル」ボタン　クリックイベント
        /// </summary>
        /// <param name="sender">イベント発生元</param>
        /// <param name="e">イベント引数</param>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Cancel only sets the result. Values already written to properties while editing,
            // such as IconNo after the icon dialog, or SelType and SelAdrsAndContact after a type
            // change, stay as they are.
            DialogResult = DialogResult.Cancel;
            Close();
        }
        #endregion

        #region 内部関数

        /// <summary>
        /// 選択したアドレスを保存する（DCグループ以外用）
        /// </summary>
        private void updSaveAdrs()
        {
            // In non-DC mode every value is null; only the keys carry the selection.
            SelAdrsAndContact.Clear();
            // The dictionary is a SortedDictionary, so the keys come back in ascending order
            // whatever order GetSelected yields them in.
            foreach (var item in uctSelNo.GetSelected())
            {
                SelAdrsAndContact.Add(item, null);
            }
        }

        /// <summary>
        /// 選択したアドレスを保存する（DCグループ用）
        /// </summary>
        private void updSaveDCAdrs()
        {
            if (selAdrs != 0)
            {
                // ToList copies the selection, so later changes in the contact selector do not
                // alter the stored list.
                List<int> contactAdrs = uctSelConNo.GetSelected().ToList();

                // A DC address with no contacts is removed, so every saved DC key has at least one
                // contact address.
                if (contactAdrs.Count != 0)
                {
                    // The indexer either adds the key or overwrites it, which replaces the null
                    // placeholder left by setSelContactNo.
                    SelAdrsAndContact[selAdrs] = contactAdrs;
                }
                else
                {
                    SelAdrsAndContact.Remove(selAdrs);
                }
            }
        }

        /// <summary>
        /// エリアの選択数チェック
        /// </summary>
        /// <returns></returns>
        private bool checkCanSelect()
        {
            // Outside DC mode the count is the number of selected addresses. In DC mode it is the
            // total contacts over all addresses.
            int currentSelectAdrs = 0;

            if (isDC == false)
            {
                //詳細設定画面で設定しているユニット数を単純なアドレス数でカウント
                currentSelectAdrs = uctSelNo.GetSelected().Count();
            }
            else
            {
                //詳細設定画面で設定しているユニット数
                currentSelectAdrs = uctSelConNo.GetSelected().Count();
                //他設定済グループで設定しているユニット数
                foreach (var item in SelAdrsAndContact)
                {
                    // Contacts of the framed address come live from uctSelConNo, so its stored
                    // entry is skipped. After setSelContactNo, the framed address is the only key
                    // that can hold null.
                    if (item.Key != selAdrs)
                    {
                        // For example, with {3:[1,2], 5:[4], 7:null}, selAdrs 7 and two contacts
                        // live in uctSelConNo, the count is 2 + 2 + 1 = 5.
                        currentSelectAdrs += item.Value.Count;
                    }
                }
            }

            //全グループ台数チェック
            if (AllGroupCnt <= OtherSelCnt + currentSelectAdrs)
            {

                // The count excludes the item being selected. With AllGroupCnt 50 and OtherSelCnt
                // 45, selecting with a current count of 4 passes (50 <= 49 is false), while a
                // current count of 5 lands here.
                DisplayMessage.ShowWngMsg(StringResource.Resources_Msg.Msg_Group_Warn_AllCount_Over);
                return false;
            }

            //ユニット数のチェック
            if (currentSelectAdrs >= MaxUnitCnt(SelType))
            {
                // The per-type unit limit refuses silently, unlike the group total check above.
                return false;
            }
            // This is reached only when both limits leave room. With MaxUnitCnt returning 4, picks
            // succeed at counts 0 to 3, so at most 4 items are held.
            return true;
        }

        /// <summary>
        /// 制御アドレスの選択に合わせて連系制御アドレスを更新する
        /// </summary>
        /// <param name="adrNo"></param>
        private void setSelContactNo(int adrNo)
        {
            //前回選択していたアドレスの連系制御アドレスを保存
            updSaveDCAdrs();

            //連系制御アドレスの選択可能を制御アドレスに合わせて検索
            uctSelConNo.SetEnableChecker((int no) => EnableAdrCheckerCon(GroupNo, adrNo, no));

            //制御アドレスが持つ連系制御アドレスを検索し選択状態とする（連系制御を選択したらグループで制御するアドレスも選ばれる状態となる）
            List<int> contactAdrs = new List<int>();

            if (SelAdrsAndContact.ContainsKey(adrNo))
            {
                // AddRange fills a fresh list, so editing in the selector does not touch the list
                // stored in the dictionary until the next save.
                contactAdrs.AddRange(SelAdrsAndContact[adrNo]);
            }
            else
            {
                // Placeholder entry so the framed address exists as a key. The next updSaveDCAdrs
                // either gives it a contact list or removes it.
                SelAdrsAndContact.Add(adrNo, null);
            }

            uctSelConNo.SetSelected(contactAdrs);

            // selAdrs is assigned last because updSaveDCAdrs at the top must still see the
            // previously framed address.
            selAdrs = adrNo;
        }

        /// <summary>
        /// 制御アドレス側の選択状態を更新する
        /// </summary>
        /// <param name="isSelect"></param>
        private void updateSelAdrs(bool isSelect)
        {
            // This runs while the event is in progress, so it works from uctSelNo's current
            // selection and writes the adjusted copy back with SetSelected.
            List<int> selectAdrs = uctSelNo.GetSelected().ToList();

            if (isSelect)
            {
                // Avoids adding the control address twice when a second contact is picked.
                if (selectAdrs.Contains(selAdrs) == false)
                {
                    // For example, with 12 framed and {3, 5} selected, the selection becomes {3,
                    // 5, 12}. A second contact for 12 leaves it unchanged.
                    selectAdrs.Add(selAdrs);
                    uctSelNo.SetSelected(selectAdrs);
                }
            }
            else
            {
                //アドレスに連系制御アドレスが1つも設定されていないアドレスは解除する
                if (uctSelConNo.GetSelected().Count() == 1)
                {
                    // A count of one means the contact being removed is the framed address's last
                    // one, so the address is dropped from uctSelNo as its final contact goes.
                    selectAdrs.Remove(selAdrs);
                    uctSelNo.SetSelected(selectAdrs);
                }
            }
        }

        /// <summary>
        /// グループ種別に合わせて有効なUIを設定
        /// </summary>
        private void setDisplay()
        {

            if (isDC)
            {
                // pnlDC holds the operation and display radio groups and pnlContact holds the
                // contact selector. Both are shown only in DC mode.
                pnlDC.Visible = true;
                pnlContact.Visible = true;

                //選択モードをグループとユニットを同時に選択できない仕様に変更
                uctSelNo.SelectionType = uctSelectNo.SelectionTypes.Frame;
                uctSelNo.SelectionMode = uctSelectNo.SelectionModes.Exchange;

                // DC mode uses the full saved size, less any rows the constructor removed for
                // hidden type buttons.
                Height = formHeight;
                Width = formWidth;
            }
            else
            {
                pnlDC.Visible = false;
                pnlContact.Visible = false;

                //選択モードを元に戻す
                uctSelNo.SelectionType = uctSelectNo.SelectionTypes.Standard;
                // Toggle mode lets several addresses be selected at once, which is what
                // updSaveAdrs reads at OK.
                uctSelNo.SelectionMode = uctSelectNo.SelectionModes.Toggle;

                // Non-DC groups hide the contact and DC panels, so the form shrinks by their
                // height and width.
                Height = formHeight - pnlContact.Height;
                Width = formWidth - pnlDC.Width;
            }
        }

        /// <summary>
        /// アドレスを選択しているかチェック
        /// </summary>
        /// <returns></returns>
        private bool isSelectAdrs()
        {
            // Only the address selector is consulted. Contacts chosen in uctSelConNo without a
            // selected address do not count.
            return uctSelNo.GetSelected().Count() > 0;
        }

        /// <summary>
        /// チェック選択位置を取得する
        /// </summary>
        /// <param name="objList">オブジェクトリスト(ラジオボタン or チェックボックス)</param>
        private int getChkIndex(RadioButton[] objList)
        {
            // Returns objList.Length when no button is checked, for example 9 for rdoSelType.
            int indexCnt = 0;
            // The first checked button wins. For example, with rdoGroup checked in rdoOperation,
            // the result is 1.
            foreach (RadioButton item in objList)
            {
                if (item.Checked) break;
                indexCnt++;
            }
            return indexCnt;
        }

        /// <summary>
        /// グループに設定するアイコン情報取得
        /// </summary>
        private Image getIconImage()
        {
            // Only the image falls back to the default. IconNo keeps whatever value it had.
            int iconNo = IconNo;
            // An icon number not in IconNoList shows the type's default icon without changing
            // IconNo.
            if (IconImage.IconNoList.Contains(IconNo) == false)
            {
                iconNo = getDefIconNo();
            }
            return IconImage.GetIndoorIconImage(iconNo);
        }

        /// <summary>
        /// グループ種別に応じたデフォルトのアイコン番号を取得する
        /// </summary>
        private int getDefIconNo()
        {
            // The checks run in a fixed order and the first checked button decides. rdoIC and
            // rdoAIC have no branch of their own and fall through to DefaultIconNo, as does the
            // case where no button is checked.
            var iconNo = 0;
            if (rdoBUWH.Checked)
            {
                // BUWH and CEH share one default icon number.
                iconNo = DefaultIconNo_BUWHCEH;
            }
            else if (rdoCH.Checked)
            {
                iconNo = DefaultIconNo_CH;
            }
            else if (rdoLC.Checked)
            {
                iconNo = DefaultIconNo_LC;
            }
            else if(rdoDC.Checked)
            {
                iconNo = DefaultIconNo_DC;
            }
            else if (rdoCEH.Checked)
            {
                iconNo = DefaultIconNo_BUWHCEH;
            }
            else if(rdoCHE.Checked)
            {
                iconNo = DefaultIconNo_CHE;
            }
            else if (rdoICHH.Checked)
            {
                iconNo = DefaultIconNo_ICHH;
            }
            else
            {
                iconNo = DefaultIconNo;
            }

            return iconNo;
        }

        /// <summary>
        /// アイコン設定ボタンクリック時ハンドラ
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnIcon_Click(object sender, EventArgs e)
        {
            bool isvalid = false;
            //表示情報を設定
            SelIconDlg.GroupName = GroupName;
            // The default follows the type checked right now, so changing the type before opening
            // the icon dialog changes the default it shows.
            SelIconDlg.DefIconNo = getDefIconNo();
            isvalid = IconImage.IconNoList.Contains(IconNo);
            // An unknown IconNo is passed to the icon dialog as 0.
            SelIconDlg.SelIconNo = (isvalid == false) ? 0 : IconNo;

            // The same dlgSelIcon instance from the constructor is used for every click. A form
            // shown with ShowDialog is hidden, not disposed, when it closes, so it can be shown
            // again.
            if (SelIconDlg.ShowDialog() == DialogResult.OK)
            {
                // IconNo changes as soon as the icon dialog returns OK, before this dialog's own
                // OK.
                IconNo = SelIconDlg.SelIconNo;
                btnIcon.Image = getIconImage();
            }
        }
        #endregion

        #region コード自動生成の領域

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合は true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            // InitializeComponent never assigns components, so it stays null here unless the
            // designer later adds a component that uses it.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(dlgSetIndoor));
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item2 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item3 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item4 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item5 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item6 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item7 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item8 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item9 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item10 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item11 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item12 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item13 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item14 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item15 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item16 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item17 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item18 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item19 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item20 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item21 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item22 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item23 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item24 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item25 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item26 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item27 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item28 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item29 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item30 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item31 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item32 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item33 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item34 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item35 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item36 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item37 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item38 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item39 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item40 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item41 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item42 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item43 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item44 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item45 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item46 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item47 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item48 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item49 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item50 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item51 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item52 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item53 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item54 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item55 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem uctSelectNo_Item56 = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem();
            this.pnlAddress = new System.Windows.Forms.Panel();
            this.uctSelNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.pnlContact = new System.Windows.Forms.Panel();
            this.uctSelConNo = new ISTool.GUI.Forms.Controls.uctSelectNo();
            this.lblContact = new System.Windows.Forms.Label();
            this.pnlDC = new System.Windows.Forms.Panel();
            this.pnlView = new System.Windows.Forms.Panel();
            this.rdoOutput = new System.Windows.Forms.RadioButton();
            this.rdoInput = new System.Windows.Forms.RadioButton();
            this.pnlOperation = new System.Windows.Forms.Panel();
            this.rdoBatch = new System.Windows.Forms.RadioButton();
            this.rdoGroup = new System.Windows.Forms.RadioButton();
            this.rdoProhibit = new System.Windows.Forms.RadioButton();
            this.lblOperation = new System.Windows.Forms.Label();
            this.lblView = new System.Windows.Forms.Label();
            this.lblUnitAdrs = new System.Windows.Forms.Label();
            this.lblGroupTitle = new System.Windows.Forms.Label();
            this.lblGroupName = new System.Windows.Forms.Label();
            this.btnIcon = new System.Windows.Forms.Button();
            this.rdoIC = new System.Windows.Forms.RadioButton();
            this.rdoAIC = new System.Windows.Forms.RadioButton();
            this.rdoBUWH = new System.Windows.Forms.RadioButton();
            this.rdoCEH = new System.Windows.Forms.RadioButton();
            this.rdoCH = new System.Windows.Forms.RadioButton();
            this.rdoLC = new System.Windows.Forms.RadioButton();
            this.rdoDC = new System.Windows.Forms.RadioButton();
            this.pnlSelType = new System.Windows.Forms.Panel();
            this.chkEOA = new System.Windows.Forms.CheckBox();
            this.rdoICHH = new System.Windows.Forms.RadioButton();
            this.rdoCHE = new System.Windows.Forms.RadioButton();
            this.pnlButton = new System.Windows.Forms.Panel();
            this.pnlButton2 = new System.Windows.Forms.Panel();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnOK = new System.Windows.Forms.Button();
            this.lblDC_JA = new System.Windows.Forms.Label();
            this.lblDC_NA = new System.Windows.Forms.Label();
            this.pnlAddress.SuspendLayout();
            this.pnlContact.SuspendLayout();
            this.pnlDC.SuspendLayout();
            this.pnlView.SuspendLayout();
            this.pnlOperation.SuspendLayout();
            this.pnlSelType.SuspendLayout();
            this.pnlButton.SuspendLayout();
            this.pnlButton2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlAddress
            // 
            this.pnlAddress.Controls.Add(this.uctSelNo);
            this.pnlAddress.Controls.Add(this.pnlContact);
            this.pnlAddress.Controls.Add(this.pnlDC);
            this.pnlAddress.Controls.Add(this.lblUnitAdrs);
            resources.ApplyResources(this.pnlAddress, "pnlAddress");
            this.pnlAddress.Name = "pnlAddress";
            // 
            // uctSelNo
            // 
            resources.ApplyResources(this.uctSelNo, "uctSelNo");
            this.uctSelNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelNo.Name = "uctSelNo";
            this.uctSelNo.NoFrom = 1;
            this.uctSelNo.NoTo = 50;
            uctSelectNo_Item.Description = null;
            uctSelectNo_Item.ID = 1;
            uctSelectNo_Item.Text = "1";
            uctSelectNo_Item2.Description = null;
            uctSelectNo_Item2.ID = 2;
            uctSelectNo_Item2.Text = "2";
            uctSelectNo_Item3.Description = null;
            uctSelectNo_Item3.ID = 3;
            uctSelectNo_Item3.Text = "3";
            uctSelectNo_Item4.Description = null;
            uctSelectNo_Item4.ID = 4;
            uctSelectNo_Item4.Text = "4";
            uctSelectNo_Item5.Description = null;
            uctSelectNo_Item5.ID = 5;
            uctSelectNo_Item5.Text = "5";
            uctSelectNo_Item6.Description = null;
            uctSelectNo_Item6.ID = 6;
            uctSelectNo_Item6.Text = "6";
            uctSelectNo_Item7.Description = null;
            uctSelectNo_Item7.ID = 7;
            uctSelectNo_Item7.Text = "7";
            uctSelectNo_Item8.Description = null;
            uctSelectNo_Item8.ID = 8;
            uctSelectNo_Item8.Text = "8";
            uctSelectNo_Item9.Description = null;
            uctSelectNo_Item9.ID = 9;
            uctSelectNo_Item9.Text = "9";
            uctSelectNo_Item10.Description = null;
            uctSelectNo_Item10.ID = 10;
            uctSelectNo_Item10.Text = "10";
            uctSelectNo_Item11.Description = null;
            uctSelectNo_Item11.ID = 11;
            uctSelectNo_Item11.Text = "11";
            uctSelectNo_Item12.Description = null;
            uctSelectNo_Item12.ID = 12;
            uctSelectNo_Item12.Text = "12";
            uctSelectNo_Item13.Description = null;
            uctSelectNo_Item13.ID = 13;
            uctSelectNo_Item13.Text = "13";
            uctSelectNo_Item14.Description = null;
            uctSelectNo_Item14.ID = 14;
            uctSelectNo_Item14.Text = "14";
            uctSelectNo_Item15.Description = null;
            uctSelectNo_Item15.ID = 15;
            uctSelectNo_Item15.Text = "15";
            uctSelectNo_Item16.Description = null;
            uctSelectNo_Item16.ID = 16;
            uctSelectNo_Item16.Text = "16";
            uctSelectNo_Item17.Description = null;
            uctSelectNo_Item17.ID = 17;
            uctSelectNo_Item17.Text = "17";
            uctSelectNo_Item18.Description = null;
            uctSelectNo_Item18.ID = 18;
            uctSelectNo_Item18.Text = "18";
            uctSelectNo_Item19.Description = null;
            uctSelectNo_Item19.ID = 19;
            uctSelectNo_Item19.Text = "19";
            uctSelectNo_Item20.Description = null;
            uctSelectNo_Item20.ID = 20;
            uctSelectNo_Item20.Text = "20";
            uctSelectNo_Item21.Description = null;
            uctSelectNo_Item21.ID = 21;
            uctSelectNo_Item21.Text = "21";
            uctSelectNo_Item22.Description = null;
            uctSelectNo_Item22.ID = 22;
            uctSelectNo_Item22.Text = "22";
            uctSelectNo_Item23.Description = null;
            uctSelectNo_Item23.ID = 23;
            uctSelectNo_Item23.Text = "23";
            uctSelectNo_Item24.Description = null;
            uctSelectNo_Item24.ID = 24;
            uctSelectNo_Item24.Text = "24";
            uctSelectNo_Item25.Description = null;
            uctSelectNo_Item25.ID = 25;
            uctSelectNo_Item25.Text = "25";
            uctSelectNo_Item26.Description = null;
            uctSelectNo_Item26.ID = 26;
            uctSelectNo_Item26.Text = "26";
            uctSelectNo_Item27.Description = null;
            uctSelectNo_Item27.ID = 27;
            uctSelectNo_Item27.Text = "27";
            uctSelectNo_Item28.Description = null;
            uctSelectNo_Item28.ID = 28;
            uctSelectNo_Item28.Text = "28";
            uctSelectNo_Item29.Description = null;
            uctSelectNo_Item29.ID = 29;
            uctSelectNo_Item29.Text = "29";
            uctSelectNo_Item30.Description = null;
            uctSelectNo_Item30.ID = 30;
            uctSelectNo_Item30.Text = "30";
            uctSelectNo_Item31.Description = null;
            uctSelectNo_Item31.ID = 31;
            uctSelectNo_Item31.Text = "31";
            uctSelectNo_Item32.Description = null;
            uctSelectNo_Item32.ID = 32;
            uctSelectNo_Item32.Text = "32";
            uctSelectNo_Item33.Description = null;
            uctSelectNo_Item33.ID = 33;
            uctSelectNo_Item33.Text = "33";
            uctSelectNo_Item34.Description = null;
            uctSelectNo_Item34.ID = 34;
            uctSelectNo_Item34.Text = "34";
            uctSelectNo_Item35.Description = null;
            uctSelectNo_Item35.ID = 35;
            uctSelectNo_Item35.Text = "35";
            uctSelectNo_Item36.Description = null;
            uctSelectNo_Item36.ID = 36;
            uctSelectNo_Item36.Text = "36";
            uctSelectNo_Item37.Description = null;
            uctSelectNo_Item37.ID = 37;
            uctSelectNo_Item37.Text = "37";
            uctSelectNo_Item38.Description = null;
            uctSelectNo_Item38.ID = 38;
            uctSelectNo_Item38.Text = "38";
            uctSelectNo_Item39.Description = null;
            uctSelectNo_Item39.ID = 39;
            uctSelectNo_Item39.Text = "39";
            uctSelectNo_Item40.Description = null;
            uctSelectNo_Item40.ID = 40;
            uctSelectNo_Item40.Text = "40";
            uctSelectNo_Item41.Description = null;
            uctSelectNo_Item41.ID = 41;
            uctSelectNo_Item41.Text = "41";
            uctSelectNo_Item42.Description = null;
            uctSelectNo_Item42.ID = 42;
            uctSelectNo_Item42.Text = "42";
            uctSelectNo_Item43.Description = null;
            uctSelectNo_Item43.ID = 43;
            uctSelectNo_Item43.Text = "43";
            uctSelectNo_Item44.Description = null;
            uctSelectNo_Item44.ID = 44;
            uctSelectNo_Item44.Text = "44";
            uctSelectNo_Item45.Description = null;
            uctSelectNo_Item45.ID = 45;
            uctSelectNo_Item45.Text = "45";
            uctSelectNo_Item46.Description = null;
            uctSelectNo_Item46.ID = 46;
            uctSelectNo_Item46.Text = "46";
            uctSelectNo_Item47.Description = null;
            uctSelectNo_Item47.ID = 47;
            uctSelectNo_Item47.Text = "47";
            uctSelectNo_Item48.Description = null;
            uctSelectNo_Item48.ID = 48;
            uctSelectNo_Item48.Text = "48";
            uctSelectNo_Item49.Description = null;
            uctSelectNo_Item49.ID = 49;
            uctSelectNo_Item49.Text = "49";
            uctSelectNo_Item50.Description = null;
            uctSelectNo_Item50.ID = 50;
            uctSelectNo_Item50.Text = "50";
            this.uctSelNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        uctSelectNo_Item,
        uctSelectNo_Item2,
        uctSelectNo_Item3,
        uctSelectNo_Item4,
        uctSelectNo_Item5,
        uctSelectNo_Item6,
        uctSelectNo_Item7,
        uctSelectNo_Item8,
        uctSelectNo_Item9,
        uctSelectNo_Item10,
        uctSelectNo_Item11,
        uctSelectNo_Item12,
        uctSelectNo_Item13,
        uctSelectNo_Item14,
        uctSelectNo_Item15,
        uctSelectNo_Item16,
        uctSelectNo_Item17,
        uctSelectNo_Item18,
        uctSelectNo_Item19,
        uctSelectNo_Item20,
        uctSelectNo_Item21,
        uctSelectNo_Item22,
        uctSelectNo_Item23,
        uctSelectNo_Item24,
        uctSelectNo_Item25,
        uctSelectNo_Item26,
        uctSelectNo_Item27,
        uctSelectNo_Item28,
        uctSelectNo_Item29,
        uctSelectNo_Item30,
        uctSelectNo_Item31,
        uctSelectNo_Item32,
        uctSelectNo_Item33,
        uctSelectNo_Item34,
        uctSelectNo_Item35,
        uctSelectNo_Item36,
        uctSelectNo_Item37,
        uctSelectNo_Item38,
        uctSelectNo_Item39,
        uctSelectNo_Item40,
        uctSelectNo_Item41,
        uctSelectNo_Item42,
        uctSelectNo_Item43,
        uctSelectNo_Item44,
        uctSelectNo_Item45,
        uctSelectNo_Item46,
        uctSelectNo_Item47,
        uctSelectNo_Item48,
        uctSelectNo_Item49,
        uctSelectNo_Item50};
            this.uctSelNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelNo.TabStop = false;
            // 
            // pnlContact
            // 
            this.pnlContact.Controls.Add(this.uctSelConNo);
            this.pnlContact.Controls.Add(this.lblContact);
            resources.ApplyResources(this.pnlContact, "pnlContact");
            this.pnlContact.Name = "pnlContact";
            // 
            // uctSelConNo
            // 
            resources.ApplyResources(this.uctSelConNo, "uctSelConNo");
            this.uctSelConNo.LabelSize = new System.Drawing.Size(31, 23);
            this.uctSelConNo.Name = "uctSelConNo";
            this.uctSelConNo.NoFrom = 1;
            this.uctSelConNo.NoTo = 6;
            uctSelectNo_Item51.Description = null;
            uctSelectNo_Item51.ID = 1;
            uctSelectNo_Item51.Text = "1";
            uctSelectNo_Item52.Description = null;
            uctSelectNo_Item52.ID = 2;
            uctSelectNo_Item52.Text = "2";
            uctSelectNo_Item53.Description = null;
            uctSelectNo_Item53.ID = 3;
            uctSelectNo_Item53.Text = "3";
            uctSelectNo_Item54.Description = null;
            uctSelectNo_Item54.ID = 4;
            uctSelectNo_Item54.Text = "4";
            uctSelectNo_Item55.Description = null;
            uctSelectNo_Item55.ID = 5;
            uctSelectNo_Item55.Text = "5";
            uctSelectNo_Item56.Description = null;
            uctSelectNo_Item56.ID = 6;
            uctSelectNo_Item56.Text = "6";
            this.uctSelConNo.SelectionItems = new ISTool.GUI.Forms.Controls.uctSelectNo.SelectionItem[] {
        uctSelectNo_Item51,
        uctSelectNo_Item52,
        uctSelectNo_Item53,
        uctSelectNo_Item54,
        uctSelectNo_Item55,
        uctSelectNo_Item56};
            this.uctSelConNo.SelectionMode = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionModes.Toggle;
            this.uctSelConNo.SelectionType = ISTool.GUI.Forms.Controls.uctSelectNo.SelectionTypes.Standard;
            this.uctSelConNo.TabStop = false;
            // 
            // lblContact
            // 
            resources.ApplyResources(this.lblContact, "lblContact");
            this.lblContact.Name = "lblContact";
            // 
            // pnlDC
            // 
            this.pnlDC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.pnlDC.Controls.Add(this.pnlView);
            this.pnlDC.Controls.Add(this.pnlOperation);
            this.pnlDC.Controls.Add(this.lblOperation);
            this.pnlDC.Controls.Add(this.lblView);
            resources.ApplyResources(this.pnlDC, "pnlDC");
            this.pnlDC.Name = "pnlDC";
            // 
            // pnlView
            // 
            this.pnlView.Controls.Add(this.rdoOutput);
            this.pnlView.Controls.Add(this.rdoInput);
            resources.ApplyResources(this.pnlView, "pnlView");
            this.pnlView.Name = "pnlView";
            // 
            // rdoOutput
            // 
            resources.ApplyResources(this.rdoOutput, "rdoOutput");
            this.rdoOutput.Name = "rdoOutput";
            this.rdoOutput.TabStop = true;
            this.rdoOutput.UseVisualStyleBackColor = true;
            // 
            // rdoInput
            // 
            resources.ApplyResources(this.rdoInput, "rdoInput");
            this.rdoInput.Name = "rdoInput";
            this.rdoInput.TabStop = true;
            this.rdoInput.UseVisualStyleBackColor = true;
            // 
            // pnlOperation
            // 
            this.pnlOperation.Controls.Add(this.rdoBatch);
            this.pnlOperation.Controls.Add(this.rdoGroup);
            this.pnlOperation.Controls.Add(this.rdoProhibit);
            resources.ApplyResources(this.pnlOperation, "pnlOperation");
            this.pnlOperation.Name = "pnlOperation";
            // 
            // rdoBatch
            // 
            resources.ApplyResources(this.rdoBatch, "rdoBatch");
            this.rdoBatch.Name = "rdoBatch";
            this.rdoBatch.TabStop = true;
            this.rdoBatch.UseVisualStyleBackColor = true;
            // 
            // rdoGroup
            // 
            resources.ApplyResources(this.rdoGroup, "rdoGroup");
            this.rdoGroup.Name = "rdoGroup";
            this.rdoGroup.TabStop = true;
            this.rdoGroup.UseVisualStyleBackColor = true;
            // 
            // rdoProhibit
            // 
            resources.ApplyResources(this.rdoProhibit, "rdoProhibit");
            this.rdoProhibit.Name = "rdoProhibit";
            this.rdoProhibit.TabStop = true;
            this.rdoProhibit.UseVisualStyleBackColor = true;
            // 
            // lblOperation
            // 
            resources.ApplyResources(this.lblOperation, "lblOperation");
            this.lblOperation.Name = "lblOperation";
            // 
            // lblView
            // 
            resources.ApplyResources(this.lblView, "lblView");
            this.lblView.Name = "lblView";
            // 
            // lblUnitAdrs
            // 
            resources.ApplyResources(this.lblUnitAdrs, "lblUnitAdrs");
            this.lblUnitAdrs.Name = "lblUnitAdrs";
            // 
            // lblGroupTitle
            // 
            resources.ApplyResources(this.lblGroupTitle, "lblGroupTitle");
            this.lblGroupTitle.Name = "lblGroupTitle";
            // 
            // lblGroupName
            // 
            resources.ApplyResources(this.lblGroupName, "lblGroupName");
            this.lblGroupName.Name = "lblGroupName";
            // 
            // btnIcon
            // 
            resources.ApplyResources(this.btnIcon, "btnIcon");
            this.btnIcon.Name = "btnIcon";
            this.btnIcon.UseVisualStyleBackColor = true;
            this.btnIcon.Click += new System.EventHandler(this.btnIcon_Click);
            // 
            // rdoIC
            // 
            resources.ApplyResources(this.rdoIC, "rdoIC");
            this.rdoIC.Name = "rdoIC";
            this.rdoIC.TabStop = true;
            this.rdoIC.UseVisualStyleBackColor = true;
            this.rdoIC.CheckedChanged += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoAIC
            // 
            resources.ApplyResources(this.rdoAIC, "rdoAIC");
            this.rdoAIC.Name = "rdoAIC";
            this.rdoAIC.TabStop = true;
            this.rdoAIC.UseVisualStyleBackColor = true;
            this.rdoAIC.CheckedChanged += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoBUWH
            // 
            resources.ApplyResources(this.rdoBUWH, "rdoBUWH");
            this.rdoBUWH.Name = "rdoBUWH";
            this.rdoBUWH.TabStop = true;
            this.rdoBUWH.UseVisualStyleBackColor = true;
            this.rdoBUWH.CheckedChanged += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoCEH
            // 
            resources.ApplyResources(this.rdoCEH, "rdoCEH");
            this.rdoCEH.Name = "rdoCEH";
            this.rdoCEH.TabStop = true;
            this.rdoCEH.UseVisualStyleBackColor = true;
            this.rdoCEH.Click += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoCH
            // 
            resources.ApplyResources(this.rdoCH, "rdoCH");
            this.rdoCH.Name = "rdoCH";
            this.rdoCH.TabStop = true;
            this.rdoCH.UseVisualStyleBackColor = true;
            this.rdoCH.Click += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoLC
            // 
            resources.ApplyResources(this.rdoLC, "rdoLC");
            this.rdoLC.Name = "rdoLC";
            this.rdoLC.TabStop = true;
            this.rdoLC.UseVisualStyleBackColor = true;
            this.rdoLC.Click += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoDC
            // 
            resources.ApplyResources(this.rdoDC, "rdoDC");
            this.rdoDC.Name = "rdoDC";
            this.rdoDC.TabStop = true;
            this.rdoDC.UseVisualStyleBackColor = true;
            this.rdoDC.Click += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // pnlSelType
            // 
            this.pnlSelType.Controls.Add(this.chkEOA);
            this.pnlSelType.Controls.Add(this.rdoDC);
            this.pnlSelType.Controls.Add(this.rdoICHH);
            this.pnlSelType.Controls.Add(this.rdoLC);
            this.pnlSelType.Controls.Add(this.rdoCHE);
            this.pnlSelType.Controls.Add(this.rdoCH);
            this.pnlSelType.Controls.Add(this.rdoCEH);
            this.pnlSelType.Controls.Add(this.rdoBUWH);
            this.pnlSelType.Controls.Add(this.rdoAIC);
            this.pnlSelType.Controls.Add(this.rdoIC);
            resources.ApplyResources(this.pnlSelType, "pnlSelType");
            this.pnlSelType.Name = "pnlSelType";
            // 
            // chkEOA
            // 
            resources.ApplyResources(this.chkEOA, "chkEOA");
            this.chkEOA.Name = "chkEOA";
            this.chkEOA.UseVisualStyleBackColor = true;
            // 
            // rdoICHH
            // 
            resources.ApplyResources(this.rdoICHH, "rdoICHH");
            this.rdoICHH.Name = "rdoICHH";
            this.rdoICHH.TabStop = true;
            this.rdoICHH.UseVisualStyleBackColor = true;
            this.rdoICHH.CheckedChanged += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // rdoCHE
            // 
            resources.ApplyResources(this.rdoCHE, "rdoCHE");
            this.rdoCHE.Name = "rdoCHE";
            this.rdoCHE.TabStop = true;
            this.rdoCHE.UseVisualStyleBackColor = true;
            this.rdoCHE.Click += new System.EventHandler(this.rdoSelType_CheckedChanged);
            // 
            // pnlButton
            // 
            this.pnlButton.Controls.Add(this.pnlButton2);
            resources.ApplyResources(this.pnlButton, "pnlButton");
            this.pnlButton.Name = "pnlButton";
            // 
            // pnlButton2
            // 
            resources.ApplyResources(this.pnlButton2, "pnlButton2");
            this.pnlButton2.Controls.Add(this.btnCancel);
            this.pnlButton2.Controls.Add(this.btnOK);
            this.pnlButton2.Name = "pnlButton2";
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            resources.ApplyResources(this.btnCancel, "btnCancel");
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnOK
            // 
            resources.ApplyResources(this.btnOK, "btnOK");
            this.btnOK.Name = "btnOK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // lblDC_JA
            // 
            resources.ApplyResources(this.lblDC_JA, "lblDC_JA");
            this.lblDC_JA.Name = "lblDC_JA";
            // 
            // lblDC_NA
            // 
            resources.ApplyResources(this.lblDC_NA, "lblDC_NA");
            this.lblDC_NA.Name = "lblDC_NA";
            // 
            // dlgSetIndoor
            // 
            this.AcceptButton = this.btnOK;
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.Controls.Add(this.btnIcon);
            this.Controls.Add(this.lblDC_NA);
            this.Controls.Add(this.lblDC_JA);
            this.Controls.Add(this.pnlButton);
            this.Controls.Add(this.pnlAddress);
            this.Controls.Add(this.pnlSelType);
            this.Controls.Add(this.lblGroupName);
            this.Controls.Add(this.lblGroupTitle);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "dlgSetIndoor";
            this.ShowInTaskbar = false;
            this.Load += new System.EventHandler(this.dlgSetIndoor_Load);
            this.pnlAddress.ResumeLayout(false);
            this.pnlAddress.PerformLayout();
            this.pnlContact.ResumeLayout(false);
            this.pnlContact.PerformLayout();
            this.pnlDC.ResumeLayout(false);
            this.pnlDC.PerformLayout();
            this.pnlView.ResumeLayout(false);
            this.pnlView.PerformLayout();
            this.pnlOperation.ResumeLayout(false);
            this.pnlOperation.PerformLayout();
            this.pnlSelType.ResumeLayout(false);
            this.pnlSelType.PerformLayout();
            this.pnlButton.ResumeLayout(false);
            this.pnlButton2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        #endregion


    }
}

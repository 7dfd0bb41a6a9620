/*
 * Reads and writes the settings of two network interfaces through a ctlNetwork controller: IP
 * address, subnet mask and gateway for the first, and IP address and subnet mask for the second.
 * DispInit must run before any button is used, because it creates the controller and puts the
 * dialog in Idle. The Get button starts monitoring and fills the fields from the controller when
 * it completes. The Setting button first validates the input, copying the parsed values into the
 * controller, and then starts the transmit. Both completion callbacks run on the UI thread through
 * Invoke and get one automatic retry, tracked by isRetry.
 */
using ISTool.GUI.Controller;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Windows.Forms;
using System.Net;
using System.Text.RegularExpressions;
using System.Linq;
using System.Collections.Generic;

namespace ISTool.GUI.Forms
{
    public partial class dlgSetNetwork : Form
    {
        #region 変数
        private ctlModel m_model;
        private ctlNetwork NetworkCtl;
        /// <summary>
        /// Read by the FormClosing handler to refuse closing while an operation is pending.
        /// </summary>
        private State m_dialogState;
        /// <summary>
        /// Reset to false before each operation and set on its first failure, so a second failure
        /// ends in State.Error instead of retrying again.
        /// </summary>
        private bool isRetry;
        /// <summary>
        /// The controller's target IP, saved before each operation and written back after
        /// monitoring ends or after a transmit fails twice.
        /// </summary>
        private string m_beforeIPAddress;
        #endregion

        #region 列挙型
        /// <summary>
        /// Get and Setting are busy states: they disable every input and button and block closing.
        /// Error only shows the failure text and leaves the controls enabled.
        /// </summary>
        private enum State
        {
            Idle,           // ダイアログの初期状態
            Get,            // ネットワークモニタ中
            Setting,        // ネットワーク設定中
            Error           // エラー発生時
        }
        #endregion

        #region 初期化
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public dlgSetNetwork()
        {
            InitializeComponent();
        }

        /// <summary>
        /// ダイアログ表示前の初期化
        /// </summary>
        /// <param name="model">呼び出し元のmodel</param>
        public void DispInit(ctlModel model, CcID_form ccNo)
        {
            m_model = model;
            // A new controller is created on every call, so no values carry over from an earlier
            // showing.
            NetworkCtl = new ctlNetwork(m_model, ccNo);
            clearInput();
            updateState(State.Idle);
            ActiveControl = txtIPAddress1;
        }
        #endregion

        #region メソッド
        private void clearInput()
        {
            txtIPAddress1.Text = "";
            txtSubnetMask1.Text = "";
            txtGateway1.Text = "";
            lblMACAddress1.Text = "";
            txtIPAddress2.Text = "";
            txtSubnetMask2.Text = "";
            lblMACAddress2.Text = "";
        }
        #endregion

        #region イベント
        /// <summary>
        /// ダイアログクローズ
        /// </summary>
        private void dlgSetNetwork_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is refused while busy, because the pending completion callback still updates
            // this dialog's controls.
            if (m_dialogState == State.Get || m_dialogState == State.Setting)
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// 取得ボタン押下
        /// </summary>
        private void btnGet_Click(object sender, EventArgs e)
        {
            // Fields are emptied first, so after a failed read they stay blank instead of showing
            // stale values.
            clearInput();
            isRetry = false;
            m_beforeIPAddress = NetworkCtl.TargetIPAddress;
            NetworkCtl.MonitorNetwork(monitorCompleted);
            updateState(State.Get);
        }

        /// <summary>
        /// 設定ボタン押下
        /// </summary>
        private void btnSetting_Click(object sender, EventArgs e)
        {
            string msg;
            TextBox obj;
            // Checks stop at the first problem. The warning is shown, focus moves to the box at
            // fault, and nothing is transmitted.
            if (isInputError(out msg,out obj))
            {
                DisplayMessage.ShowWngMsg(msg);
                ActiveControl = obj;
                return;
            }

            isRetry = false;
            m_beforeIPAddress = NetworkCtl.TargetIPAddress;
            // By this point isInputError has already copied the parsed values into NetworkCtl's
            // properties.
            NetworkCtl.TransmitNetwork(transmitCompleted);
            updateState(State.Setting);

        }

        /// <summary>
        /// 閉じるボタン押下
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        #endregion

        /// <summary>
        /// 入力フォーマットチェック
        /// </summary>
        private bool isInputError(out string msg, out TextBox targetObj)
        {
            IPAddress IPAdrs1 = null;
            IPAddress SubnetMask1 = null;
            IPAddress Gateway1 = null;
            IPAddress IPAdrs2 = null;
            IPAddress SubnetMask2 = null;

            // The gateway is not in this list because it is optional. The first empty box in this
            // order gets focus.
            IEnumerable<TextBox> targetTxts = new List<TextBox>() { txtIPAddress1, txtSubnetMask1, txtIPAddress2, txtSubnetMask2 };
            msg = "";
            targetObj = targetTxts.FirstOrDefault(o => o.Text.Equals(""));
            if ( targetObj != null){
                msg = Resources_Msg.Msg_Network_InputError;
                return true;
            }

            if(isIPError(txtIPAddress1.Text,ref IPAdrs1))
            {
                msg = Resources_Msg.Msg_Network_FormatError;
                targetObj = txtIPAddress1;
                return true;
            }

            if (isIPError(txtSubnetMask1.Text, ref SubnetMask1))
            {
                msg = Resources_Msg.Msg_Network_FormatError;
                targetObj = txtSubnetMask1;
                return true;
            }

            // An empty gateway skips parsing and leaves Gateway1 null. The overlap checks then
            // pass, since comparing with null is false, and the gateway is stored as "".
            if(!txtGateway1.Text.Equals("") && isIPError(txtGateway1.Text, ref Gateway1))
            {
                msg = Resources_Msg.Msg_Network_FormatError;
                targetObj = txtGateway1;
                return true;
            }

            if (isIPError(txtIPAddress2.Text,ref IPAdrs2))
            {
                msg = Resources_Msg.Msg_Network_FormatError;
                targetObj = txtIPAddress2;
                return true;
            }

            if (isIPError(txtSubnetMask2.Text, ref SubnetMask2))
            {
                msg = Resources_Msg.Msg_Network_FormatError;
                targetObj = txtSubnetMask2;
                return true;
            }

            // IP address 1 must differ from all four other values, and IP address 2 from both
            // masks and the gateway. For example, entering the same address in both IP boxes fails
            // here, with focus on IP address 1.
            if (IPAdrs1.Equals(SubnetMask1) || IPAdrs1.Equals(Gateway1) || IPAdrs1.Equals(IPAdrs2) || IPAdrs1.Equals(SubnetMask2))
            {
                msg = Resources_Msg.Msg_Network_OverlapError;
                targetObj = txtIPAddress1;
                return true;
            }

            if(IPAdrs2.Equals(SubnetMask1) || IPAdrs2.Equals(Gateway1) || IPAdrs2.Equals(SubnetMask2))
            {
                msg = Resources_Msg.Msg_Network_OverlapError;
                targetObj = txtIPAddress2;
                return true;
            }

            // The controller can reject an address for its own reasons and supplies the message
            // through msg.
            if(NetworkCtl.IsOverlapIP(IPAdrs1,ref msg)){
                targetObj = txtIPAddress1;
                return true;
            }

            if (NetworkCtl.IsOverlapIP(IPAdrs2, ref msg))
            {
                targetObj = txtIPAddress2;
                return true;
            }


            // Reached only when every check passed. The controller receives the text of the parsed
            // addresses, not the raw box text.
            NetworkCtl.IPAddress1 = IPAdrs1.ToString();
            NetworkCtl.SubNetMask1 = SubnetMask1.ToString();
            NetworkCtl.Gateway1 = Gateway1 != null ? Gateway1.ToString() : "";
            NetworkCtl.IPAddress2 = IPAdrs2.ToString();
            NetworkCtl.SubNetMask2 = SubnetMask2.ToString();

            return false;
        }

        private bool isIPError(string targetStr, ref IPAddress ipAdrs)
        {
            if (!Regex.IsMatch(targetStr, @"^[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}$"))
            {
                return true;
            }

            if (!IPAddress.TryParse(targetStr,out ipAdrs))
            {
                    return true;
            }
            return false;
        }

        /// <summary>
        /// ネットワーク監視完了通知
        /// </summary>
        private void monitorCompleted(bool isComplete)
        {
            // After the first failure, one retry starts and the lambda returns early, so the state
            // stays Get and the target IP is not yet restored. The retry's own callback finishes
            // the job.
            Invoke((MethodInvoker)(() =>
            {
                if (isComplete)
                {
                    updateDisplay();
                    updateState(State.Idle);
                }
                else
                {
                    if (!isRetry)
                    {
                        isRetry = true;
                        NetworkCtl.RetryMonitorNetwork(monitorCompleted);
                        return;
                    }
                    else
                    {
                        updateState(State.Error);
                    }
                }
                // Runs after success or after the final failure.
                NetworkCtl.TargetIPAddress = m_beforeIPAddress;
            }));
        }

        /// <summary>
        /// ネットワーク設定完了通知
        /// </summary>
        private void transmitCompleted(bool isComplete)
        {
            // On success the state returns to Idle before the information message is shown. The
            // saved target IP is written back only after the second failure.
            Invoke((MethodInvoker)(() =>
            {
                if (isComplete)
                {
                    updateState(State.Idle);
                    DisplayMessage.ShowInfoMsg(Resources_Msg.Msg_Network_Setting_Completed);
                }
                else
                {
                    if (!isRetry)
                    {
                        isRetry = true;
                        NetworkCtl.RetryTrunsmitNetwork(transmitCompleted);
                    }
                    else
                    {
                        updateState(State.Error);
                        NetworkCtl.TargetIPAddress = m_beforeIPAddress;
                    }
                }
            }));
        }

        /// <summary>
        /// ダイアログ状態設定
        /// </summary>
        private void updateState(State state)
        {
            m_dialogState = state;

            bool enble = true;
            string stateMsg = "";
            // Both busy states disable every box and all three buttons, including Close. Idle
            // leaves the status label empty.
            if (m_dialogState == State.Get || m_dialogState == State.Setting)
            {
                enble = false;
                stateMsg = Resources_Etc.NowValue_Wait;
            }
            else if (m_dialogState == State.Error)
            {
                stateMsg = Resources_Etc.NowValue_Failure;
            }

            //enabled
            txtIPAddress1.Enabled = enble;
            txtSubnetMask1.Enabled = enble;
            txtGateway1.Enabled = enble;
            txtIPAddress2.Enabled = enble;
            txtSubnetMask2.Enabled = enble;
            btnGet.Enabled = enble;
            btnSetting.Enabled = enble;
            btnClose.Enabled = enble;

            //status label
            lblResult.Text = stateMsg;
        }

        /// <summary>
        /// The MAC addresses go to labels because they are only displayed and never validated or
        /// sent back.
        /// </summary>
        private void updateDisplay()
        {
            txtIPAddress1.Text = NetworkCtl.IPAddress1;
            txtSubnetMask1.Text = NetworkCtl.SubNetMask1;
            txtGateway1.Text = NetworkCtl.Gateway1;
            lblMACAddress1.Text = NetworkCtl.MACAddress1;
            
            txtIPAddress2.Text = NetworkCtl.IPAddress2;
            txtSubnetMask2.Text = NetworkCtl.SubNetMask2;
            lblMACAddress2.Text = NetworkCtl.MACAddress2;
        }
    }
}

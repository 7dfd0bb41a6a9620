/*
 * Controller for one CC's network settings. It looks the CC up in the shared model once and
 * exposes that CC's LAN1 and LAN2 settings and connection IP as properties the form reads and
 * writes directly. Reads and writes run through GetNetwork and SetNetwork functions, which report
 * success to the form's callback. The retry variants first point the connection IP at a fixed
 * default and then repeat the call. A duplicate check compares an entered IP with the connection
 * IPs of all other CCs in the model.
 */
using CcModel;
using ISTool.GUI.Interfaces;
using ISTool.GUI.Resources.StringResource;
using System;
using System.Linq;
using System.Net;

namespace ISTool.GUI.Controller
{
	/// <summary>
	/// コントローラ：ネットワーク情報
	/// </summary>
	internal class ctlNetwork
	{
		/// <summary>
		/// Kept for IsOverlapIP, which scans every CC in the model.
		/// </summary>
		private ctlModel m_model;

		/// <summary>
		/// 対象のCC情報
		/// </summary>
		private CC m_ccData;

		/// <summary>
		/// 既定のIPアドレス
		/// （画面にて通信取得／設定ボタンを失敗するたびに通信対象CCの値を変更する場合に使用）
		/// </summary>
		private const string DEFAULT_IP_ADDRESS = "192.168.1.1";

		#region データアクセサ
		/// <summary>
		/// IP1
		/// </summary>
		public string IPAddress1
		{
			// The setters write straight into m_ccData's network data with no validation here.
			// Nothing is sent to the CC until TransmitNetwork runs.
			get { return m_ccData.NetworkData.NetworkData_LAN1.IPAddress; }
			set { m_ccData.NetworkData.NetworkData_LAN1.IPAddress = value; }
		}

		/// <summary>
		/// サブネットマスク1
		/// </summary>
		public string SubNetMask1
		{
			get { return m_ccData.NetworkData.NetworkData_LAN1.SubNetMask; }
			set { m_ccData.NetworkData.NetworkData_LAN1.SubNetMask = value; }
		}

		/// <summary>
		/// デフォルトゲートウェイ
		/// </summary>
		public string Gateway1
		{
			get { return m_ccData.NetworkData.NetworkData_LAN1.Gateway; }
			set { m_ccData.NetworkData.NetworkData_LAN1.Gateway = value; }
		}

		/// <summary>
		/// MACアドレス1
		/// </summary>
		public string MACAddress1
		{
			// This property has only a getter, so the MAC address cannot be edited through this
			// controller.
			get { return m_ccData.NetworkData.NetworkData_LAN1.MACAddress; }
		}

		/// <summary>
		/// IP2
		/// </summary>
		public string IPAddress2
		{
			get { return m_ccData.NetworkData.NetworkData_LAN2.IPAddress; }
			set { m_ccData.NetworkData.NetworkData_LAN2.IPAddress = value; }
		}

		/// <summary>
		/// サブネットマスク2
		/// </summary>
		public string SubNetMask2
		{
			get { return m_ccData.NetworkData.NetworkData_LAN2.SubNetMask; }
			set { m_ccData.NetworkData.NetworkData_LAN2.SubNetMask = value; }
		}

		/// <summary>
		/// MACアドレス2
		/// </summary>
		public string MACAddress2
		{
			get { return m_ccData.NetworkData.NetworkData_LAN2.MACAddress; }
		}

		/// <summary>
		/// SCフォームに入力されたIPアドレス
		/// </summary>
		public string TargetIPAddress
		{
			// SystemData.IPAddress is the address used to reach the CC. The Retry methods and a
			// successful TransmitNetwork overwrite it.
			get { return m_ccData.SystemData.IPAddress; }
			set { m_ccData.SystemData.IPAddress = value; }
		}
		#endregion

		/// <summary>
		/// 新規インスタンス作成
		/// </summary>
		/// <param name="ccNo">対象のCC番号</param>
		public ctlNetwork(ctlModel model, CcID_form ccNo)
		{
			m_model = model;
			// The CC is resolved once here, and every later accessor and call works on this
			// instance.
			m_ccData = model.DataModel.FindCC((CcID)ccNo);
		}

		/// <summary>
		/// ネットワーク情報モニタリング開始
		/// </summary>
		/// <param name="frmCallback">コールバック先のフォーム</param>
		public void MonitorNetwork(Action<bool> frmCallback)
		{
			CC[] ccs = new CC[] { m_ccData };
			m_ccData.NetworkData.ClearNetworkData();

			// 通信開始
			IFunction f = FunctionManager.Instance.CreateFunction(Functions.GetNetwork);
			// The handler is attached before Start so that completion is not missed. The callback
			// gets true only if this CC's entry in ScCommResults is CommResult.OK.
			f.OnCompleted += (sdr, evt) =>
			{
				// 通信結果を取得
				bool rlt = true;
				// First throws if ScCommResults has no entry keyed by this CC's ID.
				var result = ((IFuncCommunication)f).ScCommResults.First(cc => cc.Key.Equals(m_ccData.ID));
				rlt &= (result.Value == CommResult.OK);
				frmCallback.Invoke(rlt);
			};
			((IFunc_OperateSc)f).Start(ccs);
		}

		/// <summary>
		/// 通信IPアドレスを変更して、ネットワーク情報のモニタリング再実行
		/// </summary>
		/// <param name="frmCallback">コールバック先のフォーム</param>
		public void RetryMonitorNetwork(Action<bool> frmCallback)
		{
			// Overwrites the connection IP with the fixed default so the repeated read targets
			// that address instead of the one that failed. The value entered on the form is
			// discarded.
			m_ccData.SystemData.IPAddress = DEFAULT_IP_ADDRESS;
			MonitorNetwork(frmCallback);
		}

		/// <summary>
		/// ネットワーク情報送信開始
		/// </summary>
		/// <param name="frmCallback">コールバック先のフォーム</param>
		public void TransmitNetwork(Action<bool> frmCallback)
		{
			CC[] ccs = new CC[] { m_ccData };

			// 通信開始
			IFunction f = FunctionManager.Instance.CreateFunction(Functions.SetNetwork);
			f.OnCompleted += (sdr, evt) =>
			{
				// 通信結果を取得
				bool rlt = true;
				var result = ((IFuncCommunication)f).ScCommResults.First(cc => cc.Key.Equals(m_ccData.ID));
				rlt &= (result.Value == CommResult.OK);

				// On success, the connection IP is replaced with the LAN1 IP just sent, so the
				// next read or write goes to the newly set address. On failure, the connection IP
				// is left unchanged.
				if (rlt)
				{
					// 次回の通信用にSCフォームの値を保持しておく
					m_ccData.SystemData.IPAddress = m_ccData.NetworkData.NetworkData_LAN1.IPAddress;
				}

				frmCallback.Invoke(rlt);
			};
			((IFunc_OperateSc)f).Start(ccs);
		}

		/// <summary>
		/// 通信IPアドレスを変更して、ネットワーク情報送信再実行
		/// </summary>
		/// <param name="frmCallback">コールバック先のフォーム</param>
		public void RetryTrunsmitNetwork(Action<bool> frmCallback)
		{
			// Applies the same reset as RetryMonitorNetwork, then resends the current LAN values.
			m_ccData.SystemData.IPAddress = DEFAULT_IP_ADDRESS;
			TransmitNetwork(frmCallback);
		}

		/// <summary>
		/// 入力されたIPアドレスが他CCと重複しているか確認
		/// </summary>
		/// <param name="ipAdr">入力IPアドレス</param>
		/// <param name="msg">エラー時に表示させるメッセージ</param>
		/// <returns>true:重複している場合、false:重複していない場合</returns>
		public bool IsOverlapIP(IPAddress ipAdr, ref string msg)
		{
			foreach (var datum in m_model.DataModel.CCs)
			{
				// Skips the CC being edited so that its own current address never counts as a
				// duplicate.
				if (datum.ID.CompareTo(m_ccData.ID) != 0)
				{
					// アドレス重複確認処理
					IPAddress tmpIpAdr = datum.GetConnectionIpAddr();

					// If any other CC's connection IP cannot be obtained, the scan ends and
					// reports a conflict, using the GetIPError message instead of the overlap
					// message.
					if (tmpIpAdr == null)
					{
						// 該当CCのIPアドレス取得に失敗した場合
						msg = Resources_Msg.Msg_Network_GetIPError;
						return true;
					}
					else if (tmpIpAdr.Equals(ipAdr))
					{
						// 重複した場合
						msg = Resources_Msg.Msg_Network_OverlapError;
						return true;
					}
				}
			}

			// Reached only when every other CC returned a non-null address different from ipAdr.
			// In that case msg keeps the value it was passed in with.
			return false;
		}
	}
}

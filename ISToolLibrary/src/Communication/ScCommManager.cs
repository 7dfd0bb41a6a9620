/*
 * Routes XML requests and floor-image transfers to per-controller handlers, keyed by IP endpoint,
 * through one process-wide instance. SendXml creates an XmlQueManager for an endpoint on first use
 * and reuses it afterwards, so each controller gets its own queue. The abort calls look the
 * handler up and do nothing if none exists. Both dictionaries are read and changed only under a
 * lock on the instance, and the handler calls themselves are made after that lock is released.
 */
using System.Net;
using System.Collections.Generic;
using CcCommunication;

namespace ISToolLibrary.Communication
{
    /// <summary>
    /// コントローラ通信管理
    /// </summary>
    public class ScCommManager
    {
        /// <summary>
        /// インスタンス取得
        /// </summary>
        public static ScCommManager Instance { get; private set; }

        /// <summary>
        /// staticコンストラクタ
        /// </summary>
        static ScCommManager()
        {
            // The static constructor runs once before the type is first used, so Instance is set
            // before any caller can read it. The private constructor keeps it the only instance.
            Instance = new ScCommManager();
        }

        private ScCommManager() { }

        /// <summary>
        /// 送信先クリア
        /// </summary>
        public void ClearXmlEndPoint()
        {
            lock (this)
            {
                // Nothing is aborted here. After clearing, the next SendXml to an endpoint builds
                // a fresh queue manager.
                m_xmlCommList.Clear();
                m_floorImageCommList.Clear();
            }
        }

        #region コントローラ通信

        // コントローラ別DictionaryでList管理 [送信先IP+Port, 通信管理クラス]
        private Dictionary<IPEndPoint, XmlQueManager> m_xmlCommList = new Dictionary<IPEndPoint, XmlQueManager>();

        // コントローラ別フロア画像通信管理Dictionary [送信先IP+Port, 通信管理クラス]
        // フロア画像取得通信は並行して通信できないためコントローラと1:1の関係で生成する
        private Dictionary<IPEndPoint, FloorImageComm> m_floorImageCommList = new Dictionary<IPEndPoint, FloorImageComm>();

        /// <summary>
        /// Xml送信要求
        /// </summary>
        /// <param name="endPoint">送信先ipポート</param>
        /// <param name="kind">送信xmlの種類</param>
        /// <param name="xmlString">送信文字列</param>
        /// <param name="funcionID">要求者ID</param>
        /// <param name="callback">結果報告先</param>
        public void SendXml(IPEndPoint endPoint, XmlKind kind, string xmlString, object funcionID, Callback callback)
        {
            // Requests that give no priority are queued at Low, the last level the queue manager
            // scans.
            SendXml(endPoint, kind, xmlString, funcionID, callback, PriorityLevel.Low);
        }

        /// <summary>
        /// Xml送信要求
        /// </summary>
        /// <param name="endPoint">送信先ipポート</param>
        /// <param name="kind">送信xmlの種類</param>
        /// <param name="xmlString">送信文字列</param>
        /// <param name="funcionID">要求者ID</param>
        /// <param name="callback">結果報告先</param>
        /// <param name="priority">送信優先度</param>
        public void SendXml(IPEndPoint endPoint, XmlKind kind, string xmlString, object funcionID, Callback callback, PriorityLevel priority)
        {
            //送信先通信管理クラスの生成
            XmlQueManager target;
            lock (this)
            {
                // IPEndPoint compares by address and port, so two separate endpoint objects for
                // the same controller share one queue manager.
                if (!m_xmlCommList.ContainsKey(endPoint))
                {
                    XmlQueManager que = new XmlQueManager(endPoint.Address, endPoint.Port);
                    m_xmlCommList.Add(endPoint, que);
                }
                target = m_xmlCommList[endPoint];
            }
            // This call runs after the lock is released, so enqueuing and starting a send do not
            // happen while lookups for other endpoints are blocked.
            target.SendXml(xmlString, funcionID, callback, priority, kind);
        }

        /// <summary>
        /// 送信中止要求
        /// </summary>
        /// <param name="endPoint">送信先ipポート</param>
        /// <param name="abortFunctionID">要求者ID</param>
        public void AbortSendXml(IPEndPoint endPoint, object abortFunctionID)
        {
            XmlQueManager target;
            lock (this)
            {
                // For an endpoint that has never sent, TryGetValue leaves target null, and the
                // abort does nothing.
                m_xmlCommList.TryGetValue(endPoint, out target);
            }
            if (target != null)
            {
                target.Abort(abortFunctionID);
            }
        }

        #endregion

        #region フロア画像取得

        /// <summary>
        /// フロア画像要求
        /// </summary>
        /// <param name="endPoint">送信先</param>
        /// <param name="imageComm">フロア画像通信</param>
        public void AddImageComm(IPEndPoint endPoint, FloorImageComm imageComm)
        {
            lock (this)
            {
                if (!m_floorImageCommList.ContainsKey(endPoint))
                {
                    // A later call for the same endpoint replaces the stored handler. The replaced
                    // handler is not aborted here, so only the latest one can be reached from
                    // AbortFloorImageComm.
                    m_floorImageCommList.Add(endPoint, imageComm);
                }
                else
                {
                    m_floorImageCommList[endPoint] = imageComm;
                }
            }
        }

        /// <summary>
        /// フロア画像取得処理中断
        /// </summary>
        /// <param name="endPoint">送信先</param>
        public void AbortFloorImageComm(IPEndPoint endPoint)
        {
            FloorImageComm target;
            lock (this)
            {
                // The entry stays in the dictionary after Abort, so repeated aborts reach the same
                // handler.
                m_floorImageCommList.TryGetValue(endPoint, out target);
            }
            if (target != null)
            {
                target.Abort();
            }
        }

        #endregion
    }
}

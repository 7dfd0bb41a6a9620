using System;
using System.IO;
using System.Net;

namespace CcCommunication {
	/// <summary>
	/// Httpデータ
	/// </summary>
	public class HttpData {
		/// <summary>
		/// 識別ID
		/// </summary>
		public object ID { get; set; }
		/// <summary>
		/// 送信データ
		/// </summary>
		public string SendString { get; set; }
		/// <summary>
		/// 受信データ
		/// </summary>
		public string RecvString { get; set; }
		/// <summary>
		/// レスポンスのステータスコード
		/// </summary>
		public HttpStatusCode StatusCode { get; set; }
		/// <summary>
		/// レスポンスのステータス説明
		/// </summary>
		public string StatusDescription { get; set; }
		/// <summary>
		/// 送信時に付加するパラメータ
		/// </summary>
		public object Param { get; set; }
	}

	/// <summary>
	/// 送信完了イベント データ
	/// </summary>
	public class HttpSendCompletedEventArgs : EventArgs {
		/// <summary>
		/// 受信データ
		/// </summary>
		public HttpData Data { get; private set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="id"></param>
		/// <param name="data"></param>
		public HttpSendCompletedEventArgs( HttpData data ) {
			Data = data;
		}
	}
	/// <summary>
	/// 通信完了イベント データ
	/// </summary>
	public class HttpCommCompletedEventArgs : EventArgs {
		/// <summary>
		/// 受信データ
		/// </summary>
		public HttpData Data { get; private set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="id"></param>
		/// <param name="data"></param>
		public HttpCommCompletedEventArgs( HttpData data ) {
			Data = data;
		}
	}
	/// <summary>
	/// 通信エラーイベント データ
	/// </summary>
	public class HttpCommErrorEventArgs : ErrorEventArgs {
		/// <summary>
		/// 識別ID
		/// </summary>
		public HttpData Data { get; private set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="id"></param>
		/// <param name="ex"></param>
		public HttpCommErrorEventArgs( HttpData data, Exception ex )
			: base( ex ) {
			Data = data;
		}
	}

	/// <summary>
	/// 中断イベント データ
	/// </summary>
	public class HttpCommAbortedEventArgs : EventArgs {
		/// <summary>
		/// 識別ID
		/// </summary>
		public HttpData Data { get; set; }

		/// <summary>
		/// コンストラクタ
		/// </summary>
		/// <param name="data"></param>
		public HttpCommAbortedEventArgs( HttpData data ) {
			Data = data;
		}
	}
}

using System;
using System.Collections.Generic;
using CcModel;

namespace ISTool.GUI.Interfaces
{
    /// <summary>CC毎の通信結果</summary>
    public class CommResults : Dictionary<CcID, CommResult> { }
    /// <summary>CC毎の認証結果</summary>
    public class AuthResults : Dictionary<CcID, AuthResult> { }
    /// <summary>CC毎のチェック結果</summary>
    public class CheckResults : Dictionary<CcID, CheckResult> { }
    /// <summary>CC毎のCE確認異常アドレス</summary>
    public class CeErrorAddresses : Dictionary<CcID, IEnumerable<int>> { }
    /// <summary>CC毎のCHM確認異常アドレス</summary>
    public class ChmErrorAddresses : Dictionary<CcID, IEnumerable<int>> { }
    /// <summary>CC毎のCHM確認異常グループ</summary>
    public class ChmErrorGroups : Dictionary<CcID, IEnumerable<int>> { }
    /// <summary>CC毎の監視TR異常アドレス</summary>
    public class ErrorAddresses : Dictionary<CcID, IEnumerable<int>> { }
    /// <summary>タイムアウトしたCC</summary>
    public class TimeoutCCs : List<CcID> { }

    /// <summary>進捗通知イベント引数</summary>
    public class ReportProgressEventArgs : EventArgs
    {
        public int Progress { get; private set; }
        public ReportProgressEventArgs(int progress) { Progress = progress; }
    }

    /// <summary>処理完了イベント引数</summary>
    public class FunctionCompletedEventArgs : EventArgs
    {
        public FunctionResult Result { get; private set; }
        public Exception InnerException { get; private set; }
        public FunctionCompletedEventArgs(FunctionResult result, Exception innerException = null)
        {
            Result = result;
            InnerException = innerException;
        }
    }

    /// <summary>中断イベント引数</summary>
    public class FunctionAbortedEventArgs : EventArgs { }

    /// <summary>拡張機能の処理結果を持つ例外</summary>
    public class ExtendedFuctionResultException : Exception
    {
        public ExtendedFuctionResult result;
        public ExtendedFuctionResultException(Exception inner) : this(ExtendedFuctionResult.None, inner) { }
        public ExtendedFuctionResultException(ExtendedFuctionResult result, Exception inner) : base(result.ToString(), inner)
        {
            this.result = result;
        }
    }
}

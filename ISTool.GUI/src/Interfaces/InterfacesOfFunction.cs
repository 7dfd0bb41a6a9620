/*
 * Small interfaces that a function object from the manager may combine with IFunction. A caller
 * starts an operation through whichever Start overload the object supports: CC objects, McChannel
 * objects, or a file stream paired with a CcData model. The caller then listens for completion,
 * progress and abort events, and may request Abort. Separate read-only interfaces expose check
 * results, addresses that hit monitor errors, and CCs that timed out.
 */
using System.Collections.Generic;
using System.IO;
using CcModel;

namespace ISTool.GUI.Interfaces
{
    /// <summary>
    /// 機能を実行するインターフェイスを表すインターフェイス
    /// </summary>
    public interface IFunction
    {
        /// <summary>通信処理完了時</summary>
        event FunctionCompletedEventHandler OnCompleted;
    }

    /// <summary>
    /// 情報表示を行う機能を表すインターフェイス
    /// </summary>
    public interface IFunc_ReportProgress
    {
        /// <summary>進捗情報出力時</summary>
        event ReportProgressEventHandler OnProgress;
    }

    /// <summary>
    /// ユニットを操作する機能を表すインターフェイス
    /// </summary>
    public interface IFunc_OperateSc
    {
        /// <summary>ユニット指定による操作の開始</summary>
        /// <param name="targetScs">操作対象ユニット</param>
        void Start(IEnumerable<CC> targetScs);
    }
    /// <summary>
    /// ユニットを操作する機能を表すインターフェイス
    /// </summary>
    public interface IFunc_OperateChannel
    {
        /// <summary>チャンネル指定による操作の開始</summary>
        /// <param name="targetChannels">操作対象チャンネル</param>
        void Start(IEnumerable<McChannel> targetChannels);
    }

    /// <summary>
    /// ファイルを操作する機能を表すインターフェイス
    /// </summary>
    public interface IFunc_OperateFile
    {
        /// <summary>ファイル指定による操作の開始</summary>
        void Start(Stream fileStream, CcData model);
    }

    /// <summary>
    /// 中断を行う機能を表すインターフェイス
    /// </summary>
    public interface IFunc_Abortable
    {
        /// <summary>機能の中断時</summary>
        event FunctionAbortedEventHandler OnAborted;

        /// <summary>中断</summary>
        void Abort();
    }

    /// <summary>
    /// チェックTRの結果を取得する機能を表すインターフェイス
    /// </summary>
    public interface IFuncCheck
    {
        /// <summary>
        /// The three lists correspond by name to the CEAddressError, CHMAddressError and
        /// CHMGroupError codes of CheckResult.
        /// </summary>
        CheckResults CheckResult { get; }
        CeErrorAddresses CeErrorAddress { get; }
        ChmErrorAddresses ChmErrorAddress { get; }
        ChmErrorGroups ChmErrorGroup { get; }
    }

    /// <summary>
    /// 監視TRエラーを含むアドレスリストを取得する機能を表すインターフェイス
    /// </summary>
    public interface IFuncRefSystemMonitorError
    {
        ErrorAddresses ErrorAddress { get; }
    }

    /// <summary>
    /// タイムアウトしたCCを取得する機能を表すインターフェイス
    /// </summary>
    public interface IFunc_Timeout
    {
        /// <summary>
        /// Read-only; returns the timed-out CCs as a TimeoutCCs value.
        /// </summary>
        TimeoutCCs TimeoutCc { get; }
    }

}

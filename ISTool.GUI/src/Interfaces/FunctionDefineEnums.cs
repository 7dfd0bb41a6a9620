/*
 * Shared vocabulary for the function framework. It holds result codes for authentication, extended
 * functions, checks and generic success, plus the catalogue of runnable functions handed to a
 * function manager. It also defines log levels and the handler signatures functions use to report
 * abort, progress and completion.
 */
namespace ISTool.GUI.Interfaces
{
    /// <summary>
    /// 認証TRの結果を表す enum 
    /// </summary>
    public enum AuthResult
    {
        /// <summary>
        /// The OK_ values carry the role that was accepted, and NG is a rejection.
        /// </summary>
        None
        , OK_Maintenance
        , OK_Administrator
        , OK_PublicUser
        , NG
    }

    /// <summary>
    /// 拡張機能の処理結果を表す enum 
    /// </summary>
    public enum ExtendedFuctionResult
    {
        OK
        , None
        , VersionError
    }

    /// <summary>
    /// チェックTRの結果を表す enum 
    /// </summary>
    public enum CheckResult
    {
        /// <summary>
        /// Each value after OK names the aspect of the check that failed.
        /// </summary>
        None,
        OK,
        ModelError,
        ModelCountryError,
        ConstructionError,
        CcVersionError,
        IsToolVersionError,
        CcKindError,
        CEAddressError,
        CHMAddressError,
        CHMGroupError,
    }

    /// <summary>
    /// プログラムの機能を表す enum
    /// </summary>
    public enum Functions
    {
        /// <summary>
        /// IFunctionManager.CreateFunction takes one of these values to build the matching function
        /// object.
        /// </summary>
        Authenticate
        , MonitorCheck
        , Monitor
        , MonitorForParent
        , MonitorRefSystem
        , MonitorFloor
        , MonitorLicense
        , MonitorRegistPIN
        , TransmitCheck
        , Transmit
        , TransmitFloor
        , TransmitRegistPIN
        , CheckInitialized
        , Verify
        , GetVersion
        , GetMCtValue
        , LoadSettingFile
        , SaveSettingFile
        , GetNetwork
        , SetNetwork
    }

    /// <summary>
    /// ログの出力レベルを表す enum
    /// </summary>
    public enum LogLevel
    {
        Debug,
        Standard,
        Error,
        None
    }

    /// <summary>
    ///  処理の結果を表す enum
    /// </summary>
    public enum FunctionResult
    {
        /// <summary>
        /// OK is pinned to 0, so NG is 1.
        /// </summary>
        OK = 0,
        NG
    }

    public delegate void FunctionAbortedEventHandler(object sender, FunctionAbortedEventArgs e);
    public delegate void ReportProgressEventHandler(object sender, ReportProgressEventArgs e);
    public delegate void FunctionCompletedEventHandler(object sender, FunctionCompletedEventArgs e);
}

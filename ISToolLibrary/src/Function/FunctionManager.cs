/*
 * A factory exported through MEF that lets the GUI create function objects, set logging and clear
 * the registered XML endpoints. CreateFunction maps each Functions value to a new concrete
 * function, so each call returns a fresh object with its own state machine and results. The
 * LogLevel setter turns the GUI's log level into the library's own and applies it to both the
 * function and communication log writers. ClearXmlEndPoint forwards to the shared ScCommManager
 * instance.
 */
using System;
using System.ComponentModel.Composition;
using ISToolLibrary.Communication;
using ISTool.GUI.Interfaces;
using CcComm;

namespace ISToolLibrary.Function
{
    /// <summary>
    /// Importers must ask for the contract name "ISToolFunctionManager" with type IFunctionManager
    /// to receive this export.
    /// </summary>
    [Export("ISToolFunctionManager", typeof(IFunctionManager))]
    public class FunctionManager : IFunctionManager
    {

        #region IFunctionManager I/F

        /// <summary>
        /// Write-only. One level is applied to both writers, so function and communication logs are
        /// always filtered the same way, and any GUI value not listed falls back to Standard.
        /// </summary>
        public global::ISTool.GUI.Interfaces.LogLevel LogLevel
        {
            set
            {
                LogLevel _level;
                switch (value)
                {
                    case global::ISTool.GUI.Interfaces.LogLevel.None:
                        _level = global::ISToolLibrary.LogLevel.None;
                        break;
                    case global::ISTool.GUI.Interfaces.LogLevel.Error:
                        _level = global::ISToolLibrary.LogLevel.Error;
                        break;
                    case global::ISTool.GUI.Interfaces.LogLevel.Debug:
                        _level = global::ISToolLibrary.LogLevel.Debug;
                        break;
                    default:
                        _level = global::ISToolLibrary.LogLevel.Standard;
                        break;
                }
                FunctionLogWriter.Level = _level;
                CommunicationLogWriter.Level = _level;
            }
        }

        /// <summary>
        /// 登録情報クリア
        /// </summary>
        public void ClearXmlEndPoint()
        {
            // Goes through the single ScCommManager instance, so the clearing affects every
            // function that sends through it.
            ScCommManager.Instance.ClearXmlEndPoint();
        }
        
        /// <summary>
        /// 機能取得
        /// </summary>
        /// <param name="func"></param>
        /// <returns></returns>
        public IFunction CreateFunction(Functions func)
        {
            // A new instance is made on every call. A Functions value with no case throws
            // NotImplementedException instead of returning null.
            IFunction func_ = null;
            switch (func)
            {
                case Functions.MonitorCheck:
                    func_ = new Func_CheckForMonitor();
                    break;
                case Functions.Monitor:
                    func_ = new Func_Monitor();
                    break;
                case Functions.MonitorForParent:
                    func_ = new Func_MonitorForParent();
                    break;
                case Functions.MonitorRefSystem:
                    func_ = new Func_MonitorRefSystem();
                    break;
                case Functions.MonitorFloor:
                    func_ = new Func_MonitorFloor();
                    break;
                case Functions.MonitorLicense:
                    func_ = new Func_MonitorLicense();
                    break;
                case Functions.MonitorRegistPIN:
                    func_ = new Func_MonitorRegistPIN();
                    break;
                case Functions.TransmitCheck:
                    func_ = new Func_CheckForTransmit();
                    break;
                case Functions.Transmit:
                    func_ = new Func_Transmit();
                    break;
                case Functions.TransmitFloor:
                    func_ = new Func_TransmitFloor();
                    break;
                case Functions.TransmitRegistPIN:
                    func_ = new Func_TransmitRegistPIN();
                    break;
                case Functions.CheckInitialized:
                    func_ = new Func_CheckInitialized();
                    break;
                case Functions.Verify:
                    func_ = new Func_Verify();
                    break;
                case Functions.GetVersion:
                    func_ = new Func_GetVersion();
                    break;
                case Functions.GetMCtValue:
                    func_ = new Func_GetMCtValue();
                    break;
                case Functions.Authenticate:
                    func_ = new Func_Authentication();
                    break;
                case Functions.LoadSettingFile:
                    func_ = new Func_SettingFileReader();
                    break;
                case Functions.SaveSettingFile:
                    func_ = new Func_SettingFileWriter();
                    break;
                case Functions.GetNetwork:
                    func_ = new Func_GetNetWork();
                    break;
                case Functions.SetNetwork:
                    func_ = new Func_SetNetwork();
                    break;
                default:
                    throw new NotImplementedException();
            }

            return func_;
        }

        #endregion //IFunctionManager I/F
    }
}

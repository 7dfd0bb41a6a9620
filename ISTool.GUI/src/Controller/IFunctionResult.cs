/*
 * Result codes for monitor and transmit functions: success, cancel, failed check, or failed
 * operation.
 */
namespace ISTool.GUI.Controller
{
    public enum FunctionMonitorResult
    {
        OK
        , Cancel
        , CheckFailed
        , MonitorFailed
    }

    public enum FunctionTransmitResult
    {
        OK
        , Cancel
        , CheckFailed
        , TransmitFailed
    }
}

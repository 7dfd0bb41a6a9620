/*
 * Outcome of a monitor operation: None, OK, Error, or Abort.
 */
namespace ISTool.GUI.FormData
{
    public enum MonitorResult
    {
        None,
        OK,
        Error,
        Abort,
    }
}

/*
 * Communication outcome codes and an interface exposing a function's CommResults.
 */
namespace ISTool.GUI.Interfaces
{
    public enum CommResult
    {
        OK,
        CommError,
        Aborted
    }

    public interface IFuncCommunication
    {
        CommResults ScCommResults { get; }

    }
}

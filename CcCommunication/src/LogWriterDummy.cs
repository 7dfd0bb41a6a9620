/*
 * A no-op ILogWriter, used as HttpCommClient's default logger so that log calls never need a null
 * check.
 */
namespace CcCommunication
{
    class LogWriterDummy:ILogWriter
    {
        void ILogWriter.Dbg(string str = null, params object[] args) { }
        void ILogWriter.Std(string str = null, params object[] args) { }
        void ILogWriter.Err(string str = null, params object[] args) { }
    }
}

/*
 * Logging sink with debug, standard and error levels, taking format arguments.
 */
namespace CcCommunication
{
    public interface ILogWriter
    {
        void Dbg(string str, params object[] args);
        void Std(string str, params object[] args);
        void Err(string str, params object[] args);
    }
}

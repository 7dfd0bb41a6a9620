/*
 * Builds functions by Functions value; also sets the log level and clears the XML endpoint.
 */
using ISTool.GUI.Controller;

namespace ISTool.GUI.Interfaces
{
    public interface IFunctionManager
    {
        IFunction CreateFunction(Functions func);

        LogLevel LogLevel { set; }

        void ClearXmlEndPoint();
    }
}

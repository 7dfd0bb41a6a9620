using ISToolLibrary;
using System.Runtime;

namespace LogManager
{
}

/*
 * Generic internal contract for producing a current instance of type T.
 */
namespace CcModel
{
    internal interface IGetCurrentInstance<T>
    {

        T GetCurrentInstance();
    }
}

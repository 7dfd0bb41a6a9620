/*
 * Read-only contract for an outdoor air processing unit; callers get its values but cannot set
 * them.
 */
namespace CcModel
{
    /// <summary>
    /// 外気処理ユニット
    /// </summary>
    public interface IOutTempUnit
    {
        int Address { get; }
        int ChNo { get; }
        string Name { get; }
        bool IsEnableUnit { get; }
    }
}

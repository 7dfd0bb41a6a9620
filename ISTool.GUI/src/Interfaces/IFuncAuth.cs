/*
 * Lets callers read an authentication function's results as an AuthResults value.
 */
namespace ISTool.GUI.Interfaces
{
    /// <summary>
    /// 認証TRの結果を表すインターフェイス
    /// </summary>
    public interface IFuncAuth
    {
        AuthResults ScAuthResults { get; }

    }
}

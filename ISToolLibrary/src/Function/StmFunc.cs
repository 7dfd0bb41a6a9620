using ISToolLibrary.Communication;
using ISToolLibrary.FileIO;
using LogManager;
using System.ComponentModel.Composition;


namespace ISToolLibrary.Function
{
    #region デリゲート
    /// <summary>
    /// ターン終了時イベントデリゲート
    /// </summary>
    /// <param name="stmData"></param>
    public delegate void StmFunc(object stmData);
    #endregion
}

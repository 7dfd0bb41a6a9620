using System;

namespace CcModel
{
    /// <summary>
    /// CH
    /// </summary>
    [Serializable()]
    public class CH : IndoorUnit, IUnitGroup
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="adrs">論理アドレス</param>
        public CH(CC parent, int adrs) : base(parent, adrs)
        {
        }
    }
}

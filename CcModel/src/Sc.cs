using System;

namespace CcModel
{
    /// <summary>
    /// SC
    /// </summary>
    [Serializable()]
    public class SC : SCUnit, IUnitGroup
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="adrs">論理アドレス</param>
        public SC(CC parent, int adrs) : base(parent, adrs)
        {
        }

    }
}

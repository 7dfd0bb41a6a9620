using System;

namespace CcModel
{
    /// <summary>
    /// RC
    /// </summary>
    [Serializable()]
    public class RC : RCUnit, IUnitGroup
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="adrs">論理アドレス</param>
        public RC(CC parent, int adrs) : base(parent, adrs)
        {
        }
    }
}

/*
 * CHM unit model: an IndoorUnit with group membership and no extra data.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 超音波式加湿器に関する情報を配置したクラス
    /// </summary>
    public class CHM : IndoorUnit, IUnitGroup
    {
        public CHM(CC parent, int adrs)
            : base(parent, adrs) {
        }
    }
}

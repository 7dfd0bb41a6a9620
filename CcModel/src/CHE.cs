/*
 * CHE unit model: an IndoorUnit with group membership and no extra data.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 間接気化式加湿器に関する情報を配置したクラス
    /// </summary>
    public class CHE : IndoorUnit, IUnitGroup
    {
        public CHE(CC parent, int adrs)
            : base(parent, adrs) {
        }
    }
}

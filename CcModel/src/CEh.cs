/*
 * CEh unit model: an IndoorUnit with group membership and no extra data.
 */
using System;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// CITY MULTI（マルチ接点）に関する情報を配置したクラス
    /// </summary>
    public class CEh : IndoorUnit, IUnitGroup {
        public CEh(CC parent, int adrs)
            : base(parent, adrs) {
        }
    }
}

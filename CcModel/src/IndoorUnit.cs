/*
 * Abstract base for the indoor unit types that fixes the indoor address range. A static
 * constructor fills a shared array once, before first use. The static Addresses property and the
 * IsIndoorAddress check both read that array, and SensibleCtrl uses IsIndoorAddress to decide when
 * group types matter.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 室内機に関わる情報を配置したクラス
    /// </summary>
    public abstract class IndoorUnit : Unit
    {
        public const int ADDRESS_MIN = 1;
        public const int ADDRESS_MAX = 50;
        private static int[] m_addresses;

        public IndoorUnit(CC parent, int address)
            : base(parent, address) { }




        /// <summary>
        /// 各シリーズの室内機の住所リスト
        /// </summary>
        public static IEnumerable<int> Addresses { get { return m_addresses.AsEnumerable(); } }

        /// <summary>
        /// 機器住所から室内機かどうかを判断する
        /// </summary>
        /// <param name="address">機器住所</param>
        /// <returns>室内機>住所だった場合は true　室内機住所以外だった場合 false</returns>
        public static bool IsIndoorAddress(int address) { return m_addresses.Contains(address); }

        #region 生成・初期化
        static IndoorUnit() {
            var adrsList = new List<int>();
            // The loop is inclusive, so with MIN 1 and MAX 50 the array holds 50 entries:
            // IsIndoorAddress(50) is true, while IsIndoorAddress(0) and IsIndoorAddress(51) are
            // false.
            for (int adrs = ADDRESS_MIN; adrs <= ADDRESS_MAX; adrs++) { adrsList.Add(adrs); }
            m_addresses = adrsList.ToArray<int>();
        }
        #endregion

    }
}

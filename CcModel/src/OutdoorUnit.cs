/*
 * Base class for outdoor units whose valid addresses are 51 to 100. A static constructor caches
 * that range once, Addresses exposes it and IsOutdoorAddress tests membership against it.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// 室外機
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable()]
    public abstract class OutdoorUnit : Unit
    {
        /// <summary>
        /// OC,PUアドレス最小値
        /// </summary>
        public const int ADDRESS_MIN = 51;

        /// <summary>
        /// OC,PUアドレス最大値
        /// </summary>
        public const int ADDRESS_MAX = 100;

        /// <summary>アドレスのキャッシュ</summary>
        private static int[] m_addresses;

        /// <summary>
        /// 定義可能な室外機アドレス
        /// </summary>
        public static IEnumerable<int> Addresses
        {
            get
            {
                // AsEnumerable hands out the cached array typed as a sequence.
                return m_addresses.AsEnumerable();
            }
        }

        /// <summary>
        /// 親要素のCCと論理アドレスを指定してUnitのインスタンスを作成する
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="address">論理アドレス</param>
        public OutdoorUnit(CC parent, int address)
            : base(parent, address)
        {
        }

        /// <summary>
        /// Runs once before the type is first used, so the cache is filled before Addresses or
        /// IsOutdoorAddress read it. The cache holds 50 entries.
        /// </summary>
        static OutdoorUnit()
        {
            var list = new List<int>();

            for (int i = OutdoorUnit.ADDRESS_MIN; i <= OutdoorUnit.ADDRESS_MAX; i++)
            {
                list.Add(i);
            }

            m_addresses = list.ToArray();
        }

        /// <summary>
        /// 指定したアドレスが室外機のアドレス範囲に収まっているかを判定する
        /// </summary>
        /// <param name="address">調べたいアドレス</param>
        /// <returns>収まっていればTrue、さもなくば False</returns>
        public static bool IsOutdoorAddress(int address)
        {
            // Does a linear search over the cached range: 51 and 100 return true, while 50 and 101
            // return false.
            return m_addresses.Contains(address);
        }
    }
}

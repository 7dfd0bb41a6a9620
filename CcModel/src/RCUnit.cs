/*
 * Base class for remote-controller units whose valid addresses are 101 to 200. A static
 * constructor caches the range once, Addresses exposes it and IsRcAddress tests membership against
 * it.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// リモコン
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable()]
    public abstract class RCUnit : Unit
    {
        /// <summary>
        /// RCアドレス最小値
        /// </summary>
        public const int ADDRESS_MIN = 101;

        /// <summary>
        /// RCアドレス最大値
        /// </summary>
        public const int ADDRESS_MAX = 200;

        /// <summary>アドレスのキャッシュ</summary>
        private static int[] m_addresses;

        /// <summary>
        /// 定義可能なリモコンのアドレス
        /// </summary>
        public static IEnumerable<int> Addresses
        {
            get
            {
                // Returns the cached array through AsEnumerable.
                return m_addresses.AsEnumerable();
            }
        }

        /// <summary>
        /// 親要素のCCと論理アドレスを指定してRCUのインスタンスを作成する
        /// </summary>
        /// <param name="parent">親要素のCC</param>
        /// <param name="address">論理アドレス</param>
        public RCUnit(CC parent, int address)
            : base(parent, address)
        {
        }

        /// <summary>
        /// Runs once before the type is first used and fills the cache with the 100 addresses 101
        /// through 200.
        /// </summary>
        static RCUnit()
        {
            var list = new List<int>();

            for (int i = RCUnit.ADDRESS_MIN; i <= RCUnit.ADDRESS_MAX; i++)
            {
                list.Add(i);
            }

            m_addresses = list.ToArray();
        }

        /// <summary>
        /// 指定したアドレスがリモコンのアドレス範囲に収まっているかを判定する
        /// </summary>
        /// <param name="address">調べたいアドレス</param>
        /// <returns>収まっていればTrue、さもなくば False</returns>
        public static bool IsRcAddress(int address)
        {
            // Does a linear search of the cache: 101 and 200 are accepted, 100 and 201 are not.
            // This range therefore does not overlap the outdoor range.
            return m_addresses.Contains(address);
        }
    }
}

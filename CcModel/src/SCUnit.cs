/*
 * Base class for SC units whose valid addresses are 0 plus 201 to 250. These are cached once by a
 * static constructor and used by Addresses and IsScAddress.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// SC
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable()]
    public abstract class SCUnit : Unit
    {
        /// <summary>
        /// SCアドレス最小値
        /// </summary>
        public const int ADDRESS_MIN = 201;

        /// <summary>
        /// SCアドレス最大値
        /// </summary>
        public const int ADDRESS_MAX = 250;

        /// <summary>アドレスのキャッシュ</summary>
        private static int[] m_addresses;

        /// <summary>
        /// 定義可能なSCのアドレス
        /// </summary>
        public static IEnumerable<int> Addresses
        {
            get
            {
                // The sequence starts with 0, followed by 201 through 250 in order.
                return m_addresses.AsEnumerable();
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent"></param>
        /// <param name="address"></param>
        public SCUnit(CC parent, int address)
            : base(parent, address)
        {
        }

        static SCUnit()
        {
            var list = new List<int>();
            // Address 0 is added ahead of the range, so the cache holds 51 entries and
            // IsScAddress(0) returns true.
            list.Add(0);

            for (int i = SCUnit.ADDRESS_MIN; i <= SCUnit.ADDRESS_MAX; i++)
            {
                list.Add(i);
            }

            m_addresses = list.ToArray();
        }

        /// <summary>
        /// 指定したアドレスが存在するかを判定する
        /// </summary>
        /// <param name="address">調べたいアドレス</param>
        /// <returns></returns>
        public static bool IsScAddress(int address)
        {
            // Does a linear search of the cache. Because 201 to 250 is also AHC's range, every AHC
            // address passes this test too.
            return m_addresses.Contains(address);
        }
    }
}

/*
 * Models an AHC unit. The constructor builds six channel lists (digital, event and analog, each
 * for input and output), and each list is sized by its MAX_*_INDEX constant. A static constructor
 * caches every address from 201 to 250, which the Addresses property and IsAHCAddress then use.
 * Each list numbers its channels from 1 up to its maximum and passes them this unit, so each
 * channel copies the unit's address when it is created.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;


namespace CcModel
{
    /// <summary>
    /// AHC
    /// </summary>
    [Serializable]
    public class AHC : Unit, IUnitGroup
    {
        /// <summary>
        /// AHCアドレス最小値
        /// </summary>
        public const int ADDRESS_MIN = 201;

        /// <summary>
        /// AHCアドレス最大値
        /// </summary>
        public const int ADDRESS_MAX = 250;
        
        /// <summary>
        /// デジタル入力の最大チャンネル番号
        /// </summary>
        public const int MAX_DI_INDEX = 15;

        /// <summary>
        /// イベント入力の最大チャンネル番号
        /// </summary>
        public const int MAX_EI_INDEX = 4;

        /// <summary>
        /// アナログ入力の最大チャンネル番号
        /// </summary>
        public const int MAX_AI_INDEX = 8;

        /// <summary>
        /// デジタル出力の最大チャンネル番号
        /// </summary>
        public const int MAX_DO_INDEX = 9;

        /// <summary>
        /// イベント出力の最大チャンネル番号
        /// </summary>
        public const int MAX_EO_INDEX = 4;

        /// <summary>
        /// アナログ出力の最大チャンネル番号
        /// </summary>
        public const int MAX_AO_INDEX = 2;

        
        /// <summary>
        /// アドレスのキャッシュ
        /// </summary>
        private static int[] m_addresses;


        /// <summary>
        /// デジタルの有接点
        /// </summary>
        public AhcContactList<DI> DiContacts { get; private set; }

        /// <summary>
        /// イベントの有接点
        /// </summary>
        public AhcContactList<EI> EiContacts { get; private set; }

        /// <summary>
        /// アナログの有接点
        /// </summary>
        public AhcContactList<AI> AiContacts { get; private set; }

        /// <summary>
        /// デジタルの無接点
        /// </summary>
        public AhcContactList<DO> DoContacts { get; private set; }

        /// <summary>
        /// イベントの無接点
        /// </summary>
        public AhcContactList<EO> EoContacts { get; private set; }

        /// <summary>
        /// アナログの無接点
        /// </summary>
        public AhcContactList<AO> AoContacts { get; private set; }
        
        
        /// <summary>
        /// AHCのコンストラクタ
        /// </summary>
        /// <param name="parent"></param>
        /// <param name="adrs"></param>
        public AHC(CC parent, int adrs)
            : base(parent, adrs)
        {
            // The base constructor has already set Address by this point, which matters because
            // each channel's Create copies parent.Address. Each list holds channels 1 to max; for
            // example, DiContacts gets 15 channels numbered 1 to 15.
            this.DiContacts = new AhcContactList<DI>(this, MAX_DI_INDEX);
            this.EiContacts = new AhcContactList<EI>(this, MAX_EI_INDEX);
            this.AiContacts = new AhcContactList<AI>(this, MAX_AI_INDEX);
            this.DoContacts = new AhcContactList<DO>(this, MAX_DO_INDEX);
            this.EoContacts = new AhcContactList<EO>(this, MAX_EO_INDEX);
            this.AoContacts = new AhcContactList<AO>(this, MAX_AO_INDEX);            
        }

                
        /// <summary>
        /// Runs once, before the type is first used, and fills the cache with the 50 addresses 201
        /// through 250 inclusive.
        /// </summary>
        static AHC()
        {
            var list = new List<int>();

            for (int i = AHC.ADDRESS_MIN; i <= AHC.ADDRESS_MAX; i++)
            {
                list.Add(i);
            }

            m_addresses = list.ToArray();
        }
                
        /// <summary>
        /// 定義可能なAHCのアドレス
        /// </summary>
        public static IEnumerable<int> Addresses
        {
            get
            {
                // Returns the cached array itself, typed as a sequence.
                return AHC.m_addresses;
            }
        }


        /// <summary>
        /// 指定したアドレスがAHCのアドレス範囲に収まっているかを判定する
        /// </summary>
        /// <param name="address">調べたいアドレス</param>
        /// <returns>収まっていればTrue、さもなくば False</returns>
        public static bool IsAHCAddress(int address)
        {
            // Does a linear search of the cached array, so 201 and 250 are accepted and 200 or 251
            // are not. The range is the same as SCUnit's, so any AHC address also passes
            // IsScAddress.
            return m_addresses.Contains(address);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    /// <summary>
    /// AHCのチャネルリスト
    /// </summary>
    /// <typeparam name="T">AHCのチャネル型</typeparam>
    [Serializable]
    public class AhcContactList<T> where T : AhcContact, new()
    {
        /// <summary>
        /// 親要素のAHC
        /// </summary>
        private AHC m_parentAHC;

        /// <summary>
        /// AHCのチャネル
        /// </summary>
        public IEnumerable<T> Contacts
        {
            get
            {
                // The live list is exposed as IEnumerable, so callers can read the contacts but
                // cannot add or remove any through this property.
                return this.m_contacts;
            }
        }
        private List<T> m_contacts = new List<T>();

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="parent">AHC</param>
        /// <param name="maxChNo">取得するチャネルの最大数</param>
        public AhcContactList(AHC parent, int maxChNo)
        {
            // Contacts are numbered from 1 to maxChNo with no gaps; a maxChNo of 0 or less leaves
            // the list empty.
            this.m_parentAHC = parent;

            for (int i = 1; i <= maxChNo; i++)
            {
                var ahcItem = new T();
                // The new() constraint only allows a parameterless constructor, so the parent and
                // number are assigned through Create right after construction.
                ahcItem.Create(parent, i);
                this.m_contacts.Add(ahcItem);
            }
        }

        /// <summary>
        /// チャネル番号でAHC
        /// </summary>
        /// <param name="no">チャネル番号</param>
        /// <returns>AHC</returns>
        public T this[int no]
        {
            get
            {
                // チャネル番号からAHCを探す
                var firstCh = this.m_contacts.FirstOrDefault(c => c.ChNo == no);

                // This returns null when no contact has the given number, for example 0 or any
                // value above the maximum.
                return firstCh;
            }
        }
    }
    
    /// <summary>
    /// デジタルの有接点
    /// </summary>
    [Serializable]
    public class DI : AhcContact
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DI()
            : base()
        {
        }
    }

    /// <summary>
    /// イベントの有接点
    /// </summary>
    [Serializable]
    public class EI : AhcContact
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public EI()
            : base()
        {
        }
    }

    /// <summary>
    /// アナログの有接点（温度あり）
    /// # v1.1.0 シリアライズ対応
    /// </summary>
    [Serializable]
    public class AI : AhcContact, IOutTempUnit
    {
        /// <summary>
        /// 温度の単位の有効可否を取得する
        /// </summary>
        public bool IsEnableUnit
        {
            get
            {
                // Only analog inputs 1 and 2 carry a temperature unit; every other channel number
                // returns false.
                if (this.ChNo == 1 || this.ChNo == 2)
                {
                    return true;
                }

                return false;
            }
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public AI()
            : base()
        {
        }
    }

    /// <summary>
    /// デジタルの無接点
    /// </summary>
    [Serializable]
    public class DO : AhcContact
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DO()
            : base()
        {
        }
    }

    /// <summary>
    /// イベントの無接点
    /// </summary>
    [Serializable]
    public class EO : AhcContact
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public EO()
            : base()
        {
        }
    }

    /// <summary>
    /// アナログの無接点
    /// </summary>
    [Serializable]
    public class AO : AhcContact
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public AO()
            : base()
        {
        }
    }

    /// <summary>
    /// AHCのチャネルののモデルの抽象クラス
    /// </summary>
    [Serializable]
    public abstract class AhcContact
    {
        /// <summary>
        /// 親要素のAHC
        /// </summary>
        public AHC ParentAHC { get; private set; }

        /// <summary>アドレス</summary>
        public int Address { get; set; }

        /// <summary>チャネルの番号</summary>
        public int ChNo { get; set; }

        /// <summary>名称</summary>
        public String Name { get; set; }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public AhcContact()
        {
        }

        /// <summary>
        /// AHCの各チャネルの共通項目を初期化する
        /// </summary>
        /// <param name="parent">親要素のAHC</param>
        /// <param name="no">チャネルの番号</param>
        public void Create(AHC parent, int no)
        {
            // Create must be called before the contact is used, because a contact built by the
            // parameterless constructor alone has no parent and a null Name.
            this.ParentAHC = parent;
            // The address is copied at this point, so it will not follow any later change to the
            // parent AHC's address.
            this.Address = parent.Address;
            this.ChNo = no;
            this.Name = "";
        }
    }
}

/*
 * Represents one contact point of a DC, identified by its parent DC and its number. ContactList
 * creates these contacts and keeps them sorted through CompareTo. GetCurrentInstance maps a
 * contact onto the contact with the same number in the DC currently being edited.
 */
using System;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 集中コンのコンタクト情報を配置したクラス
    /// </summary>
    public class Contact : IUnitGroup, IComparable<Contact>, IGetCurrentInstance<Contact>
    {
        /// <summary>
        /// 親機の集中コン
        /// </summary>
        public DC ParentDC { get; set; }
        /// <summary>
        /// コンタクト番号
        /// </summary>
        public int No { get; private set; }

        public Contact(DC parent, int no) {
            this.ParentDC = parent;
            this.No = no;
        }

        /// <summary>
        /// Leaves ParentDC null and No at 0; CompareTo and GetCurrentInstance both read ParentDC,
        /// so it must be assigned before they are used.
        /// </summary>
        public Contact() { }

        /// <summary>
        /// 親機、コンタクト番号の順で大小関係を取得する
        /// </summary>
        /// <param name="other">比較対象</param>
        /// <returns>比較結果</returns>
        public int CompareTo(Contact other) {
            // The parent order decides first; within one DC, contacts 2 and 5 compare as 2 - 5 =
            // -3, so the lower number sorts earlier.
            if (this.ParentDC.CompareTo(other.ParentDC) != 0) {
                return this.ParentDC.CompareTo(other.ParentDC);
            } else {
                return this.No - other.No;
            }
        }

        /// <summary>
        /// 現在操作中のインスタンスを返す
        /// </summary>
        /// <returns>nullの場合は操作対象として存在しない</returns>
        public Contact GetCurrentInstance() {
            // Returns null when the parent resolves to nothing or to a different concrete type;
            // otherwise looks up the same number in that DC, which also yields null if that DC
            // lacks the contact.
            var currentDc = ParentDC.GetCurrentInstance() as DC;
            if (currentDc == null || !this.ParentDC.GetType().Equals(currentDc.GetType())) {
                return null;
            }
            return currentDc.Contacts.FirstOrDefault(c => c.No == this.No);
        }
    }
}

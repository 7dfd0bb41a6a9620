/*
 * Models a DC unit, which owns a ContactList bound to that DC. The list creates Contact objects
 * with the DC as their parent and stores them in a SortedSet ordered by Contact.CompareTo. The
 * indexer looks contacts up by number, and Add refuses a number that is already present, so each
 * number appears at most once.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [Serializable]
    /// <summary>
    /// 集中コンに関する情報を配置したクラス
    /// </summary>
    public class DC : IndoorUnit
    {
        /// <summary>
        /// コンタクト情報格納クラス
        /// </summary>
        public ContactList Contacts { get; private set; }

        public DC(CC parent, int adrs)
            : base(parent, adrs) {
            this.Contacts = new ContactList(this);
        }
    }

    [Serializable]
    /// <summary>
    /// コンタクト情報格納クラスに関する情報を配置したクラス
    /// Contact実体はこのクラスから生成する
    /// </summary>
    public class ContactList : IEnumerable<Contact>
    {
        public const int CONTACT_NUM = 6;
        public const int INDEX_MIN = 1;
        public const int INDEX_MAX = 6;

        /// <summary>
        /// Every contact in this set shares m_parent, so Contact.CompareTo falls through to number
        /// order and enumeration yields contacts in ascending number.
        /// </summary>
        private SortedSet<Contact> m_contacts = new SortedSet<Contact>();
        private DC m_parent;

        public ContactList(DC parent) { m_parent = parent; }

        /// <summary>
        /// コンタクト情報のインスタンスを返す
        /// 追加時にポイントされる。指定番号での追加だがNoの対応は以下
        /// 1 →　Con-A、　2 →　Con-B、　3　→　EMG
        /// 4　→　ON/OFF、　5　→　REST、　6　→　ALARM
        /// </summary>
        /// <param name="contactNo">コンタクト番号</param>
        /// <returns>指定番号のインスタンス</returns>
        public Contact this[int contactNo] {
            get {
                // Scans the set linearly and returns null when no contact has that number.
                return m_contacts.FirstOrDefault(c => c.No == contactNo);
            }
        }

        /// <summary>
        /// 指定したコンタクト番号の情報インスタンスを作成し、グループ情報に追加する
        /// 指定番号に情報がある場合はnullを返す
        /// </summary>
        /// <param name="contactNo">コンタクト番号</param>
        /// <returns>指定インスタンス</returns>
        public Contact Add(int contactNo) {
            // A duplicate number returns null and leaves the set unchanged, so callers must check
            // for null to tell a new contact from a refused one.
            if (this[contactNo] != null) {
                return null;
            } else {
                var contact = new Contact(this.m_parent, contactNo);
                m_contacts.Add(contact);
                return contact;
            }
        }

        public IEnumerator<Contact> GetEnumerator() {
            return m_contacts.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() {
            return m_contacts.GetEnumerator();
        }
    }
}

/*
 * Holds one mail setting per mail type, each made of a title and a list of destination addresses.
 * MailSetting keeps at most one MailTypeSetting per TypeList value, and Add replaces any existing
 * one with a fresh, empty setting.
 */
using System.Collections.Generic;
using System.Linq;

namespace CcModel
{
    [System.Serializable]
    public class MailSetting
    {
        public enum TypeList
        {
            Temp,
        };

        private SortedDictionary<TypeList, MailTypeSetting> m_settings = new SortedDictionary<TypeList, MailTypeSetting>();

        internal MailSetting()
        {
            ClearAllSettings();
        }

        public IEnumerable<MailTypeSetting> Settings
        {
            get
            {
                return m_settings.Values.AsEnumerable();
            }
        }

        public MailTypeSetting Add(TypeList type)
        {
            // Overwrites any setting already stored for the type, so its earlier title and
            // addresses are discarded.
            m_settings[type] = new MailTypeSetting(type);
            return m_settings[type];
        }

        /// <summary>
        /// Returns null for a type that was never added or has been cleared.
        /// </summary>
        public MailTypeSetting Get(TypeList type)
        {
            if (m_settings.ContainsKey(type))
            {
                return m_settings[type];
            }

            return null;
        }

        public void ClearAllSettings()
        {
            m_settings.Clear();
        }
    }


    [System.Serializable]
    public class MailTypeSetting
    {
        public MailSetting.TypeList Type
        {
            get
            {
                return type;
            }
        }
        private MailSetting.TypeList type;

        public string MailTitle { get; set; }
        public IEnumerable<string> SendMailAddress
        {
            get
            {
                return SendMailAddrList;
            }
        }
        /// <summary>
        /// Addresses are kept in the order added, duplicates included, with no format check.
        /// </summary>
        private List<string> SendMailAddrList = new List<string>();

        public MailTypeSetting(MailSetting.TypeList type)
        {
            this.type = type;
            MailTitle = "";
            ClearSendMailAddress();
        }

        public void ClearSendMailAddress()
        {
            SendMailAddrList.Clear();
        }

        public void AddSendMailAddress(string address)
        {
            SendMailAddrList.Add(address);
        }

        /// <summary>
        /// Appends the addresses in sequence order; a null sequence makes AddRange throw
        /// ArgumentNullException.
        /// </summary>
        public void AddSendMailAddress(IEnumerable<string> addresses)
        {
            SendMailAddrList.AddRange(addresses);
        }
    }
}

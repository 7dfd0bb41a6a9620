/*
 * Reads a MailTitleList element, which has no attributes of its own: loading empties both
 * collections, then collects the MailTitleRecord child elements.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Measure
{
    /// <summary>
    /// MailTitleList
    /// </summary>
    public class XmlElm_MailTitleList : XmlElmBase
    {
        public override string ElemName
        {
            get { return Name; }
        }

        internal override void LoadXElement(XElement xElm)
        {
            // Clearing both collections first keeps a repeated load on the same object from mixing
            // in entries from an earlier call.
            attributes.Clear();

            elements.Clear();
            loadSubElementFromXElement<XmlElm_MailTitleRecord>(xElm);
        }

        #region 識別子
        public static string Name = "MailTitleList";
        #endregion
    }
}

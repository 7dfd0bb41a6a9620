/*
 * Holds a list of mail title records through the generic list base.
 */
using System;
using static System.FormattableString;

namespace XmlParser.XML_Measure
{
    public class XmlData_MailTitleList : ListDataIfBase<XmlData_MailTitleRecord>
    {
        private void AddMonitorValue(Enum e)
        {
        }
    }
}

/*
 * Exposes a mail title record's Type and Title as typed properties: each getter reads the stored
 * attribute object of that class through get, and each setter wraps the value in a new attribute
 * object and passes it to set.
 */
using System;

namespace XmlParser.XML_Measure
{
    public class XmlData_MailTitleRecord : DataIfBase
    {
        public TypeValues Type
        {
            get { return get<XmlElm_MailTitleRecord.XmlAttr_Type>().Value; }
            set { set(new XmlElm_MailTitleRecord.XmlAttr_Type() { Value = value }); }
        }
        public string Title
        {
            get { return get<XmlElm_MailTitleRecord.XmlAttr_Title>().Value; }
            set { set(new XmlElm_MailTitleRecord.XmlAttr_Title() { Value = value }); }
        }

        private void AddMonitorValue(Enum e)
        {
        }

        /// <summary>
        /// Every constructor assigns Type, so a record has a Type attribute from the start; the
        /// parameterless one uses Temp.
        /// </summary>
        public XmlData_MailTitleRecord(TypeValues type)
        {
            // タイプは必須
            Type = type;
        }
        /// <summary>
        /// for XML Serializer
        /// </summary>
        public XmlData_MailTitleRecord() : this(TypeValues.Temp) { }
    }
}

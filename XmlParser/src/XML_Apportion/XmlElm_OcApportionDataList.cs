/*
 * Describes the OcApportionDataList element, with one AeSubNo attribute and OcApportionDataRecord
 * children, and reloads both from an XElement.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlElm_OcApportionDataList : XmlElmBase
    {
        /// <summary>
        /// インスタンスを区別するための名前
        /// </summary>
        public override string ElemName { get { return Name; } }

        public static string Name = "OcApportionDataList";

        #region Attributes

        public class XmlAttr_AeSubNo : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// The lower bound is 1 here, while ApportionRefSystemList allows 0, so
            /// XmlData_OcApportionDataList.GetAeSubNoRange yields 1 to 4.
            /// </summary>
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 4; } }

            public static string Name = "AeSubNo";
        }

        #endregion

        internal override void LoadXElement( XElement xElm )
        {
            attributes.Clear ();
            loadAttributeFromXElement<XmlAttr_AeSubNo> ( xElm );

            elements.Clear ();
            // Only OcApportionDataRecord elements are read as children.
            loadSubElementFromXElement<XmlElm_OcApportionDataRecord> ( xElm );
        }
    }
}

/*
 * Describes the ApportionRefSystemList element: its AeSubNo and OcAddress attributes and the
 * ApportionRefSystemRecord children it contains. LoadXElement resets both collections and reads
 * them again from the given XElement.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlElm_ApportionRefSystemList : XmlElmBase
    {
        /// <summary>
        /// インスタンスを区別するための名前
        /// </summary>
        public override string ElemName { get { return Name; } }

        public static string Name = "ApportionRefSystemList";

        #region Attributes

        public class XmlAttr_AeSubNo : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            /// <summary>
            /// AeSubNo here runs from 0 to 4, five values.
            /// XmlData_ApportionRefSystemList.GetAeSubNoRange builds its sequence from these
            /// bounds.
            /// </summary>
            public override int MIN { get { return 0; } }
            public override int MAX { get { return 4; } }

            public static string Name = "AeSubNo";
        }

        /// <summary>
        /// This is a separate class from XmlElm_ApportionRefSystemRecord.XmlAttr_OcAddress, even
        /// though both are named OcAddress and share the range 1 to 100.
        /// </summary>
        public class XmlAttr_OcAddress : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 100; } }

            public static string Name = "OcAddress";
        }

        #endregion

        internal override void LoadXElement( XElement xElm )
        {
            attributes.Clear ();
            loadAttributeFromXElement<XmlAttr_AeSubNo> ( xElm );
            loadAttributeFromXElement<XmlAttr_OcAddress> ( xElm );

            elements.Clear ();
            // Only record elements are read as children.
            loadSubElementFromXElement<XmlElm_ApportionRefSystemRecord> ( xElm );
        }
    }
}

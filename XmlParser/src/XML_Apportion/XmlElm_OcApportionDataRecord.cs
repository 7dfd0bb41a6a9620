/*
 * Describes the OcApportionDataRecord leaf element, with an integer Address attribute and a
 * decimal Standby attribute. LoadXElement reloads those two attributes and clears any children.
 */
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlElm_OcApportionDataRecord : XmlElmBase
    {
        /// <summary>
        /// インスタンスを区別するための名前
        /// </summary>
        public override string ElemName { get { return Name; } }

        public static string Name = "OcApportionDataRecord";

        #region Attributes

        public class XmlAttr_Address : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 100; } }

            public static string Name = "Address";
        }

        /// <summary>
        /// A double-valued attribute bounded from 0 to 1.000 and declared with three decimal
        /// places, so 0.125 matches the declared precision while 0.1255 has one digit more.
        /// </summary>
        public class XmlAttr_Standby : XmlDoubleAttrBase
        {
            public override string AttrName { get { return Name; } }
            public override double MIN { get { return 0; } }
            public override double MAX { get { return 1.000; } }
            public override int DECIMALS { get { return 3; } }

            public static string Name = "Standby";
        }

        #endregion

        internal override void LoadXElement( XElement xElm )
        {
            attributes.Clear ();
            loadAttributeFromXElement<XmlAttr_Address> ( xElm );
            loadAttributeFromXElement<XmlAttr_Standby> ( xElm );

            // Records have no children; clearing still drops any left from an earlier load of this
            // instance.
            elements.Clear ();
        }
    }
}

/*
 * Describes the ApportionRefSystemRecord element, a leaf that carries only attributes: OcAddress,
 * Address and Model. The two address attributes are integers bounded from 1 to 100. Model converts
 * its XML text through a four-entry lookup table. XmlData_ApportionRefSystemRecord builds and
 * reads these same attribute classes.
 */
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    public class XmlElm_ApportionRefSystemRecord : XmlElmBase
    {
        /// <summary>
        /// インスタンスを区別するための名前
        /// </summary>
        public override string ElemName { get { return Name; } }

        public static string Name = "ApportionRefSystemRecord";

        #region Attributes

        public class XmlAttr_OcAddress : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 100; } }

            public static string Name = "OcAddress";
        }

        public class XmlAttr_Address : XmlIntAttrBase
        {
            public override string AttrName { get { return Name; } }
            public override int MIN { get { return 1; } }
            public override int MAX { get { return 100; } }

            public static string Name = "Address";
        }

        public class XmlAttr_Model : XmlValueAttrBase<ApportionRefSystemModelValues>
        {
            public override string AttrName { get { return Name; } }

            protected override Dictionary<string, ApportionRefSystemModelValues> Tbl { get { return tbl; } }

            /// <summary>
            /// The keys are compared as dictionary keys, so the text must be exactly IC, AIC, OS or
            /// PU in upper case.
            /// </summary>
            Dictionary<string, ApportionRefSystemModelValues> tbl = new Dictionary<string, ApportionRefSystemModelValues>()
            {
                { "IC",   ApportionRefSystemModelValues.IC },
                { "AIC",  ApportionRefSystemModelValues.AIC },
                { "OS",   ApportionRefSystemModelValues.OS },
                { "PU",   ApportionRefSystemModelValues.PU },
            };

            public static string Name = "Model";
        }

        #endregion

        internal override void LoadXElement( XElement xElm )
        {
            attributes.Clear ();
            loadAttributeFromXElement<XmlAttr_OcAddress> ( xElm );
            loadAttributeFromXElement<XmlAttr_Address> ( xElm );
            loadAttributeFromXElement<XmlAttr_Model> ( xElm );

            // Children are cleared and never loaded, so any sub-elements in the XML under a record
            // are dropped, along with any left from an earlier load of this instance.
            elements.Clear ();
        }
    }
}

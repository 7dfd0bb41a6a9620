/*
 * Reads and writes the Apportion section of an XML settings document: the section's own attribute
 * set and the several record lists nested inside it. Loading replaces the parser's top-level
 * element collection with the Apportion elements found under the root. The typed getters then read
 * from that collection. Writers append to the same collection: SetData_Apportion adds an element
 * built from attribute data, and each AddData method hands a list object to the shared generic
 * list helper. The plural AddData methods call the singular one for each item, in enumeration
 * order.
 */
using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_Apportion
{
    /// <summary>
    /// Every list region follows one pattern and differs only in the five type arguments passed to
    /// the base helpers.
    /// </summary>
    public class XMLParser_Apportion : XmlParser
    {
        #region ApportionRefSystemList

        /// <summary>
        /// Adds one list object, together with its records, under the Apportion element structure
        /// through the base helper.
        /// </summary>
        public void AddData_ApportionRefSystemList( XmlData_ApportionRefSystemList data )
        {
            // The type arguments are, in order: the parent element type, the list element type,
            // the record element type, the list data type and the record data type. Within each
            // region the element and data types are paired by name, for example
            // XmlElm_OcApportionDataRecord with XmlData_OcApportionDataRecord.
            addListData<XmlElm_Apportion,
                XmlElm_ApportionRefSystemList, XmlElm_ApportionRefSystemRecord,
                XmlData_ApportionRefSystemList, XmlData_ApportionRefSystemRecord
                > ( data );
        }

        public void AddData_ApportionRefSystemLists( IEnumerable<XmlData_ApportionRefSystemList> datas )
        {
            // An empty sequence adds nothing, and a null sequence throws as soon as the foreach
            // starts.
            foreach ( var data in datas )
            {
                AddData_ApportionRefSystemList ( data );
            }
        }

        public IEnumerable<XmlData_ApportionRefSystemList> GetData_ApportionRefSystemList()
        {
            // Reads back the ApportionRefSystemList entries as data objects, using the same type
            // arguments that AddData_ApportionRefSystemList uses for writing.
            return getListData<XmlElm_Apportion,
                XmlElm_ApportionRefSystemList, XmlElm_ApportionRefSystemRecord,
                XmlData_ApportionRefSystemList, XmlData_ApportionRefSystemRecord
                > ();
        }

        #endregion

        public XMLParser_Apportion() : base ()
        {
        }

        public XMLParser_Apportion( ScModelTypes model, ScVersion ver ) : base ( model, ver )
        {
        }

        /// <summary>
        /// Clearing first means a second load replaces what the parser held before, including
        /// anything added through SetData or AddData calls, rather than adding to it.
        /// </summary>
        protected override void loadXElement( XElement xElmRoot )
        {
            elements.Clear ();

            // Takes Apportion elements from under the root; each one's attributes and nested lists
            // are parsed in XmlElm_Apportion.LoadXElement.
            loadSubXElements<XmlElm_Apportion> ( xElmRoot );
        }

        #region Apportion Table

        public void SetData_Apportion( XmlData_Apportion data )
        {
            // Appends without removing any earlier Apportion element, so calling this twice leaves
            // two elements. GetData_Apportion reads only the first one that carries attributes.
            elements.Add ( data.createXmlElm<XmlElm_Apportion> () );
        }

        public XmlData_Apportion GetData_Apportion()
        {
            // The object starts empty, so if no element has any attributes the caller gets a data
            // object with nothing loaded.
            var data = new XmlData_Apportion ();

            foreach ( var elm in elements )
            {
                var e = elm as XmlElm_Apportion;

                // Elements without attributes are skipped, so an Apportion element that carries
                // only nested lists does not end the search.
                if ( e.Attributes.Count > 0 )
                {
                    // Passes the values of that element's attribute dictionary into the data
                    // object.
                    data.load ( e.Attributes.Values );
                    // Once one element with attributes is found, later Apportion elements are
                    // ignored.
                    break;
                }
            }

            return data;
        }

        #endregion

        #region OcApportionDataList

        public void AddData_OcApportionDataList( XmlData_OcApportionDataList data )
        {
            addListData<XmlElm_Apportion,
                XmlElm_OcApportionDataList, XmlElm_OcApportionDataRecord,
                XmlData_OcApportionDataList, XmlData_OcApportionDataRecord
                > ( data );
        }

        public void AddData_OcApportionDataLists( IEnumerable<XmlData_OcApportionDataList> datas )
        {
            foreach ( var data in datas )
            {
                AddData_OcApportionDataList ( data );
            }
        }

        public IEnumerable<XmlData_OcApportionDataList> GetData_OcApportionDataList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_OcApportionDataList, XmlElm_OcApportionDataRecord,
                XmlData_OcApportionDataList, XmlData_OcApportionDataRecord
                > ();
        }

        #endregion

        #region IcApportionDataList

        public void AddData_IcApportionDataList( XmlData_IcApportionDataList data )
        {
            addListData<XmlElm_Apportion,
                XmlElm_IcApportionDataList, XmlElm_IcApportionDataRecord,
                XmlData_IcApportionDataList, XmlData_IcApportionDataRecord
                > ( data );
        }

        public void AddData_IcApportionDataLists( IEnumerable<XmlData_IcApportionDataList> datas )
        {
            foreach ( var data in datas )
            {
                AddData_IcApportionDataList ( data );
            }
        }

        public IEnumerable<XmlData_IcApportionDataList> GetData_IcApportionDataList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_IcApportionDataList, XmlElm_IcApportionDataRecord,
                XmlData_IcApportionDataList, XmlData_IcApportionDataRecord
                > ();
        }

        #endregion

        #region MeterOcConnection

        public void AddData_MeterOcConnectionList( XmlData_MeterOcConnectionList data )
        {
            // The connection-list regions have only the single-list add, so callers with several
            // lists call it once per list.
            addListData<XmlElm_Apportion,
                XmlElm_MeterOcConnectionList, XmlElm_MeterOcConnectionRecord,
                XmlData_MeterOcConnectionList, XmlData_MeterOcConnectionRecord
                > ( data );
        }

        public IEnumerable<XmlData_MeterOcConnectionList> GetData_MeterOcConnectionList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_MeterOcConnectionList, XmlElm_MeterOcConnectionRecord,
                XmlData_MeterOcConnectionList, XmlData_MeterOcConnectionRecord
                > ();
        }

        #endregion

        #region MeterIcConnection

        public void AddData_MeterIcConnectionList( XmlData_MeterIcConnectionList data )
        {
            addListData<XmlElm_Apportion,
                XmlElm_MeterIcConnectionList, XmlElm_MeterIcConnectionRecord,
                XmlData_MeterIcConnectionList, XmlData_MeterIcConnectionRecord
                > ( data );
        }

        public IEnumerable<XmlData_MeterIcConnectionList> GetData_MeterIcConnectionList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_MeterIcConnectionList, XmlElm_MeterIcConnectionRecord,
                XmlData_MeterIcConnectionList, XmlData_MeterIcConnectionRecord
                > ();
        }

        #endregion

        #region PuApportionDataList

        public void AddData_PuApportionDataList( XmlData_PuApportionDataList data )
        {
            addListData<XmlElm_Apportion,
                XmlElm_PuApportionDataList, XmlElm_PuApportionDataRecord,
                XmlData_PuApportionDataList, XmlData_PuApportionDataRecord
                > ( data );
        }

        public void AddData_PuApportionDataLists( IEnumerable<XmlData_PuApportionDataList> datas )
        {
            foreach ( var data in datas )
            {
                AddData_PuApportionDataList ( data );
            }
        }

        public IEnumerable<XmlData_PuApportionDataList> GetData_PuApportionDataList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_PuApportionDataList, XmlElm_PuApportionDataRecord,
                XmlData_PuApportionDataList, XmlData_PuApportionDataRecord
                > ();
        }

        #endregion

        #region MeterPuConnection

        public void AddData_MeterPuConnectionList( XmlData_MeterPuConnectionList data )
        {
            addListData<XmlElm_Apportion,
                XmlElm_MeterPuConnectionList, XmlElm_MeterPuConnectionRecord,
                XmlData_MeterPuConnectionList, XmlData_MeterPuConnectionRecord
                > ( data );
        }

        public IEnumerable<XmlData_MeterPuConnectionList> GetData_MeterPuConnectionList()
        {
            return getListData<XmlElm_Apportion,
                XmlElm_MeterPuConnectionList, XmlElm_MeterPuConnectionRecord,
                XmlData_MeterPuConnectionList, XmlData_MeterPuConnectionRecord
                > ();
        }

        #endregion
    }
}

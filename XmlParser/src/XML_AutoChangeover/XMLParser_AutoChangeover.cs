using System.Collections.Generic;
using System.Xml.Linq;

namespace XmlParser.XML_AutoChangeover {
   public class XMLParser_AutoChangeover : XmlParser {

      public void AddData_ChangeoverList( XmlData_ChangeoverList data ) {
         // The type arguments give the element path AutoChangeover, then ChangeoverList, then
         // ChangeoverRecord.
         addListData<XmlElm_AutoChangeover, XmlElm_ChangeoverList, XmlElm_ChangeoverRecord, XmlData_ChangeoverList, XmlData_ChangeoverRecord>( data );
      }
      public IEnumerable<XmlData_ChangeoverList> GetData_ChangeoverList() {
         return getListData<XmlElm_AutoChangeover, XmlElm_ChangeoverList, XmlElm_ChangeoverRecord, XmlData_ChangeoverList, XmlData_ChangeoverRecord>();
      }


      public XMLParser_AutoChangeover() : base() { }
      public XMLParser_AutoChangeover( ScModelTypes model, ScVersion ver ) : base( model, ver ) { }

      protected override void loadXElement( XElement xElmRoot ) {
         // Clears the parser's data before loading, so a second load replaces the first.
         ClearData();
         loadSubXElements<XmlElm_AutoChangeover>( xElmRoot );
      }
   }
}

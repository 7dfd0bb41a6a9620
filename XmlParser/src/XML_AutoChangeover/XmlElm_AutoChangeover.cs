using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_AutoChangeover
{
   /// <summary>
   /// AutoChangeoverのXmlElm
   /// </summary>
   public class XmlElm_AutoChangeover : XmlElmBase {
      public static string Name = "AutoChangeover";

      /// <summary>
      /// XMLのElement名
      /// </summary>
      public override string ElemName {
         get { return Name; }
      }

      /// <summary>
      /// XMLのXElementより自分の保持するオブジェクトを作成
      /// </summary>
      /// <param name="xElm">take from XML file</param>
      internal override void LoadXElement( XElement xElm ) {
         // The root element has no attributes; only its ChangeoverList children are loaded, and
         // any earlier content is cleared first.
         attributes.Clear();
         elements.Clear();
         loadSubElementFromXElement<XmlElm_ChangeoverList>( xElm );
      }
   }
}

using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// McListのXmlElm
   /// </summary>
   public class XmlElm_McList : XmlElmBase {
      public static string Name = "McList";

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
         // Clears any earlier content, then loads each McRecord child as one entry.
         attributes.Clear();
         elements.Clear();
         loadSubElementFromXElement<XmlElm_McRecord>( xElm );
      }
   }

   /// <summary>
   /// McRecordのXmlElm
   /// </summary>
   public class XmlElm_McRecord : XmlElmBase {
      public static string Name = "McRecord";

      #region 使用するアトリビュートの定義

      /// <summary>
      /// Motor controller number, accepted only from 1 to 50.
      /// </summary>
      public class XmlAttr_Address : XmlIntAttrBase {
         public static string Name = "Address";
         public override string AttrName {
            get { return Name; }
         }

         public override int MIN {
            get { return 1; }
         }

         public override int MAX {
            get { return 50; }
         }
      }

      public class XmlAttr_Model : XmlValueAttrBase<McModelValues> {
         public static string Name = "Model";
         public override string AttrName {
            get { return Name; }
         }

         /// <summary>
         /// Only "MCt" and "MCp" map to a controller type, and the case must match.
         /// </summary>
         private Dictionary<string, McModelValues> tbl = new Dictionary<string, McModelValues>() {
            {"MCt",  McModelValues.MCt},
            {"MCp",  McModelValues.MCp},
         };

         protected override Dictionary<string, McModelValues> Tbl {
            get { return tbl; }
         }
      }
      #endregion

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
         attributes.Clear();
         // Address is read first, then Model.
         loadAttributeFromXElement<XmlAttr_Address>( xElm );
         loadAttributeFromXElement<XmlAttr_Model>( xElm );
         elements.Clear();
      }
   }
}

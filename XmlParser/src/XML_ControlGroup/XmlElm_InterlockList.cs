using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_ControlGroup
{
   /// <summary>
   /// InterlockListのXmlElm
   /// </summary>
   public class XmlElm_InterlockList : XmlElmBase {
      public static string Name = "InterlockList";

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
         // Clears attributes and elements before loading, so calling this again replaces earlier
         // content instead of adding to it.
         attributes.Clear();
         elements.Clear();
         // The list has no attributes of its own; each InterlockRecord child becomes one record.
         loadSubElementFromXElement<XmlElm_InterlockRecord>( xElm );
      }
   }

   /// <summary>
   /// InterlockRecordのXmlElm
   /// </summary>
   public class XmlElm_InterlockRecord : XmlElmBase {
      public static string Name = "InterlockRecord";

      #region 使用するアトリビュートの定義

      /// <summary>
      /// Interlock number, accepted only from 1 to 50.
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

      /// <summary>
      /// Only the codes "FU" and "LC" map to a model; the keys are matched as written.
      /// </summary>
      public class XmlAttr_Model : XmlValueAttrBase<ILModelValues> {
         public static string Name = "Model";
         public override string AttrName {
            get { return Name; }
         }

         private Dictionary<string, ILModelValues> tbl = new Dictionary<string, ILModelValues>() {
            {"FU", ILModelValues.FU },
            {"LC", ILModelValues.LC},
         };

         protected override Dictionary<string, ILModelValues> Tbl {
            get { return tbl; }
         }
      }

      /// <summary>
      /// First AD number, held to the same 1 to 50 range as Address.
      /// </summary>
      public class XmlAttr_BaseAddress : XmlIntAttrBase {
         public static string Name = "BaseAddress";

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
         // The attributes are read in a fixed order: Address, then Model, then BaseAddress.
         attributes.Clear();
         loadAttributeFromXElement<XmlAttr_Address>( xElm );
         loadAttributeFromXElement<XmlAttr_Model>( xElm );
         loadAttributeFromXElement<XmlAttr_BaseAddress>( xElm );
         elements.Clear();
      }
   }
}

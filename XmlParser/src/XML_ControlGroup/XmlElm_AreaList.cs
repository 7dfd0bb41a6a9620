using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// AreaListのXmlElm
   /// </summary>
   public class XmlElm_AreaList : XmlElmBase {
      public static string Name = "AreaList";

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
         // Clears any earlier content, then loads each AreaRecord child as one entry.
         attributes.Clear();
         elements.Clear();
         loadSubElementFromXElement<XmlElm_AreaRecord>( xElm );
      }
   }

   /// <summary>
   /// AreaRecordのXmlElm
   /// </summary>
   public class XmlElm_AreaRecord : XmlElmBase {
      public static string Name = "AreaRecord";

      #region 使用するアトリビュートの定義

      /// <summary>
      /// Area number, accepted only from 1 to 50.
      /// </summary>
      public class XmlAttr_Area : XmlIntAttrBase {
         public static string Name = "Area";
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
      /// The area name holds at most 20 characters.
      /// </summary>
      public class XmlAttr_AreaName : XmlStringAttrBase {
         public static string Name = "AreaName";
         public override string AttrName {
            get { return Name; }
         }

         public override int MAX_LENGTH {
            get { return 20; }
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
         // Area is read first, then AreaName.
         attributes.Clear();
         loadAttributeFromXElement<XmlAttr_Area>( xElm );
         loadAttributeFromXElement<XmlAttr_AreaName>( xElm );
         elements.Clear();
      }
   }
}

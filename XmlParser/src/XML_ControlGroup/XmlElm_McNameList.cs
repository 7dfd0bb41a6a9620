using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// McNameListのXmlElm
   /// </summary>
   public class XmlElm_McNameList : XmlElmBase {
      public static string Name = "McNameList";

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
         // Clears any earlier content, then loads each McNameRecord child as one entry.
         attributes.Clear();
         elements.Clear();
         loadSubElementFromXElement<XmlElm_McNameRecord>( xElm );
      }
   }

   /// <summary>
   /// McNameRecordのXmlElm
   /// </summary>
   public class XmlElm_McNameRecord : XmlElmBase {
      public static string Name = "McNameRecord";

      #region 使用するアトリビュートの定義

      /// <summary>
      /// F/L number, accepted only from 1 to 50.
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
      /// Name1 to Name4 share their 20-character limit through XmlAttr_NameBase.
      /// </summary>
      public class XmlAttr_Name1 : XmlAttr_NameBase {
         public static string Name = "Name1";
         public override string AttrName {
            get { return Name; }
         }
      }

      public class XmlAttr_Name2 : XmlAttr_NameBase {
         public static string Name = "Name2";
         public override string AttrName {
            get { return Name; }
         }
      }

      public class XmlAttr_Name3 : XmlAttr_NameBase {
         public static string Name = "Name3";
         public override string AttrName {
            get { return Name; }
         }
      }

      public class XmlAttr_Name4 : XmlAttr_NameBase {
         public static string Name = "Name4";
         public override string AttrName {
            get { return Name; }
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
         // Address is read first, then the four device names in channel order.
         attributes.Clear();
         loadAttributeFromXElement<XmlAttr_Address>( xElm );
         loadAttributeFromXElement<XmlAttr_Name1>( xElm );
         loadAttributeFromXElement<XmlAttr_Name2>( xElm );
         loadAttributeFromXElement<XmlAttr_Name3>( xElm );
         loadAttributeFromXElement<XmlAttr_Name4>( xElm );
         elements.Clear();
      }
   }

   /// <summary>
   /// Shared base for the device-name attributes; changing MAX_LENGTH here changes all four at
   /// once.
   /// </summary>
   public abstract class XmlAttr_NameBase : XmlStringAttrBase {
      public override int MAX_LENGTH {
         get { return 20; }
      }
   }
}

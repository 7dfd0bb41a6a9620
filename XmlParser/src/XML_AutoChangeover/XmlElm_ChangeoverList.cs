using System.Linq;
using System.Xml.Linq;

namespace XmlParser.XML_AutoChangeover
{
   /// <summary>
   /// ChangeoverListのXmlElm
   /// </summary>
   public class XmlElm_ChangeoverList : XmlElmBase {
      public static string Name = "ChangeoverList";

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
         // Clears any earlier content, then loads each ChangeoverRecord child as one entry.
         attributes.Clear();
         elements.Clear();
         loadSubElementFromXElement<XmlElm_ChangeoverRecord>( xElm );
      }
   }

   /// <summary>
   /// ChangeoverRecordのXmlElm
   /// </summary>
   public class XmlElm_ChangeoverRecord : XmlElmBase {
      public static string Name = "ChangeoverRecord";

      #region 使用するアトリビュートの定義

      /// <summary>
      /// Group number, accepted only from 1 to 50.
      /// </summary>
      public class XmlAttr_Group : XmlIntAttrBase {
         public static string Name = "Group";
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
      /// Reference block AD, held to the same 1 to 50 range as Group.
      /// </summary>
      public class XmlAttr_RefBlock : XmlIntAttrBase {
         public static string Name = "RefBlock";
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
      /// The weight code is the only value here with 0 allowed; the range is 0 to 100.
      /// </summary>
      public class XmlAttr_WeightCode : XmlIntAttrBase {
         public static string Name = "WeightCode";
         public override string AttrName {
            get { return Name; }
         }

         public override int MIN {
            get { return 0; }
         }

         public override int MAX {
            get { return 100; }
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
         // Attributes are read in the order Group, RefBlock, WeightCode.
         attributes.Clear();
         loadAttributeFromXElement<XmlAttr_Group>( xElm );
         loadAttributeFromXElement<XmlAttr_RefBlock>( xElm );
         loadAttributeFromXElement<XmlAttr_WeightCode>( xElm );
         elements.Clear();
      }
   }
}

using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using System.Text.RegularExpressions;

namespace XmlParser.XML_ControlGroup
{
   /// <summary>
   /// FloorListのXmlElm
   /// </summary>
   public class XmlElm_FloorList : XmlElmBase {
      public static string Name = "FloorList";

      public class XmlAttr_AeEx : XmlValueAttrBase<AeExValues> {
         public static string Name = "AeEx";
         public override string AttrName {
            get { return Name; }
         }

         private Dictionary<string, AeExValues> tbl = new Dictionary<string, AeExValues>() {
            {"ON",  AeExValues.ON},
            {"OFF",  AeExValues.OFF},
         };

         protected override Dictionary<string, AeExValues> Tbl {
            get { return tbl; }
         }
      }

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
         // The list-level AeEx flag is loaded before the FloorRecord children.
         loadAttributeFromXElement<XmlAttr_AeEx>(xElm);
         elements.Clear();
         loadSubElementFromXElement<XmlElm_FloorRecord>( xElm );
      }
   }

   /// <summary>
   /// FloorRecordのXmlElm
   /// </summary>
   public class XmlElm_FloorRecord : XmlElmBase {
      public static string Name = "FloorRecord";

      #region 使用するアトリビュートの定義

      public class XmlAttr_Floor : XmlIntAttrBase {
         public static string Name = "Floor";
         public override string AttrName {
            get { return Name; }
         }

         public override int MIN {
            get { return 1; }
         }

         public override int MAX {
            get { return 10; }
         }
      }

      public class XmlAttr_FloorType : XmlValueAttrBase<FloorTypeValues> {
         public static string Name = "FloorType";
         public override string AttrName {
            get { return Name; }
         }

         /// <summary>
         /// The file stores the display type as a digit string "0" to "5"; any other text has no
         /// mapping.
         /// </summary>
         private Dictionary<string, FloorTypeValues> tbl = new Dictionary<string, FloorTypeValues>() {
            {"0",  FloorTypeValues.Type_1x1},
            {"1",  FloorTypeValues.Type_1x2},
            {"2",  FloorTypeValues.Type_1x3},
            {"3",  FloorTypeValues.Type_2x1},
            {"4",  FloorTypeValues.Type_2x2},
            {"5",  FloorTypeValues.Type_2x3},
         };

         protected override Dictionary<string, FloorTypeValues> Tbl {
            get { return tbl; }
         }
      }

      /// <summary>
      /// The short floor name allows at most 3 characters and only characters in the regex class.
      /// </summary>
      public class XmlAttr_FloorName1 : XmlStringAttrBase {
         public static string Name = "FloorName1";
         public override string AttrName {
            get { return Name; }
         }

         public override int MAX_LENGTH {
            get { return 3; }
         }

         protected override void fromXmlString( string xmlString ) {
            // The base parse runs first. If the raw text has a character outside the class, the
            // stored value becomes empty, not an error.
            base.fromXmlString( xmlString );
            if ( Regex.IsMatch( xmlString, "[^0-9|a-z|A-Z]" ) ) {
               Value = string.Empty;
            }
         }

         protected override string toXmlString(ScModelTypes model, ScVersion ver) {
            string str = base.toXmlString(model, ver);
            // The same check is made on output, so a disallowed name is written as an empty
            // string.
            if ( Regex.IsMatch( str, "[^0-9|a-z|A-Z]" ) ) {
               str = string.Empty;
            }
            return str;
         }
      }

      /// <summary>
      /// The long floor name allows at most 20 characters with no character filter.
      /// </summary>
      public class XmlAttr_FloorName2 : XmlStringAttrBase {
         public static string Name = "FloorName2";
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
         attributes.Clear();
         loadAttributeFromXElement<XmlAttr_Floor>( xElm );
         loadAttributeFromXElement<XmlAttr_FloorType>( xElm );
         loadAttributeFromXElement<XmlAttr_FloorName1>( xElm );
         loadAttributeFromXElement<XmlAttr_FloorName2>( xElm );
         elements.Clear();
      }
   }
}

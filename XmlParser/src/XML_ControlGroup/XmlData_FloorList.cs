using System;

namespace XmlParser.XML_ControlGroup
{
   /// <summary>
   /// FloorListに関するデータリスト
   /// </summary>
   public class XmlData_FloorList : ListDataIfBase<XmlData_FloorRecord> {
      /// <summary>
      /// AeExON　階床集中機能
      /// </summary>
      public AeExValues AeEx
      {
         // The AE concentration flag is stored as an attribute on the list, not on each record.
         get { return get<XmlElm_FloorList.XmlAttr_AeEx>().Value; }
         set { set(new XmlElm_FloorList.XmlAttr_AeEx { Value = value }); }
      }
      public void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// FloorRecordに関するデータ項目
   /// </summary>
   public class XmlData_FloorRecord : DataIfBase {

      /// <summary>
      /// 階床番号(1～10)
      /// </summary>
      public int Floor {
         get { return get<XmlElm_FloorRecord.XmlAttr_Floor>().Value; }
         private set { set( new XmlElm_FloorRecord.XmlAttr_Floor { Value = value } ); }
      }

      /// <summary>
      /// フロア表示タイプ
      /// </summary>
      public FloorTypeValues FloorType {
         get { return get<XmlElm_FloorRecord.XmlAttr_FloorType>().Value; }
         private set { set( new XmlElm_FloorRecord.XmlAttr_FloorType { Value = value } ); }
      }

      /// <summary>
      /// フロア名称１
      /// </summary>
      public string FloorName1 {
         get { return get<XmlElm_FloorRecord.XmlAttr_FloorName1>().Value; }
         private set { set( new XmlElm_FloorRecord.XmlAttr_FloorName1 { Value = value } ); }
      }

      /// <summary>
      /// フロア名称２
      /// </summary>
      public string FloorName2 {
         get { return get<XmlElm_FloorRecord.XmlAttr_FloorName2>().Value; }
         private set { set( new XmlElm_FloorRecord.XmlAttr_FloorName2 { Value = value } ); }
      }

      public void AddMonitorValue( Enum e ) { }

      /// <summary>
      /// Floor is held to 1 to 10. FloorName1 allows up to 3 characters and FloorName2 up to 20.
      /// </summary>
      public XmlData_FloorRecord( int floorNo, FloorTypeValues floorType, string floorName1, string floorName2 ) {
         Floor = floorNo;
         FloorType = floorType;
         FloorName1 = floorName1;
         FloorName2 = floorName2;
      }

      /// <summary>
      /// Leaves the attributes unset; fill them before the getters are read.
      /// </summary>
      public XmlData_FloorRecord() {
      }
   }
}

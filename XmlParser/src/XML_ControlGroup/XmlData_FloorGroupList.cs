using System;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// FloorGroupListに関するデータリスト
   /// </summary>
   public class XmlData_FloorGroupList : ListDataIfBase<XmlData_FloorGroupRecord> {
      /// <summary>
      /// AeExON　階床集中機能
      /// </summary>
      public AeExValues AeEx
      {
         get { return get<XmlElm_FloorList.XmlAttr_AeEx>().Value; }
         set { set(new XmlElm_FloorList.XmlAttr_AeEx { Value = value }); }
      }
      public void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// FloorGroupRecordに関するデータ項目
   /// </summary>
   public class XmlData_FloorGroupRecord : DataIfBase {

      /// <summary>
      /// フロア番号
      /// </summary>
      public int Floor {
         get { return get<XmlElm_FloorGroupRecord.XmlAttr_Floor>().Value; }
         private set { set( new XmlElm_FloorGroupRecord.XmlAttr_Floor { Value = value } ); }
      }

      /// <summary>
      /// AE番号
      /// </summary>
      public int AeSubNo
      {
         get
         {
            // A record with no AeSubNo attribute reads as 0. The setter stores 1 to 4, so 0 means
            // not set.
            if ( attributes.ContainsKey( typeof( XmlElm_FloorGroupRecord.XmlAttr_AeSubNo ) ) == false ) return 0; // ２次試作以前はＡＥ番号の設定がないので常に0を返す
            return get<XmlElm_FloorGroupRecord.XmlAttr_AeSubNo>().Value;
         }
         private set { set( new XmlElm_FloorGroupRecord.XmlAttr_AeSubNo { Value = value } ); }
      }

      /// <summary>
      /// グループ番号
      /// </summary>
      public int Group {
         get { return get<XmlElm_FloorGroupRecord.XmlAttr_Group>().Value; }
         private set { set( new XmlElm_FloorGroupRecord.XmlAttr_Group { Value = value } ); }
      }

      /// <summary>
      /// フロア座標(X)
      /// </summary>
      public int FloorX {
         get { return get<XmlElm_FloorGroupRecord.XmlAttr_FloorX>().Value; }
         private set { set( new XmlElm_FloorGroupRecord.XmlAttr_FloorX { Value = value } ); }
      }

      /// <summary>
      /// フロア座標(Y)
      /// </summary>
      public int FloorY {
         get { return get<XmlElm_FloorGroupRecord.XmlAttr_FloorY>().Value; }
         private set { set( new XmlElm_FloorGroupRecord.XmlAttr_FloorY { Value = value } ); }
      }

      public void AddMonitorValue( Enum e ) { }

      /// <summary>
      /// aeSubNo is normally 0 or 1 to 4. Floor is held to 1 to 10, Group to 1 to 50, FloorX to 0
      /// to 1889 and FloorY to 0 to 899.
      /// </summary>
      public XmlData_FloorGroupRecord( int floorNo, int aeSubNo, int groupNo, int floorX, int floorY ) {
         Floor = floorNo;
         AeSubNo = aeSubNo;
         Group = groupNo;
         FloorX = floorX;
         FloorY = floorY;
      }

      /// <summary>
      /// Leaves the attributes unset; only AeSubNo has a fallback (0) when it is absent.
      /// </summary>
      public XmlData_FloorGroupRecord() {
      }
   }
}

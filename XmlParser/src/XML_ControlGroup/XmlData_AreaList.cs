using System;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// AreaListに関するデータリスト
   /// </summary>
   public class XmlData_AreaList : ListDataIfBase<XmlData_AreaRecord> {
      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// AreaRecordに関するデータ項目
   /// </summary>
   public class XmlData_AreaRecord : DataIfBase {
      /// <summary>
      /// エリア番号
      /// </summary>
      public int Area {
         get { return get<XmlElm_AreaRecord.XmlAttr_Area>().Value; }
         private set { set( new XmlElm_AreaRecord.XmlAttr_Area { Value = value } ); }
      }

      /// <summary>
      /// エリア名
      /// </summary>
      public string AreaName {
         get { return get<XmlElm_AreaRecord.XmlAttr_AreaName>().Value; }
         private set { set( new XmlElm_AreaRecord.XmlAttr_AreaName { Value = value } ); }
      }

      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12

      /// <summary>
      /// Area must be 1 to 50 and AreaName at most 20 characters, as the XmlAttr classes set out.
      /// </summary>
      public XmlData_AreaRecord( int areaNo, string areaName ) {
         Area = areaNo;
         AreaName = areaName;
      }

      /// <summary>
      /// Leaves the attributes unset; fill them before the getters are read.
      /// </summary>
      public XmlData_AreaRecord() { }
   }
}

using System;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// McListに関するデータリスト
   /// </summary>
   public class XmlData_McList : ListDataIfBase<XmlData_McRecord> {
      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// McRecordに関するデータ項目
   /// </summary>
   public class XmlData_McRecord : DataIfBase {

      /// <summary>
      /// 番号
      /// </summary>
      public int Address {
         get { return get<XmlElm_McRecord.XmlAttr_Address>().Value; }
         private set { set( new XmlElm_McRecord.XmlAttr_Address { Value = value } ); }
      }

      /// <summary>
      /// モータコントローラ種別
      /// </summary>
      public McModelValues Model {
         get { return get<XmlElm_McRecord.XmlAttr_Model>().Value; }
         private set { set( new XmlElm_McRecord.XmlAttr_Model { Value = value } ); }
      }

      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12

      /// <summary>
      /// Address is held to 1 to 50. Model is one of MCt or MCp.
      /// </summary>
      public XmlData_McRecord( int address, McModelValues model ) {
         Address = address;
         Model = model;
      }

      /// <summary>
      /// Leaves the attributes unset; fill them before the getters are read.
      /// </summary>
      public XmlData_McRecord() {
      }
   }
}

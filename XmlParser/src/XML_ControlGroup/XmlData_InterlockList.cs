using System;

namespace XmlParser.XML_ControlGroup
{
   /// <summary>
   /// InterlockListに関するデータリスト
   /// </summary>
   public class XmlData_InterlockList : ListDataIfBase<XmlData_InterlockRecord> {
      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// InterlockRecordに関するデータ項目
   /// </summary>
   public class XmlData_InterlockRecord : DataIfBase {

      /// <summary>
      /// 番号
      /// </summary>
      public int Address {
         get { return get<XmlElm_InterlockRecord.XmlAttr_Address>().Value; }
         private set { set( new XmlElm_InterlockRecord.XmlAttr_Address { Value = value } ); }
      }

      /// <summary>
      /// EEPROM設定値
      /// </summary>
      public ILModelValues Model {
         get { return get<XmlElm_InterlockRecord.XmlAttr_Model>().Value; }
         private set { set( new XmlElm_InterlockRecord.XmlAttr_Model { Value = value } ); }
      }
      /// <summary>
      /// 先頭AD番号
      /// </summary>
      public int BaseAddress {
         get { return get<XmlElm_InterlockRecord.XmlAttr_BaseAddress>().Value; }
         private set { set( new XmlElm_InterlockRecord.XmlAttr_BaseAddress { Value = value } ); }
      }

      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12

      /// <summary>
      /// The three values go through the XmlAttr setters, so each is held to that attribute's
      /// range: Address and BaseAddress 1 to 50, Model FU or LC only.
      /// </summary>
      public XmlData_InterlockRecord( int address, int baseAddress, ILModelValues model ) {
         this.Address = address;
         this.Model = model;
         this.BaseAddress = baseAddress;
      }

      /// <summary>
      /// Leaves every attribute unset; the getters rely on get&lt;&gt; finding an entry, so fill
      /// the attributes before reading them.
      /// </summary>
      public XmlData_InterlockRecord() {
      }
   }
}

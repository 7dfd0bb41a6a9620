using System;

namespace XmlParser.XML_ControlGroup {
   /// <summary>
   /// McNameListに関するデータリスト
   /// </summary>
   public class XmlData_McNameList : ListDataIfBase<XmlData_McNameRecord> {
      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// McNameRecordに関するデータ項目
   /// </summary>
   public class XmlData_McNameRecord : DataIfBase {

      /// <summary>
      /// F/L番号
      /// </summary>
      public int Address {
         get { return get<XmlElm_McNameRecord.XmlAttr_Address>().Value; }
         private set { set( new XmlElm_McNameRecord.XmlAttr_Address { Value = value } ); }
      }

      /// <summary>
      /// デバイス1の名称
      /// </summary>
      public string Name1 {
         get { return get<XmlElm_McNameRecord.XmlAttr_Name1>().Value; }
         private set { set( new XmlElm_McNameRecord.XmlAttr_Name1 { Value = value } ); }
      }

      /// <summary>
      /// デバイス2の名称
      /// </summary>
      public string Name2 {
         get { return get<XmlElm_McNameRecord.XmlAttr_Name2>().Value; }
         private set { set( new XmlElm_McNameRecord.XmlAttr_Name2 { Value = value } ); }
      }

      /// <summary>
      /// デバイス3の名称
      /// </summary>
      public string Name3 {
         get { return get<XmlElm_McNameRecord.XmlAttr_Name3>().Value; }
         private set { set( new XmlElm_McNameRecord.XmlAttr_Name3 { Value = value } ); }
      }

      /// <summary>
      /// デバイス4の名称
      /// </summary>
      public string Name4 {
         get { return get<XmlElm_McNameRecord.XmlAttr_Name4>().Value; }
         private set { set( new XmlElm_McNameRecord.XmlAttr_Name4 { Value = value } ); }
      }

      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12

      /// <summary>
      /// Address is held to 1 to 50, and each of the four device names to the 20-character limit of
      /// XmlAttr_NameBase.
      /// </summary>
      public XmlData_McNameRecord( int address, string name1, string name2, string name3, string name4 ) {
         Address = address;
         Name1 = name1;
         Name2 = name2;
         Name3 = name3;
         Name4 = name4;
      }

      /// <summary>
      /// Gives an address with all four device names set to empty strings.
      /// </summary>
      public XmlData_McNameRecord( int address )
         : this( address, "", "", "", "" ) {
      }

      public XmlData_McNameRecord() {
      }

      /// <summary>
      /// chNo is 1-based, so 1 to 4 map to Name1 to Name4; 0 or 5 throws ArgumentException.
      /// </summary>
      public string GetName(int chNo) {
         switch ( chNo ) {
            case 1 : return Name1;
            case 2 : return Name2;
            case 3 : return Name3;
            case 4 : return Name4;
            default: throw new ArgumentException( string.Format( "chNo({0}) must 1-4.", chNo ) );
         }
      }

      /// <summary>
      /// Uses the same 1 to 4 channel mapping as GetName; any other number throws before a name is
      /// changed.
      /// </summary>
      public void SetName( int chNo, string name ) {
         switch ( chNo ) {
            case 1: Name1 = name; return;
            case 2: Name2 = name; return;
            case 3: Name3 = name; return;
            case 4: Name4 = name; return;
            default: throw new ArgumentException( string.Format( "chNo({0}) must 1-4.", chNo ) );
         }
      }
   }
}

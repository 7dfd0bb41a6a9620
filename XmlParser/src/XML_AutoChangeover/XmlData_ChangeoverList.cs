using System;

namespace XmlParser.XML_AutoChangeover
{
   /// <summary>
   /// ChangeoverListに関するデータリスト
   /// </summary>
   public class XmlData_ChangeoverList : ListDataIfBase<XmlData_ChangeoverRecord> {
      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12
   }

   /// <summary>
   /// ChangeoverRecordに関するデータ項目
   /// </summary>
   public class XmlData_ChangeoverRecord : DataIfBase {

      /// <summary>
      /// 犠牲運転用調節グループ番号
      /// </summary>
      public int Group {
         get { return get<XmlElm_ChangeoverRecord.XmlAttr_Group>().Value; }
         private set { set( new XmlElm_ChangeoverRecord.XmlAttr_Group { Value = value } ); }
      }

      /// <summary>
      /// 基準群AD
      /// </summary>
      public int RefBlock {
         get { return get<XmlElm_ChangeoverRecord.XmlAttr_RefBlock>().Value; }
         private set { set( new XmlElm_ChangeoverRecord.XmlAttr_RefBlock { Value = value } ); }
      }

      /// <summary>
      /// 待ち時間用荷重コード
      /// </summary>
      public int WeightCode {
         get { return get<XmlElm_ChangeoverRecord.XmlAttr_WeightCode>().Value; }
         private set { set( new XmlElm_ChangeoverRecord.XmlAttr_WeightCode { Value = value } ); }
      }

      private void AddMonitorValue( Enum e ) { } //関係ないがこれがないとEventHandler型を作れないことが判明 2011.05.12

      /// <summary>
      /// Group and RefBlock are held to 1 to 50. WeightCode is held to 0 to 100, where 0 is
      /// allowed.
      /// </summary>
      public XmlData_ChangeoverRecord( int groupNo, int refBlock, int weightCode ) {
         Group = groupNo;
         RefBlock = refBlock;
         WeightCode = weightCode;
      }

      /// <summary>
      /// Leaves the attributes unset; fill them before the getters are read.
      /// </summary>
      public XmlData_ChangeoverRecord() {
      }
   }
}

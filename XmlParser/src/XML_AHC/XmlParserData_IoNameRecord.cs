/*
 * Data object for one IoNameRecord, holding an IoName and an IoNum string that joins a two-letter
 * code with a number. The constructor builds IoNum from an AHCIoCodeValues member and an integer.
 * IoCode and IoNo split it back apart using the tbl mapping.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace XmlParser.XML_AHC {

    /// <summary>
    /// XML『IoNameRecord』に対応するデータクラス
    /// </summary>
    public class XmlData_IoNameRecord : DataIfBase {
        //-----------------------------------------------------
        //プロパティ (XMLからの取得値/アクセス型メソッド)
        //-----------------------------------------------------
        /// <summary>XMLからの取得値（IO番号）、条件：最大4文字</summary>
        public string IoNum {
            get => get<XmlElm_IoNameRecord.XmlAttr_IoNum>().Value;
            private set => set(new XmlElm_IoNameRecord.XmlAttr_IoNum {
                Value = value
            });
        }
        /// <summary>XMLからの取得値（IO名）、条件：最大20文字</summary>
        public string IoName {
            get => get<XmlElm_IoNameRecord.XmlAttr_IoName>().Value;
            private set => set(new XmlElm_IoNameRecord.XmlAttr_IoName {
                Value = value
            });
        }
        /// <summary>
        /// The first two characters select the code through tbl, so "AI7" gives AI. A prefix not in
        /// tbl throws KeyNotFoundException, and an IoNum shorter than two characters makes
        /// Substring throw.
        /// </summary>
        public AHCIoCodeValues IoCode => toValueIoCode(IoNum.Substring(0, 2));
        /// <summary>
        /// Parses everything after the code, so "DI12" gives 12; a non-numeric remainder makes
        /// int.Parse throw.
        /// </summary>
        public int IoNo => int.Parse(IoNum.Substring(2));

        void AddMonitorValue(Enum e) {
        }

        /// <summary>
        /// Two-letter text for each of the six codes, used in both directions: the key for parsing
        /// and a reverse search for building.
        /// </summary>
        private Dictionary<string, AHCIoCodeValues> tbl = new Dictionary<string, AHCIoCodeValues> {
            { "DI", AHCIoCodeValues.DI },
            { "EI", AHCIoCodeValues.EI },
            { "AI", AHCIoCodeValues.AI },
            { "DO", AHCIoCodeValues.DO },
            { "EO", AHCIoCodeValues.EO },
            { "AO", AHCIoCodeValues.AO },
        };

        //-----------------------------------------------------
        //コンストラクタ
        //-----------------------------------------------------
        public XmlData_IoNameRecord(AHCIoCodeValues ioCode, int ioNo, string ioName) {
            // Joins code and number without padding, so DO and 5 give "DO5". An enum member that
            // is not in tbl makes First throw InvalidOperationException.
            IoNum = toStringIoCode(ioCode) + ioNo.ToString();
            IoName = ioName;
        }
        public XmlData_IoNameRecord() { }

        private AHCIoCodeValues toValueIoCode(string code) => tbl[code];
        private string toStringIoCode(AHCIoCodeValues value) => tbl.First(t => t.Value == value).Key;
    }
}

/*
 * Loads the indoor model data CSV into one static DataTable and answers lookups on it. ReadData
 * picks the file by country setting, defines the columns and skips the header. It keeps only lines
 * whose numeric fields parse, gives each a running KEY and passes its attribute to KisyuAttribute.
 * The Filter methods and FilterKeyNo return copies of the matching rows, or null when nothing
 * matches. GetCapacity wraps the first row for a key, and FilterModelKeyNo first resolves a key
 * through KisyuModel.
 */
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Forms;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.IO;
using Microsoft.VisualBasic.FileIO;
using System.Globalization;

namespace ISTool.GUI.Data
{
    public static class KisyuData
    {
        public static DataTable KisyuDataTable { get; private set; }

        static KisyuData()
        {
            KisyuDataTable = new DataTable();
        }
        /// <summary>
        /// The columns are added here rather than in the static constructor, so this must run once
        /// before any lookup. A second call would add column names that already exist and throw. A
        /// missing file leaves the columns defined but no rows.
        /// </summary>
        public static void ReadData()
        {
            KisyuDataTable.Columns.Add(IdxName.NAME, typeof(string));
            KisyuDataTable.Columns.Add(IdxName.ATTRIBUTE, typeof(int));
            KisyuDataTable.Columns.Add(IdxName.MODEL_TYPE_ID, typeof(int));
            KisyuDataTable.Columns.Add(IdxName.DISPLAY_ID, typeof(int));
            KisyuDataTable.Columns.Add(IdxName.COOL, typeof(decimal));
            KisyuDataTable.Columns.Add(IdxName.FAN50, typeof(decimal));
            KisyuDataTable.Columns.Add(IdxName.FAN60, typeof(decimal));
            KisyuDataTable.Columns.Add(IdxName.STANDBY, typeof(decimal));
            KisyuDataTable.Columns.Add(IdxName.KEY, typeof(Int64));

            //フォルダのパス設定
            string modelDataFileName = Resources_Etc.Indoor_CsvFileDir;
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                modelDataFileName += Resources_Etc.Indoor_ModelData_FileName_JA;
            }
            else 
            {
                modelDataFileName += Resources_Etc.Indoor_ModelData_FileName_OTHER;
            }

            //ファイルが存在しない場合は空データのまま終了
            if (File.Exists(modelDataFileName))
            {
                using (var parser = new TextFieldParser(modelDataFileName))
                {
                    parser.TextFieldType = FieldType.Delimited;
                    parser.SetDelimiters(",");

                    // KEY starts at 1 and rises only for accepted lines, so the header and
                    // rejected lines use no numbers. Example: with one bad line among three data
                    // lines, the kept rows get keys 1 and 2.
                    Int64 key = 1;
                    bool isFirst = false;

                    while (parser.EndOfData == false)
                    {
                        string[] row = parser.ReadFields();

                        //----------------
                        //1行目ヘッダーを読み飛ばす
                        //----------------
                        if (isFirst == false)
                        {
                            isFirst = true;
                            continue;
                        }

                        //----------------
                        //データを処理
                        //----------------

                        //必要なパラメータの数だけ項目があり、かつ、数値チェック
                        if (row.Count() >= Enum.GetValues(typeof(IdxNo)).Length)
                        {
                            // Lines with fewer than the eight IdxNo fields are skipped, and extra
                            // fields are ignored. Decimals are parsed with a format whose decimal
                            // separator is a dot, whatever the current culture.
                            NumberStyles ns = NumberStyles.Any;
                            NumberFormatInfo nfi = new NumberFormatInfo
                            {
                                NegativeSign = "-",
                                NumberDecimalSeparator = ".",
                            };

                            int iWork;
                            decimal dWork;

                            // The name field is not checked. The three integer fields and four
                            // decimal fields must all parse, or the whole line is dropped. iWork
                            // and dWork only hold trial results, and the stored values are
                            // converted again below.
                            if ((int.TryParse(row[1], out iWork) == true) &&
                                (int.TryParse(row[2], out iWork) == true) &&
                                (int.TryParse(row[3], out iWork) == true) &&
                                (decimal.TryParse(row[4], ns, nfi, out dWork) == true) &&
                                (decimal.TryParse(row[5], ns, nfi, out dWork) == true) &&
                                (decimal.TryParse(row[6], ns, nfi, out dWork) == true) &&
                                (decimal.TryParse(row[7], ns, nfi, out dWork) == true))
                            {
                                DataRow dr = KisyuDataTable.NewRow();
                                dr[IdxName.NAME] = row[(int)IdxNo.Name];
                                dr[IdxName.ATTRIBUTE] = Convert.ToInt32(row[(int)IdxNo.Attribute]);
                                dr[IdxName.MODEL_TYPE_ID] = Convert.ToInt32(row[(int)IdxNo.ModelTypeId]);
                                dr[IdxName.DISPLAY_ID] = Convert.ToInt32(row[(int)IdxNo.DisplayId]);
                                dr[IdxName.COOL] = Convert.ToDecimal(row[(int)IdxNo.Cool], nfi);
                                dr[IdxName.FAN50] = Convert.ToDecimal(row[(int)IdxNo.Fan50], nfi);
                                dr[IdxName.FAN60] = Convert.ToDecimal(row[(int)IdxNo.Fan60], nfi);
                                dr[IdxName.STANDBY] = Convert.ToDecimal(row[(int)IdxNo.Standby], nfi);
                                dr[IdxName.KEY] = key++;
                                KisyuDataTable.Rows.Add(dr);

                                // Reads the attribute back by position. Index 1 is ATTRIBUTE
                                // because the columns were added in IdxNo order.
                                KisyuAttribute.AddAttributeNo(Convert.ToInt32(dr[(int)IdxNo.Attribute]));
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// If no row has keyNo, the returned object keeps its defaults: 0 for each value and null
        /// for ModelName. It is never null itself.
        /// </summary>
        public static KisyuDataCapacity GetCapacity(int keyNo)
        {
            KisyuData.KisyuDataCapacity ret = new KisyuData.KisyuDataCapacity();

            DataTable filtered = FilterKeyNo(keyNo);
            if(filtered != null)
            {
                ret.setCapacity(Convert.ToDecimal(filtered.Rows[0][(int)IdxNo.Cool]),
                                Convert.ToDecimal(filtered.Rows[0][(int)IdxNo.Fan50]),
                                Convert.ToDecimal(filtered.Rows[0][(int)IdxNo.Fan60]),
                                Convert.ToDecimal(filtered.Rows[0][(int)IdxNo.Standby]),
                                Convert.ToString(filtered.Rows[0][(int)IdxNo.Name]));
            }
            return ret;
        }

        public class KisyuDataCapacity
        {
            public decimal Cool { get; private set; }
            public decimal Fan50 { get; private set; }
            public decimal Fan60 { get; private set; }
            public decimal Standby { get; private set; }
            public string ModelName { get; private set; }

            internal void setCapacity(decimal cool,decimal fan50, decimal fan60,decimal standby, string modelname)
            {
                this.Cool = cool;
                this.Fan50 = fan50;
                this.Fan60 = fan60;
                this.Standby = standby;
                this.ModelName = modelname;
            }
        }

        /// <summary>
        /// Joins the attributes with OR, so [11, 13] gives "ATTRIBUTE = 11 OR ATTRIBUTE = 13", and
        /// sorts by MODEL_TYPE_ID, then DISPLAY_ID. An empty list leaves the filter empty, which
        /// Select treats as no filter, so every row comes back. With no match it returns null,
        /// because CopyToDataTable throws on an empty array.
        /// </summary>
        public static DataTable Filter(List<int> attribute)
        {
            string filterString = "";

            foreach (var att in attribute)
            {

                if (filterString != "") { filterString += " OR "; }
                filterString += string.Format("ATTRIBUTE = {0}", att);
            }

            DataRow[] filtered = KisyuDataTable.Select(filterString, IdxName.MODEL_TYPE_ID + ", " + IdxName.DISPLAY_ID);
            if (filtered.Count() != 0) return filtered.CopyToDataTable();
            else return null;
        }

        /// <summary>
        /// Both conditions must hold. The result is a detached copy, so edits to it do not reach
        /// KisyuDataTable, and null means no match.
        /// </summary>
        public static DataTable Filter(int attribute, int modelTypeId)
        {
            DataRow[] filtered = KisyuDataTable.Select("ATTRIBUTE = " + attribute.ToString()
                                                               + " AND MODEL_TYPE_ID = " + modelTypeId.ToString()
                                                                , IdxName.MODEL_TYPE_ID + ", " + IdxName.DISPLAY_ID);

            if (filtered.Count() != 0) return filtered.CopyToDataTable();
            else return null;
        }

        /// <summary>
        /// Each load assigns every KEY once, so at most one row matches.
        /// </summary>
        public static DataTable FilterKeyNo(int keyNo)
        {
            DataRow[] filtered = KisyuDataTable.Select("KEY = " + keyNo.ToString());
            
            if (filtered.Count() != 0) return filtered.CopyToDataTable();
            else return null;
        }

        /// <summary>
        /// This key numbers rows of KisyuModel's table, not this one. It becomes an attribute and
        /// model type id, and all data rows sharing both are returned.
        /// </summary>
        public static DataTable FilterModelKeyNo(int modelKeyNo)
        {
            KisyuModel.KeyItem item = KisyuModel.GetKeyItem(modelKeyNo);

            return KisyuData.Filter(item.Attribute, item.ModelTypeId);
        }

        /// <summary>
        /// Column names as they appear in Select expressions. COOL maps to the column named
        /// CAPACITY, so filter strings must use that name.
        /// </summary>
        public struct IdxName
        {
            /// <summary> 名前 </summary>
            public const string NAME = "NAME";

            /// <summary> 属性 </summary>
            public const string ATTRIBUTE = "ATTRIBUTE";

            /// <summary> モデルタイプID </summary>
            public const string MODEL_TYPE_ID = "MODEL_TYPE_ID";

            /// <summary> 表示ID </summary>
            public const string DISPLAY_ID = "DISPLAY_ID";

            /// <summary> 能力 </summary>
            public const string COOL = "CAPACITY";

            /// <summary> ワット数(50Hz) </summary>
            public const string FAN50 = "FAN50";

            /// <summary> ワット数(60Hz) </summary>
            public const string FAN60 = "FAN60";

            /// <summary> 待機電力 </summary>
            public const string STANDBY = "STANDBY";

            /// <summary> キー </summary>
            public const string KEY = "KEY";
        }

        /// <summary>
        /// Field positions in each CSV line, which also match the order of the table's columns, so
        /// one number indexes both.
        /// </summary>
        public enum IdxNo
        {
             Name,
             Attribute,
             ModelTypeId,
             DisplayId,
             Cool,
             Fan50,
             Fan60,
             Standby,
        }
    }
}

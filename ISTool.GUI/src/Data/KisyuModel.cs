/*
 * Loads the indoor model type CSV into a static DataTable of type id, name, attribute and display
 * id. ReadData chooses the file by country and skips the header. It keeps lines whose three
 * integer fields parse, numbers them with a running KEY and passes each attribute to
 * KisyuAttribute. Filter lists the types for a set of attributes ordered by display id. GetKeyItem
 * turns a KEY into the attribute and type id pair that KisyuData filters on.
 */
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Forms;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.IO;
using Microsoft.VisualBasic.FileIO;

namespace ISTool.GUI.Data
{
    public static class KisyuModel
    {
        public static DataTable KisyuModelDataTable { get; private set; }

        static KisyuModel()
        {
            KisyuModelDataTable = new DataTable();
        }

        /// <summary>
        /// Adds the columns on every call, so it must run exactly once before Filter or GetKeyItem.
        /// If the file is missing, the table has its columns but no rows.
        /// </summary>
        public static void ReadData()
        {
            KisyuModelDataTable.Columns.Add(IdxName.MODEL_TYPE_ID, typeof(int));
            KisyuModelDataTable.Columns.Add(IdxName.MODEL_TYPE_NAME, typeof(string));
            KisyuModelDataTable.Columns.Add(IdxName.ATTRIBUTE, typeof(int));
            KisyuModelDataTable.Columns.Add(IdxName.DISPLAY_ID, typeof(int));
            KisyuModelDataTable.Columns.Add(IdxName.KEY, typeof(Int64));

            //フォルダのパス設定
            string modelTypeFileName = Resources_Etc.Indoor_CsvFileDir;
            if (AppSettings.CountrySetting == AppSettings.Country.JA)
            {
                modelTypeFileName += Resources_Etc.Indoor_ModelType_FileName_JA;
            }
            else
            {
                modelTypeFileName += Resources_Etc.Indoor_ModelType_FileName_OTHER;
            }

            //ファイルが存在しない場合は空データのまま終了
            if (File.Exists(modelTypeFileName))
            {
                using (var parser = new TextFieldParser(modelTypeFileName))
                {
                    parser.TextFieldType = FieldType.Delimited;
                    parser.SetDelimiters(",");

                    // Keys count only accepted lines, starting from 1, and are separate from the
                    // keys KisyuData gives its own table.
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
                        if ((row.Count() >= Enum.GetValues(typeof(IdxNo)).Length)
                                && (int.TryParse(row[0], out int iWork) == true)
                                && (int.TryParse(row[2], out iWork) == true)
                                && (int.TryParse(row[3], out iWork) == true))
                        {
                            // Reached only when the line has at least four fields and fields 0, 2
                            // and 3 parse as integers in the current culture. The name in field 1
                            // is taken as is, even if empty.
                            DataRow dr = KisyuModelDataTable.NewRow();
                            dr[IdxName.MODEL_TYPE_ID] = Convert.ToInt32(row[(int)IdxNo.ModelTypeId]);
                            dr[IdxName.MODEL_TYPE_NAME] = row[(int)IdxNo.ModelTypeName];
                            dr[IdxName.ATTRIBUTE] = Convert.ToInt32(row[(int)IdxNo.Attribute]);
                            dr[IdxName.DISPLAY_ID] = Convert.ToInt32(row[(int)IdxNo.DisplayId]);
                            dr[IdxName.KEY] = key++;
                            KisyuModelDataTable.Rows.Add(dr);

                            // Index 2 is the ATTRIBUTE column because the columns were added in
                            // IdxNo order.
                            KisyuAttribute.AddAttributeNo(Convert.ToInt32(dr[(int)IdxNo.Attribute]));
                        }
                    }
                }
            }
        }


        /// <summary>
        /// Builds the same OR expression as KisyuData.Filter, so [11] gives "ATTRIBUTE = 11", but
        /// sorts only by DISPLAY_ID. An empty list matches every row, and null means no match.
        /// </summary>
        public static DataTable Filter(List<int> attribute)
        {
            string filterString = "";

            foreach (var att in attribute)
            {

                if (filterString != "") { filterString += " OR "; }
                filterString += string.Format("ATTRIBUTE = {0}", att);
            }

            DataRow[] filtered = KisyuModelDataTable.Select(filterString, IdxName.DISPLAY_ID);
            if (filtered.Count() != 0) return filtered.CopyToDataTable();
            else return null;
        }

        /// <summary>
        /// Takes the first row with that KEY. If no row has the key, the array is empty and the [0]
        /// access throws IndexOutOfRangeException.
        /// </summary>
        public static KeyItem GetKeyItem(int keyNo)
        {
            KeyItem ret;
            DataRow[] filtered = KisyuModelDataTable.Select("KEY = " + keyNo.ToString());

            ret.Attribute = Convert.ToInt32(filtered[0]["ATTRIBUTE"]);
            ret.ModelTypeId = Convert.ToInt32(filtered[0]["MODEL_TYPE_ID"]);            
            return ret;
        }

        public struct IdxName
        {
            /// <summary> モデルタイプID </summary>
            public const string MODEL_TYPE_ID = "MODEL_TYPE_ID";

            /// <summary> モデルタイプ名 </summary>
            public const string MODEL_TYPE_NAME = "MODEL_TYPE_NAME";

            /// <summary> 属性 </summary>
            public const string ATTRIBUTE = "ATTRIBUTE";

            /// <summary> 表示ID </summary>
            public const string DISPLAY_ID = "DISPLAY_ID";

            /// <summary> キー </summary>
            public const string KEY = "KEY";
        }

        /// <summary>
        /// Attribute and model type id pair returned by GetKeyItem and passed to
        /// KisyuData.Filter(int, int).
        /// </summary>
        public struct KeyItem
        {
            public int Attribute;
            public int ModelTypeId;
        }

        /// <summary>
        /// Field positions in each CSV line, also used as the table's column order.
        /// </summary>
        public enum IdxNo
        {
            ModelTypeId,
            ModelTypeName,
            Attribute,
            DisplayId,
        }
    }
}

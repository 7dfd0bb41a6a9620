/*
 * Collects the distinct attribute numbers met while the model CSV files load, keeping them in
 * ascending order as one-column rows of AttributeDataTable.
 */
using ISTool.GUI.Resources.StringResource;
using ISTool.GUI.Forms;
using System;
using System.Linq;
using System.Data;

namespace ISTool.GUI.Data
{
    public static class KisyuAttribute
    {
        public static DataTable AttributeDataTable { get; private set; }

        static KisyuAttribute()
        {
            AttributeDataTable = new DataTable();
            AttributeDataTable.Columns.Add(IdxName.NO, typeof(int));
        }
     
        
        public static void AddAttributeNo(int attributeNo)
        {            
            // Appends the number only if no row holds it yet, then rebuilds the table sorted.
            // CopyToDataTable makes a new table, so the property then points to a different object
            // and any earlier reference keeps the old rows. Example: holding 11 and 19, adding 13
            // yields 11, 13, 19, while adding 11 again changes nothing.
            if (AttributeDataTable.Select("NO = " + attributeNo.ToString()).Count() == 0)
            {
                //行追加
                DataRow dr = AttributeDataTable.NewRow();
                dr["NO"] = attributeNo;
                AttributeDataTable.Rows.Add(dr);

                //並び替えて
                AttributeDataTable = AttributeDataTable.Select("", "NO").CopyToDataTable();
            }
        }

        public enum Code
        {
            IC = 11,
            LC = 13,
            FU = 14,
            AIC = 15,
            BU = 19,
            WH = 20,
        }

        /// <summary>
        /// 列名
        /// </summary>
        public struct IdxName
        {
            /// <summary> 属性 </summary>
            public const string NO = "NO";
        }

        /// <summary>
        /// 列番号
        /// </summary>
        public enum IdxNo
        {
            No,
        }
    }
}

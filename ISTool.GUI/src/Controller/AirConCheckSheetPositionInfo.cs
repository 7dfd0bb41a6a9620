/*
 * Turns a spreadsheet-style cell reference (column letters plus row digits) into 1-based row and
 * column numbers, tagged with an output category and a name. Equality and hashing use only the
 * category and the name, compared ignoring case, so two instances pointing at different cells
 * still count as equal.
 */
using System;
using System.Text.RegularExpressions;
using System.Linq;

namespace ISTool.GUI.Controller
{
    public class AirConCheckSheetPositionInfo
    {
        public OutputType Type { get; private set; }
        public string Name { get; private set; }
        public string Row { get; private set; }
        public string Column { get; private set; }

        public int RowNumber { get; private set; }
        public int ColumnNumber { get; private set; }

        /// <summary>
        /// Column comes first, so column "AB" with row "12" gives "AB12".
        /// </summary>
        public string Pos
        {
            get
            {
                return $"{Column}{Row}";
            }
        }
        /// <summary>
        /// Column "A" (1) gives 0 and column "AB" (28) gives 27. An invalid column (0) gives -1.
        /// </summary>
        public int ColumnWithZeroBase
        {
            get
            {
                return this.ColumnNumber - 1;
            }
        }
        /// <summary>
        /// A row that failed to parse or a column that is not letters-only leaves the number at 0,
        /// which makes this false.
        /// </summary>
        public bool Valid
        {
            get
            {
                return (this.ColumnNumber > 0 && this.RowNumber > 0);
            }
        }

        /// <summary>
        /// All strings stay null and both numbers stay 0, so an instance built this way is never
        /// Valid.
        /// </summary>
        public AirConCheckSheetPositionInfo()
        {

        }
        public AirConCheckSheetPositionInfo(OutputType type, string name, string row, string column)
        {
            this.Type = type;
            this.Name = name;
            this.Row = row;
            this.Column = column;

            int rtn_row = 0;
            // A non-numeric row leaves RowNumber at 0. A negative row parses, but Valid still
            // rejects it.
            if (int.TryParse(this.Row, out rtn_row))
            {
                this.RowNumber = rtn_row;
            }
            int rtn_col = 0;
            // Only letters-only columns are converted. Each letter becomes 1..26 and is weighted
            // by a power of 26, most significant letter first. For "ab", 'A' gives 1*26 and 'B'
            // gives 2*1, so the column is 28.
            if (Regex.IsMatch(this.Column, @"^[a-zA-Z]+$"))
            {
                var tmplist = this.Column.ToUpper().ToCharArray();
                var len = tmplist.Count();
                var a_char = 'A';
                for (int i = 0; i < len; i++)
                {
                    Int32 tmp = (tmplist[i] - a_char + 1);
                    rtn_col += tmp * (Int32)Math.Pow(26, (len - 1 - i));
                }

                this.ColumnNumber = rtn_col;
            }
        }

        public override bool Equals(object obj)
        {
            var tmp = obj as AirConCheckSheetPositionInfo;
            if (tmp == null)
            {
                return false;
            }

            // Row and Column are not compared, so this matches on category and name only.
            return ((this.Type == tmp.Type) && (string.Compare(this.Name, tmp.Name, true) == 0));
        }
        public override int GetHashCode()
        {
            // Hashes the same fields Equals compares, with case-insensitive hashing of the name,
            // so objects that compare equal also hash equally. A null name is hashed as an empty
            // string.
            return this.Type.GetHashCode() ^ StringComparer.CurrentCultureIgnoreCase.GetHashCode(this.Name ?? "");
        }

        public enum OutputType
        {
            None = 0,
            /// <summary>
            /// 集合Ccタイトル行
            /// </summary>
            ConnectCcTitle,
            /// <summary>
            /// 集合Cc行
            /// </summary>
            ConnectCc,
            /// <summary>
            /// 室内機タイトル行
            /// </summary>
            UnitTitle,
            /// <summary>
            /// 室内機行
            /// </summary>
            Unit,
            /// <summary>
            /// DCタイトル行
            /// </summary>
            DCTitle,
            /// <summary>
            /// DC行
            /// </summary>
            DC,
            /// <summary>
            /// 冷媒圧力タイトル行
            /// </summary>
            MCpTitle,
            /// <summary>
            /// 冷媒圧力行
            /// </summary>
            MCp,
            /// <summary>
            /// 配管温度タイトル行
            /// </summary>
            MCtTitle,
            /// <summary>
            /// 配管温度行
            /// </summary>
            MCt
        }
    }
}

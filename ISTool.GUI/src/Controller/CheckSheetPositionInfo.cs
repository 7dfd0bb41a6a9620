/*
 * Describes one named cell position on a check sheet: an output kind, a name, and an A1-style row
 * and column given as text. The constructor parses the row as a decimal integer and turns the
 * column letters into a one-based number, so Valid is true only when both came out positive.
 * Equality and hashing use only Type and Name, ignoring case under the current culture, so two
 * positions of the same kind and name are equal even when they point at different cells.
 */
using System;
using System.Linq;
using ISTool.GUI.FormData;
using System.Text.RegularExpressions;

namespace ISTool.GUI.Controller
{
    public class CheckSheetPositionInfo
    {
        public OutputType Type { get; private set; }
        public String Name { get; private set; }
        public String Row { get; private set; }
        public String Column { get; private set; }

        public int RowNumber { get; private set; }
        public int ColumnNumber { get; private set; }
        public String Pos { get { return string.Format("{0}{1}", Column, Row); } }
        public int ColumnWithZeroBase { get { return ColumnNumber - 1; } }
        public bool Valid { get { return ColumnNumber > 0 && RowNumber > 0; } }

        public enum OutputType
        {
            None
            , ApportionTitle
            , ApportionValue
            , MeasurementUnit
            , UnitController
            , Unit
        }

        public CheckSheetPositionInfo()
        {
        }
        public CheckSheetPositionInfo(OutputType type, String name, String row, String column)
        {
            this.Type = type;
            this.Name = name;
            this.Row = row;
            this.Column = column;

            var ri = 0;
            if (int.TryParse(this.Row, out ri))
            {
                this.RowNumber = ri;
            }
            var ci = 0;
            // Letters are read as base 26 with A=1: "AB" gives 1*26 + 2 = 28, so
            // ColumnWithZeroBase is 27. A column containing any non-letter leaves ColumnNumber at
            // 0, which makes Valid false.
            if (Regex.IsMatch(Column, @"^[a-zA-Z]+$"))
            {
                var tuneColumn = this.Column.ToUpper().ToCharArray();
                var tuneColumnLength = tuneColumn.Count();
                for (var i = 0; i < tuneColumnLength; i++)
                {
                    var baseChar = 'A';
                    var diff = tuneColumn[i] - baseChar + 1;
                    ci += diff * (int)Math.Pow(26, (tuneColumnLength - 1 - i));
                }
                this.ColumnNumber = ci;
            }
        }
        public override bool Equals(object obj)
        {
            var info = obj as CheckSheetPositionInfo;
            if (info == null)
            {
                return false;
            }
            return Type == info.Type && (string.Compare(Name, info.Name, true) == 0);
        }
        public override int GetHashCode()
        {
            return Type.GetHashCode() ^ StringComparer.CurrentCultureIgnoreCase.GetHashCode(Name);
        }

    }
}

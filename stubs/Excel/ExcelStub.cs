// Stand-in for Excel (the real program is not here; there is no COM under Mono). Found by
// Interaction.CreateObject("Excel.Application") through its ProgId and driven late-bound (dynamic) by
// ISTool's ExcelFileManager: new workbook or one opened from a file, cell values, borders, save as
// SpreadsheetML 2003 XML (any extension), close, quit. Only the members ExcelFileManager reaches are here.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml.Linq;

namespace ExcelStub
{
    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        internal Workbook Active;
        public bool Visible { get; set; }
        public bool DisplayAlerts { get; set; }
        public Workbooks Workbooks { get; }
        public Application() { Workbooks = new Workbooks(this); }
        public object ActiveSheet => Active?.ActiveSheet;
        public RangeIndexer Range => new RangeIndexer(this);
        public void Quit() { Workbooks.List.Clear(); }
    }

    public class RangeIndexer
    {
        private readonly Application m_app;
        internal RangeIndexer(Application app) { m_app = app; }
        public Range this[object cell1, object cell2 = null] => m_app.Active.ActiveSheet.Range(cell1, cell2);
    }

    public class Workbooks
    {
        private readonly Application m_app;
        internal readonly List<Workbook> List = new List<Workbook>();
        internal Workbooks(Application app) { m_app = app; }
        public int Count => List.Count;

        public Workbook Add(object Template = null) => add(new Workbook(m_app, this));

        public Workbook Open(string Filename)
        {
            XNamespace ss = Workbook.SS;
            var doc = XDocument.Load(Filename);
            var styles = doc.Root.Elements(ss + "Styles").Elements(ss + "Style").ToDictionary(s => (string)s.Attribute(ss + "ID"),
                s => s.Descendants(ss + "Border").ToDictionary(b => (string)b.Attribute(ss + "Position"), b => (int)b.Attribute(ss + "Weight")));
            var wb = new Workbook(m_app, this, new List<Worksheet>());
            foreach (var xs in doc.Root.Elements(ss + "Worksheet"))
            {
                var sheet = new Worksheet(wb, (string)xs.Attribute(ss + "Name"));
                wb.List.Add(sheet);
                int r = 0;
                foreach (var xr in xs.Descendants(ss + "Row"))
                {
                    r = (int?)xr.Attribute(ss + "Index") ?? r + 1;
                    int c = 0;
                    foreach (var xc in xr.Elements(ss + "Cell"))
                    {
                        c = (int?)xc.Attribute(ss + "Index") ?? c + 1;
                        var cell = sheet.Cell(r, c);
                        cell.Value = (string)xc.Element(ss + "Data");
                        var st = (string)xc.Attribute(ss + "StyleID");
                        if (st != null && styles.ContainsKey(st)) foreach (var b in styles[st]) cell.Borders[b.Key] = b.Value;
                    }
                }
            }
            wb.ActiveSheet = wb.List[0];
            return add(wb);
        }

        private Workbook add(Workbook wb) { List.Add(wb); m_app.Active = wb; return wb; }
    }

    public class Workbook
    {
        internal const string SS = "urn:schemas-microsoft-com:office:spreadsheet";
        private readonly Application m_app;
        private readonly Workbooks m_books;
        internal readonly List<Worksheet> List;
        internal Worksheet ActiveSheet;

        internal Workbook(Application app, Workbooks books, List<Worksheet> sheets = null)
        {
            m_app = app;
            m_books = books;
            List = sheets ?? new List<Worksheet> { new Worksheet(this, "Sheet1") };
            ActiveSheet = List.FirstOrDefault();
        }

        public Sheets Sheets => new Sheets(this);
        public void Activate() { m_app.Active = this; }
        public void Close(object SaveChanges = null) { m_books.List.Remove(this); if (m_app.Active == this) m_app.Active = m_books.List.LastOrDefault(); }

        /// <summary>Writes SpreadsheetML 2003 XML; cells with borders get one style per border set.</summary>
        public void SaveAs(object Filename, object AccessMode = null)
        {
            XNamespace ss = SS;
            var styles = new Dictionary<string, string>();
            Func<Cell, XAttribute> style = cell =>
            {
                if (cell.Borders.Count == 0) return null;
                var key = string.Join(",", cell.Borders.OrderBy(b => b.Key).Select(b => b.Key + b.Value));
                if (!styles.ContainsKey(key)) styles[key] = "b" + styles.Count;
                return new XAttribute(ss + "StyleID", styles[key]);
            };
            var sheets = List.Select(s => new XElement(ss + "Worksheet", new XAttribute(ss + "Name", s.Name),
                new XElement(ss + "Table", s.m_cells.GroupBy(c => c.Key.Item1).OrderBy(g => g.Key).Select(g =>
                    new XElement(ss + "Row", new XAttribute(ss + "Index", g.Key), g.OrderBy(c => c.Key.Item2).Select(c =>
                        new XElement(ss + "Cell", new XAttribute(ss + "Index", c.Key.Item2), style(c.Value),
                            c.Value.Value == null ? null : new XElement(ss + "Data", new XAttribute(ss + "Type", "String"), c.Value.Value)))))))).ToList();
            var doc = new XDocument(new XProcessingInstruction("mso-application", "progid=\"Excel.Sheet\""),
                new XElement(ss + "Workbook", new XAttribute(XNamespace.Xmlns + "ss", SS),
                    new XElement(ss + "Styles", styles.Select(s => new XElement(ss + "Style", new XAttribute(ss + "ID", s.Value),
                        new XElement(ss + "Borders", s.Key.Split(',').Select(b => new XElement(ss + "Border",
                            new XAttribute(ss + "Position", b.Substring(0, b.Length - 1)), new XAttribute(ss + "LineStyle", "Continuous"),
                            new XAttribute(ss + "Weight", b.Substring(b.Length - 1)))))))),
                    sheets));
            doc.Save(Filename.ToString());
        }
    }

    public class Sheets
    {
        private readonly Workbook m_book;
        internal Sheets(Workbook book) { m_book = book; }
        public Worksheet this[object index] => index is string name ? m_book.List.First(s => s.Name == name) : m_book.List[Convert.ToInt32(index) - 1];
    }

    public class Worksheet
    {
        internal Workbook Book;
        internal readonly Dictionary<Tuple<int, int>, Cell> m_cells = new Dictionary<Tuple<int, int>, Cell>();
        public string Name { get; set; }
        internal Worksheet(Workbook book, string name) { Book = book; Name = name; }
        public int Index => Book.List.IndexOf(this) + 1;
        public void Select() { Book.ActiveSheet = this; }

        internal Cell Cell(int row, int col)
        {
            var key = Tuple.Create(row, col);
            if (!m_cells.TryGetValue(key, out var cell)) m_cells[key] = cell = new Cell();
            return cell;
        }

        public dynamic Cells => new Range(this, 1, 1, 1048576, 16384);
        public Range Range(object cell1, object cell2 = null)
        {
            var a = cell1 as Range ?? parse(cell1.ToString());
            var b = cell2 == null ? a : cell2 as Range ?? parse(cell2.ToString());
            return new Range(this, Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2));
        }

        private Range parse(string addr)
        {
            int i = addr.TakeWhile(char.IsLetter).Count(), col = addr.Substring(0, i).ToUpper().Aggregate(0, (n, ch) => n * 26 + ch - 'A' + 1), row = int.Parse(addr.Substring(i));
            return new Range(this, row, col, row, col);
        }
    }

    internal class Cell
    {
        public string Value;
        public readonly Dictionary<string, int> Borders = new Dictionary<string, int>();
    }

    public class Range : System.Dynamic.DynamicObject
    {
        private readonly Worksheet m_sheet;
        internal readonly int R1, C1, R2, C2;
        internal Range(Worksheet sheet, int r1, int c1, int r2, int c2) { m_sheet = sheet; R1 = r1; C1 = c1; R2 = r2; C2 = c2; }

        /// <summary>range(row, col): the cell at that place counted from the range's top left, as Excel's Item.</summary>
        public override bool TryInvoke(System.Dynamic.InvokeBinder binder, object[] args, out object result)
        {
            int r = R1 + Convert.ToInt32(args[0]) - 1, c = C1 + Convert.ToInt32(args[1]) - 1;
            result = new Range(m_sheet, r, c, r, c);
            return true;
        }
        public void Clear() { foreach (var k in m_sheet.m_cells.Keys.Where(k => k.Item1 >= R1 && k.Item1 <= R2 && k.Item2 >= C1 && k.Item2 <= C2).ToList()) m_sheet.m_cells.Remove(k); }

        public object Value2
        {
            set
            {
                var values = value as object[] ?? new[] { value };
                int i = 0;
                for (int r = R1; r <= R2; r++)
                    for (int c = C1; c <= C2; c++, i++)
                        m_sheet.Cell(r, c).Value = values.Length == 1 ? values[0]?.ToString() : i < values.Length ? values[i]?.ToString() : "#N/A";
            }
        }
        public object WrapText { get; set; }
        public object NumberFormat { get; set; }
        public object HorizontalAlignment { get; set; }
        public Font Font { get; } = new Font();
        public Borders Borders => new Borders(this);

        public void BorderAround(object LineStyle = null, object Weight = null)
        {
            foreach (var edge in new[] { 7, 8, 9, 10 }) Borders[edge].Weight = Weight;
        }

        /// <summary>Sets an edge of the range (7 left, 8 top, 9 bottom, 10 right; 0 = every cell edge) to an XlBorderWeight.</summary>
        internal void SetEdge(int edge, object weight)
        {
            int w = Convert.ToInt32(weight), ssWeight = w == 1 ? 0 : w == 2 ? 1 : w == 4 ? 3 : 2;
            for (int r = R1; r <= R2; r++)
                for (int c = C1; c <= C2; c++)
                {
                    var b = m_sheet.Cell(r, c).Borders;
                    if (edge == 0 || edge == 7 && c == C1) b["Left"] = ssWeight;
                    if (edge == 0 || edge == 8 && r == R1) b["Top"] = ssWeight;
                    if (edge == 0 || edge == 9 && r == R2) b["Bottom"] = ssWeight;
                    if (edge == 0 || edge == 10 && c == C2) b["Right"] = ssWeight;
                }
        }
    }

    public class Font { public object Bold { get; set; } }

    public class Borders
    {
        private readonly Range m_range;
        private readonly int m_edge;
        internal Borders(Range range, int edge = 0) { m_range = range; m_edge = edge; }
        public Borders this[object index] => new Borders(m_range, Convert.ToInt32(index));
        public object LineStyle { get; set; }
        public object Weight { set { m_range.SetEdge(m_edge, value); } }
    }
}

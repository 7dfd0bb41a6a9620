using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 1か月分の日付にピーク・コアタイムパターンを表示するカレンダー (読込日より前の日は選択不可)
    /// </summary>
    public class uctPatternCalendar : UserControl
    {
        private const int HEAD = 2;
        private List<CalendarCellInfo> cells = new List<CalendarCellInfo>();

        public DateTime CalendarMonth { get; private set; } = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);

        public event Action<uctPatternCalendar, int> MouseClickEvent = (c, d) => { };

        public uctPatternCalendar()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
            Size = new Size(224, 176);
        }

        public void Initialize(DateTime loaded, int year, int month, Dictionary<int, CorePatternList> patterns)
        {
            CalendarMonth = new DateTime(year, month, 1);
            int offset = (int)CalendarMonth.DayOfWeek;
            cells = Enumerable.Range(1, DateTime.DaysInMonth(year, month)).Select(day =>
            {
                var date = new DateTime(year, month, day);
                var cell = new CalendarCellInfo(day, date.DayOfWeek, date >= loaded.Date, (offset + day - 1) % 7, (offset + day - 1) / 7 + HEAD);
                CorePatternList p;
                if (patterns.TryGetValue(day, out p)) cell.Pattern = p;
                return cell;
            }).ToList();
            Invalidate();
        }

        public void AddPattern(int day, CorePatternList pattern)
        {
            foreach (var c in cells.Where(c => c.Day == day)) c.Pattern = pattern;
            Invalidate();
        }

        public void Clear()
        {
            cells.ForEach(c => c.Pattern = CorePatternList.None);
            Invalidate();
        }

        private Size cellSize { get { return new Size(ClientSize.Width / 7, ClientSize.Height / (HEAD + 6)); } }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var cs = cellSize;
            var cell = cells.FirstOrDefault(c => c.X == e.X / cs.Width && c.Y == e.Y / cs.Height);
            if (cell != null && cell.Enabled) MouseClickEvent(this, cell.Day);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var cs = cellSize;
            var center = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };
            g.DrawString(CalendarMonth.ToString("yyyy/MM"), Font, Brushes.Black, new Rectangle(0, 0, cs.Width * 7, cs.Height), center);
            for (int i = 0; i < 7; i++)
                g.DrawString(((DayOfWeek)i).ToString().Substring(0, 2), Font, Brushes.Black, new Rectangle(i * cs.Width, cs.Height, cs.Width, cs.Height), center);
            foreach (var c in cells)
            {
                var r = new Rectangle(c.X * cs.Width, c.Y * cs.Height, cs.Width - 1, cs.Height - 1);
                g.FillRectangle(c.Enabled ? Brushes.White : Brushes.LightGray, r);
                g.DrawRectangle(Pens.Silver, r);
                string text = c.Pattern == CorePatternList.None ? c.Day.ToString() : c.Day + " " + c.Pattern.ToString().Replace("Pattern", "");
                g.DrawString(text, Font, c.DayOfWeek == DayOfWeek.Sunday ? Brushes.Red : Brushes.Black, r, center);
            }
        }
    }
}

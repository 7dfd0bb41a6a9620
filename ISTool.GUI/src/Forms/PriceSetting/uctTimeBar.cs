using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 24時間のピーク・コアタイム帯 (開始時刻と種別のみ保持し、帯は次の開始まで続く)
    /// </summary>
    public class uctTimeBar : Control
    {
        /// <summary>1日に設定できる帯の数</summary>
        public const int MAX_TIMEZONE = 20;
        private const int DAY = 24 * 60;

        private static readonly Dictionary<CoreTimeKindList, Color> colors = new Dictionary<CoreTimeKindList, Color>
        {
            { CoreTimeKindList.Pattern1, Color.FromArgb(128, 255, 255) }, { CoreTimeKindList.Pattern2, Color.FromArgb(128, 255, 128) },
            { CoreTimeKindList.Pattern3, Color.FromArgb(255, 255, 128) }, { CoreTimeKindList.Pattern4, Color.FromArgb(255, 192, 128) },
            { CoreTimeKindList.Pattern5, Color.FromArgb(255, 128, 128) },
        };

        /// <summary>開始分 → 種別</summary>
        private SortedDictionary<int, CoreTimeKindList> starts = new SortedDictionary<int, CoreTimeKindList>();

        public uctTimeBar()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
            Size = new Size(480, 24);
        }

        public IEnumerable<CoreTimeSetting> GetSettings()
        {
            return starts.Select(kv => new CoreTimeSetting { StartHour = kv.Key / 60, StartMinute = kv.Key % 60, TimeKind = kv.Value }).ToList();
        }

        public void SetSettings(IEnumerable<CoreTimeSetting> settings)
        {
            starts = new SortedDictionary<int, CoreTimeKindList>();
            foreach (var s in settings) starts[s.StartHour * 60 + s.StartMinute] = s.TimeKind;
            Invalidate();
        }

        /// <summary>指定分を含む帯 (開始・終了分、種別。帯の前の空きは種別 None)</summary>
        public void GetZone(int minute, out int start, out int end, out CoreTimeKindList kind)
        {
            var before = starts.Keys.Where(k => k <= minute).ToList();
            start = before.Count > 0 ? before.Last() : 0;
            kind = before.Count > 0 ? starts[start] : CoreTimeKindList.None;
            end = starts.Keys.Where(k => k > minute).DefaultIfEmpty(DAY).First();
        }

        private SortedDictionary<int, CoreTimeKindList> applied(int s, int e, CoreTimeKindList kind)
        {
            var res = new SortedDictionary<int, CoreTimeKindList>(starts);
            if (e < DAY)
            {
                int zs, ze; CoreTimeKindList atEnd;
                GetZone(e, out zs, out ze, out atEnd);
                if (atEnd != CoreTimeKindList.None) res[e] = atEnd;
            }
            foreach (var k in res.Keys.Where(k => k >= s && k < e).ToList()) res.Remove(k);
            res[s] = kind;
            return res;
        }

        /// <summary>帯を追加した結果が上限を超えないか</summary>
        public bool CanAddTimeZone(int sh, int sm, int eh, int em, CoreTimeKindList kind)
        {
            return applied(sh * 60 + sm, eh * 60 + em, kind).Count <= MAX_TIMEZONE;
        }

        /// <summary>帯を設定 (oldStart 指定時は元の帯の開始を除いてから)</summary>
        public void SetTimeZone(int? oldStart, int sh, int sm, int eh, int em, CoreTimeKindList kind)
        {
            if (oldStart.HasValue) starts.Remove(oldStart.Value);
            starts = applied(sh * 60 + sm, eh * 60 + em, kind);
            Invalidate();
        }

        public int MinuteAt(int x)
        {
            return Math.Max(0, Math.Min(DAY - 1, x * DAY / Math.Max(1, ClientSize.Width)));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            int w = ClientSize.Width, h = ClientSize.Height;
            var keys = starts.Keys.ToList();
            for (int i = 0; i < keys.Count; i++)
            {
                int x1 = keys[i] * w / DAY, x2 = (i + 1 < keys.Count ? keys[i + 1] : DAY) * w / DAY;
                Color c;
                using (var b = new SolidBrush(colors.TryGetValue(starts[keys[i]], out c) ? c : Color.LightGray)) g.FillRectangle(b, x1, 0, x2 - x1, h);
            }
            for (int hour = 0; hour <= 24; hour++)
            {
                int x = Math.Min(w - 1, hour * w / 24);
                g.DrawLine(Pens.Gray, x, hour % 6 == 0 ? 0 : h * 2 / 3, x, h);
            }
            g.DrawRectangle(Pens.Black, 0, 0, w - 1, h - 1);
        }
    }
}

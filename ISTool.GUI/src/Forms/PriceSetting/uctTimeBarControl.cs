using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// 見出し付きの時間帯バー。帯 (または空き) のクリックで OnTimeBarSelected を通知し、取消されなければ値を反映する。
    /// </summary>
    public class uctTimeBarControl : UserControl
    {
        private readonly Label lblCaption = new Label { Dock = DockStyle.Left, Width = 60, TextAlign = ContentAlignment.MiddleLeft };

        public uctTimeBar TimeBar { get; private set; } = new uctTimeBar { Dock = DockStyle.Fill };

        public string Caption { get { return lblCaption.Text; } set { lblCaption.Text = value; } }

        public event EventHandler<TimeBarSelectedEventArgs> OnTimeBarSelected = delegate { };

        public uctTimeBarControl()
        {
            Size = new Size(560, 28);
            Padding = new Padding(0, 2, 0, 2);
            Controls.Add(TimeBar);
            Controls.Add(lblCaption);
            TimeBar.MouseClick += timeBar_MouseClick;
        }

        public void dispData(CoreTimeSettingList list)
        {
            TimeBar.SetSettings(list.CoreTimeSettings);
        }

        public void saveData(CoreTimeSettingList list)
        {
            list.ClearSetting();
            foreach (var s in TimeBar.GetSettings()) list.AddSetting(s);
        }

        public void copyData(uctTimeBarControl src)
        {
            TimeBar.SetSettings(src.TimeBar.GetSettings());
        }

        private void timeBar_MouseClick(object sender, MouseEventArgs e)
        {
            int start, end;
            CoreTimeKindList kind;
            TimeBar.GetZone(TimeBar.MinuteAt(e.X), out start, out end, out kind);
            bool isAdd = kind == CoreTimeKindList.None;
            var args = new TimeBarSelectedEventArgs
            {
                IsAdd = isAdd, StartHour = start / 60, StartMinute = start % 60, EndHour = end / 60, EndMinute = end % 60,
                TimeKind = isAdd ? CoreTimeKindList.Pattern1 : kind
            };
            OnTimeBarSelected(this, args);
            if (args.Cancel) return;
            TimeBar.SetTimeZone(isAdd ? (int?)null : start, args.StartHour, args.StartMinute, args.EndHour, args.EndMinute, args.TimeKind);
        }

        public class TimeBarSelectedEventArgs : CancelEventArgs
        {
            public bool IsAdd { get; set; }
            public int StartHour { get; set; }
            public int StartMinute { get; set; }
            public int EndHour { get; set; }
            public int EndMinute { get; set; }
            public CoreTimeKindList TimeKind { get; set; }
        }
    }
}

using System;
using System.Drawing;
using System.Windows.Forms;
using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.GUI.Forms.PriceSetting
{
    /// <summary>
    /// ピーク・コアタイム帯の時刻と種別の入力ダイアログ。OK は OKButtonClickEvent を通知するだけで、受けた側が DialogResult を決める。
    /// </summary>
    public class dlgPriceTimeZoneSetting : Form
    {
        public delegate void OKButtonClickEventHandler(dlgPriceTimeZoneSetting sender);

        public event OKButtonClickEventHandler OKButtonClickEvent;

        private readonly uctInputTime uctStartTime = new uctInputTime { Location = new Point(10, 10) };
        private readonly uctInputTime uctEndTime = new uctInputTime { Location = new Point(10, 10) };
        private readonly uctPriceUnitLegend uctLegend = new uctPriceUnitLegend { Location = new Point(10, 10), IsSelectable = true };

        public int? StartHour { get { return uctStartTime.Hour; } }
        public int? StartMinute { get { return uctStartTime.Minute; } }
        public int? EndHour { get { return uctEndTime.Hour; } }
        public int? EndMinute { get { return uctEndTime.Minute; } }
        public CoreTimeKindList CoreTimeKind { get { return uctLegend.CoreTimeKind; } }

        public dlgPriceTimeZoneSetting()
        {
            uctEndTime.Top = uctStartTime.Bottom + 6;
            uctLegend.Top = uctEndTime.Bottom + 10;
            var buttons = DialogLayout.Setup(this, "Time zone", Math.Max(360, uctLegend.Right + 10), uctLegend.Bottom + 6);
            buttons[0].DialogResult = DialogResult.None;
            buttons[0].Click += (s, e) => OKButtonClickEvent?.Invoke(this);
            uctStartTime.Title = "Start";
            uctStartTime.MaxHour = 23;
            uctEndTime.Title = "End";
            uctEndTime.MaxHour = 24;
            Controls.AddRange(new Control[] { uctStartTime, uctEndTime, uctLegend });
        }

        public void SetFocusToStartTime(bool hour) { uctStartTime.SetFocus(hour); }

        public void SetFocusToEndTime(bool hour) { uctEndTime.SetFocus(hour); }

        public DialogResult ShowDialog(IWin32Window owner, int sh, int sm, int eh, int em, CoreTimeKindList kind)
        {
            uctStartTime.Hour = sh;
            uctStartTime.Minute = sm;
            uctEndTime.Hour = eh;
            uctEndTime.Minute = em;
            uctLegend.CoreTimeKind = kind == CoreTimeKindList.None ? CoreTimeKindList.Pattern1 : kind;
            return ShowDialog(owner);
        }
    }
}

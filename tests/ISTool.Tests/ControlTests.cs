using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms.AutoChangeOver;
using ISTool.GUI.Forms.Controls;
using ISTool.GUI.Forms.FloorSetting;
using ISTool.GUI.Forms.PriceSetting;
using Xunit;
using static ISTool.GUI.FormData.PriceSettingData;

namespace ISTool.Tests
{
    public class ControlTests
    {
        private static uctSelectNo grid(uctSelectNo.SelectionModes mode, uctSelectNo.SelectionTypes type = uctSelectNo.SelectionTypes.Standard)
        {
            var s = new uctSelectNo { NoFrom = 1, NoTo = 5, SelectionMode = mode, SelectionType = type };
            s.SetEnableChecker(no => no != 5);
            return s;
        }

        private static void click(uctSelectNo s, int no)
        {
            var lbl = s.Controls[0].Controls.OfType<uctSelectionLabel>().Single(l => l.Item == no);
            typeof(Control).GetMethod("OnClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(lbl, new object[] { EventArgs.Empty });
        }

        [Fact]
        public void Toggle_SelectsSeveral_DeselectsOnSecondClick_SkipsDisabled()
        {
            var s = grid(uctSelectNo.SelectionModes.Toggle);
            click(s, 1); click(s, 3); click(s, 5);
            Assert.Equal(new[] { 1, 3 }, s.GetSelected());
            click(s, 1);
            Assert.Equal(new[] { 3 }, s.GetSelected());
        }

        [Fact]
        public void Exchange_KeepsOne_AndFrameType()
        {
            var s = grid(uctSelectNo.SelectionModes.Exchange);
            click(s, 1); click(s, 2); click(s, 2);
            Assert.Equal(new[] { 2 }, s.GetSelected());
            var f = grid(uctSelectNo.SelectionModes.Exchange, uctSelectNo.SelectionTypes.Frame);
            f.SetSelected(4);
            click(f, 1); click(f, 3);
            Assert.Equal(new[] { 3 }, f.GetFramed());
            Assert.Equal(new[] { 4 }, f.GetSelected());
        }

        [Fact]
        public void ItemSelecting_CancelVetoes_DeselectingSeesNumber()
        {
            var s = grid(uctSelectNo.SelectionModes.Toggle);
            s.OnItemSelecting += (o, e) => e.Cancel = e.SelectedNo == 2;
            int deselected = 0;
            s.OnItemDeselecting += (o, e) => { deselected = e.SelectedNo; e.Cancel = true; };
            click(s, 2); click(s, 3); click(s, 3);
            Assert.Equal(new[] { 3 }, s.GetSelected());
            Assert.Equal(3, deselected);
        }

        [Fact]
        public void TimeBar_ZoneSplitsBand_AndRefusesOverLimit()
        {
            var bar = new uctTimeBar();
            bar.SetTimeZone(null, 8, 0, 24, 0, CoreTimeKindList.Pattern1);
            bar.SetTimeZone(null, 13, 0, 16, 30, CoreTimeKindList.Pattern3);
            Assert.Equal(new[] { "8:0 Pattern1", "13:0 Pattern3", "16:30 Pattern1" },
                bar.GetSettings().Select(c => $"{c.StartHour}:{c.StartMinute} {c.TimeKind}"));
            bar.GetZone(14 * 60, out int s, out int e, out var kind);
            Assert.Equal((780, 990, CoreTimeKindList.Pattern3), (s, e, kind));
            for (int h = 0; h < 17; h++) bar.SetTimeZone(null, h, 0, h, 30, CoreTimeKindList.Pattern2);
            Assert.False(bar.CanAddTimeZone(20, 0, 20, 30, CoreTimeKindList.Pattern4));
        }

        [Fact]
        public void FloorNumberDialog_TakesTypedNumber()
        {
            using (var dlg = new dlgSetFloorNum(10))
            {
                dlg.FloorNum = 0;
                dlg.Show();
                dlg.Controls.OfType<uctIntegerUpDown>().Single().Controls.OfType<TextBox>().Single().Text = "2";
                Assert.Equal(2, dlg.FloorNum);
            }
        }

        private static ChangeOverData.ChangeOverInfo changeOver(Dictionary<int, int> groups)
        {
            var m = new CcModel.CcData(CcModel.CountryList.OTHER);
            var cc = m.AddParentCC(CcModel.CcKind.AE200_UseMnet, 1);
            cc.AutoChangeOver.AddGroupByWeightCode(1, groups);
            cc.AutoChangeOver.Settings.Single().ChangeMode = CcModel.ChangeoverMode.RepGroup;
            var d = new ChangeOverData(m);
            d.LoadFromModel(cc.ID);
            return d.GetChangeOverInfo(1);
        }

        [Fact]
        public void ChangeOverRow_RepGroupNotInList_FallsBackToFirstGroup()
        {
            var info = changeOver(new Dictionary<int, int> { { 5, 100 }, { 6, 30 } });
            using (var row = new uctAutoChangeOver(1))
            using (var f = new Form { Controls = { row } })
            {
                f.Show();
                row.UpdateDisplay(info);
                info.RepGroupNo = 9;
                row.UpdateDisplay(info);
                row.UpdateFormdata();
                Assert.Equal(5, info.RepGroupNo);
            }
        }

        [Fact]
        public void ChangeOverRow_RepGroupWithNoGroups_KeepsItsGroupNo()
        {
            var info = changeOver(new Dictionary<int, int>());
            info.RepGroupNo = 3;
            using (var row = new uctAutoChangeOver(1))
            using (var f = new Form { Controls = { row } })
            {
                f.Show();
                row.UpdateDisplay(info);
                row.UpdateFormdata();
                Assert.Equal(3, info.RepGroupNo);
            }
        }

        [Fact]
        public void WebFloorLayout_OpensOnTopFloor()
        {
            var model = new ISTool.GUI.Controller.ctlModel();
            var cc = model.DataModel.AddParentCC(CcModel.CcKind.AE200_UseMnet, 1);
            for (int no = 1; no <= 3; no++) cc.WebFloor.UpdateFloorLevel(no, CcModel.FloorLevel.FloorTypeList.Layout1x1, no + "F", "");
            using (var frm = new frmWebFloorLayout())
            using (var f = new Form { Controls = { frm } })
            {
                f.Show();
                frm.UpdateDisplay(model);
                Assert.Equal(3, ((ComboBox)frm.Controls.Find("cmbSelLevel", true).Single()).SelectedValue);
            }
        }
    }
}

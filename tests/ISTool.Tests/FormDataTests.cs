using System;
using System.Collections.Generic;
using System.Linq;
using CcModel;
using ISTool.GUI.Data;
using ISTool.GUI.FormData;
using Xunit;

namespace ISTool.Tests
{
    public class FormDataTests
    {
        private static CcData model(out CC cc)
        {
            var m = new CcData(CountryList.OTHER);
            cc = m.AddParentCC(CcKind.AE200_UseMnet, 1);
            return m;
        }

        [Fact]
        public void IndoorModelLists_LoadFromProgramFolder()
        {
            string cwd = Environment.CurrentDirectory;
            // as Program.Main sets it
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
            try
            {
                KisyuModel.ReadData();
                KisyuData.ReadData();
            }
            finally { Environment.CurrentDirectory = cwd; }
            Assert.NotEqual(0, KisyuModel.KisyuModelDataTable.Rows.Count);
            Assert.NotEqual(0, KisyuData.KisyuDataTable.Rows.Count);
        }

        [Fact]
        public void BaseSystem_LoadChangeSave_MapsByNameNotOrder()
        {
            var m = model(out var cc);
            cc.SystemData.Occupancy = SystemData.OccupancyList.Off;
            cc.SystemData.RoomTemp = SystemData.RoomTempList.Hide;
            var d = new BaseSystemData(m);
            d.LoadFromModel(cc.ID);
            Assert.Equal(BaseSystemData.OccupancyList.Off, d.Occupancy);
            Assert.Equal(BaseSystemData.RoomTempList.Hide, d.RoomTemp);
            Assert.False(d.IsDataChanged());
            d.Name = "Hall";
            d.Brightness = BaseSystemData.BrightnessList.DarkOnly;
            d.RoomTempLCD = BaseSystemData.RoomTempList.SetTemp;
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.Equal("Hall", cc.SystemData.Name);
            Assert.Equal(SystemData.BrightnessList.DarkOnly, cc.SystemData.Brightness);
            Assert.Equal(GuiData.RoomTempList.SetTemp, cc.GuiData.RoomTemp);
            Assert.False(d.IsDataChanged());
        }

        [Fact]
        public void Composition_AddKindIpSave_AndCountLimit()
        {
            var m = model(out var cc);
            cc.SystemData.IPAddress = "127.0.0.140";
            Assert.Equal("127.0.0.140", cc.GetConnectionIpAddr().ToString());
            var d = new CompositionData(m);
            d.LoadFromModel();
            Assert.True(d.IsExistData(1, 0));
            d.SetIPAdrs(1, 0, "127.0.0.147");
            d.AddCCList(2, 0);
            d.SetCCKind(2, 0, CCKindList.AE200_NotUse);
            d.AddCCList(2, 1);
            d.SetIPAdrs(2, 1, "127.0.0.2");
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.Equal(CcKind.AE200_NotuseMnet, m.FindCC(2).Kind);
            Assert.Equal("127.0.0.2", m.FindCC(2, 1).SystemData.IPAddress);
            // a later request goes to the applied address
            Assert.Equal("127.0.0.147", cc.GetConnectionIpAddr().ToString());
            d.DelCCList(2, 0);
            Assert.False(d.IsExistData(2, 1));
            d.SaveToModel();
            Assert.Equal(new[] { cc }, m.CCs);
            for (int no = 3; !d.IsMaxCnt(); no++) d.AddCCList(no, 0);
            Assert.Equal(CompositionData.CC_MAX, Enumerable.Range(1, 45).Count(n => d.IsExistData(n, 0)));
            Assert.False(d.CanChangeKind(45, CCKindList.EW50));
        }

        private static CcData groupModel(out CC cc)
        {
            var m = model(out cc);
            var ic1 = cc.Units.Add(typeof(IC), 1);
            cc.Units.Add(typeof(IC), 2);
            cc.Group.AddUnit(1, "G1", 1, new List<Unit> { ic1 });
            cc.Group.AddUnit(2, "", 44, new List<Unit> { cc.Units.Add(typeof(CH), 3) });
            return m;
        }

        [Fact]
        public void Group_LoadCheckSave()
        {
            var m = groupModel(out var cc);
            var d = new GroupData(m);
            d.LoadFromModel(cc.ID);
            var g1 = d.GetGroupInfo(1);
            Assert.Equal(new[] { 1 }, g1.GetIndoorAdrs().Keys);
            Assert.Equal(GroupData.SelModelList.CH, d.GetGroupInfo(2).SelModel);
            Assert.False(d.IsEnableIndoorAdr(4, 1, false));
            Assert.True(d.IsEnableIndoorAdr(4, 2, false));
            Assert.False(d.IsDataChanged());
            var g4 = d.GetGroupInfo(4);
            g4.SetIndoorAdrs(GroupData.SelModelList.IC, 1, 2, 0, new SortedDictionary<int, List<int>> { { 2, null } });
            g4.SetRCAdrs(new List<int> { 101 });
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            var saved = cc.Group.GetUnitGroup(4);
            Assert.Equal(new[] { 2 }, saved.IndoorUnits.Select(u => u.Address));
            Assert.Equal(new[] { 101 }, saved.RcUnits.Select(u => u.Address));
            Assert.False(d.IsDataChanged());
        }

        [Fact]
        public void Group_OverMaxRefusedAndTrimmed()
        {
            var m = groupModel(out var cc);
            var d = new GroupData(m);
            d.LoadFromModel(cc.ID);
            var adrs = new SortedDictionary<int, List<int>>(Enumerable.Range(10, 17).ToDictionary(a => a, a => (List<int>)null));
            d.GetGroupInfo(5).SetIndoorAdrs(GroupData.SelModelList.IC, 1, 2, 0, adrs);
            Assert.True(d.IsErrAdrs(out var err));
            Assert.Equal(new[] { 5 }, err);
            d.DelOverAdrs(err);
            Assert.Equal(16, d.GetGroupInfo(5).GetIndoorAdrs().Count);
            Assert.False(d.IsErrAdrs(out err));
        }

        [Fact]
        public void Block_RefusesUnarrangeableGroup_SavesRest()
        {
            var m = groupModel(out var cc);
            var d = new BlockData(m);
            d.LoadFromModel(cc.ID);
            Assert.True(d.CheckEnableGroup(1, 1));
            Assert.False(d.CheckEnableGroup(1, 2));
            var b = d.GetBlockInfo(3);
            b.Groups = new List<int> { 1, 2 };
            b.BlockName = "B3";
            Assert.True(d.IsDataChanged());
            Assert.True(d.IsErrBlock(out var err));
            Assert.Equal(new[] { 2 }, err[3]);
            d.DelGroup(err);
            d.SaveToModel();
            Assert.Equal("B3", cc.Block.Get(3).Name);
            Assert.Equal(new[] { 1 }, cc.Block.Get(3).Groups.Select(g => g.GroupNo));
            d.LoadFromGroupModel();
            Assert.Equal("G1", d.GetBlockName(1, true));
            Assert.Empty(d.GetBlockInfo(2).Groups);
        }

        [Fact]
        public void ChangeOver_LoadChangeSave()
        {
            var m = model(out var cc);
            cc.AutoChangeOver.AddGroupByWeightCode(1, new Dictionary<int, int> { { 5, 100 }, { 6, 30 } });
            var d = new ChangeOverData(m);
            d.LoadFromModel(cc.ID);
            Assert.Null(d.GetChangeOverInfo(2));
            var info = d.GetChangeOverInfo(1);
            Assert.Equal(ChangeOverData.ChangeOverInfo.ChangeModeList.RepGroup, info.ChangeMode);
            Assert.Equal(new[] { 5, 6 }, info.GroupList);
            Assert.False(d.IsDataChanged());
            info.ChangeMode = ChangeOverData.ChangeOverInfo.ChangeModeList.Auto;
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.Equal(ChangeoverMode.Auto, cc.AutoChangeOver.Settings.Single().ChangeMode);
            // the weight codes the sender and the changes-only comparison read: no representative (100) left
            Assert.Equal(new Dictionary<int, int> { { 5, 0 }, { 6, 30 } }, cc.AutoChangeOver.Settings.Single().Groups);
            info.ChangeMode = ChangeOverData.ChangeOverInfo.ChangeModeList.RepGroup;
            info.RepGroupNo = 6;
            d.SaveToModel();
            Assert.Equal(new Dictionary<int, int> { { 5, 0 }, { 6, 100 } }, cc.AutoChangeOver.Settings.Single().Groups);
        }

        [Fact]
        public void Indoor_SaveKeepsUnitWithoutCapacity()
        {
            var m = model(out _);
            var sub = m.AddSubCC(1, 1);
            var dc = sub.Units.Add(typeof(DC), 2);
            dc.ModelName = "DC-1";
            sub.RefSystem.Add((OutdoorUnit)sub.Units.Add(typeof(OC), 51), new[] { sub.Units.Add(typeof(IC), 1), dc });
            var d = new IndoorData(m);
            d.LoadFromModel(sub.ID);
            d.SetIndoorData(new List<int> { 1 }, "IC-1", 2.8m, 0.03m, 0);
            d.SaveToModel();
            Assert.Equal(0.03m, ((IC)sub.Units[1]).FanPowerConsumption);
            Assert.Equal("DC-1", dc.ModelName);
        }

        [Fact]
        public void MCtChannel_SensorMappingAndValue()
        {
            var m = model(out var cc);
            var ch = ((MCt)cc.Units.Add(typeof(MCt), 60)).GetChannel(1) as MCtCh;
            ch.Sensor = MCtCh.SensorType.Humid;
            var d = new MCtChannelData(1);
            d.LoadFromModel(ch);
            Assert.Equal(MCtSensorType.Humidity, d.SensorType);
            d.SensorType = MCtSensorType.Temperature;
            Assert.False(d.Compare(new MCtChannelData(1)));
            d.SaveToModel(ch);
            Assert.Equal(MCtCh.SensorType.Temp, ch.Sensor);
            ch.CurrentValue = 20.5m;
            d.LoadSensorValue(ch);
            Assert.Null(d.CurrentValue);
            ch.MonitorOffset = 1m;
            d.LoadSensorValue(ch);
            Assert.Equal(21.5m, d.CurrentValue);
        }

        [Fact]
        public void InterLockLC_CheckAndSave()
        {
            var m = groupModel(out var cc);
            cc.Units.Add(typeof(LC), 20);
            var d = new InterLockLCData(m);
            d.LoadFromModel(cc.ID);
            var row = d.GetInfo(1);
            row.LCAdr = 20;
            Assert.False(d.IsEnableICAdr(1, 2));
            Assert.True(d.IsEnableICAdr(1, 1));
            row.ICAdrs = new List<int> { 1 };
            Assert.False(d.IsEnableLCAdr(2, 20));
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.Equal(new[] { 1 }, cc.InterlockLc.GetSettingByOutAddress(20).InterlockInUnits.Select(u => u.Address));
        }
            [Fact]
        public void PriceSetting_WeeklySaved_DatePatternsCapped()
        {
            var m = model(out var cc);
            var d = new PriceSettingData(m, new System.DateTime(2026, 12, 1));
            d.LoadFromModel(cc.ID);
            Assert.False(d.IsDataChanged());
            d.WeeklyNormalCoreTimeSetting.TypedCoreTimeSettings[PriceSettingData.CoreWeekdayList.Monday]
                .AddSetting(new PriceSettingData.CoreTimeSetting { TimeKind = PriceSettingData.CoreTimeKindList.Pattern2, StartHour = 9 });
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.False(d.IsDataChanged());
            var day = new System.DateTime(2026, 12, 1);
            for (int i = 0; i < PriceSettingData.MAX_PATTERN_NUM; i++, day = day.AddDays(1))
                Assert.True(d.YearCoreDateList.AddSetting(PriceSettingData.CorePatternList.PatternA, day.Year, day.Month, day.Day));
            Assert.False(d.YearCoreDateList.AddSetting(PriceSettingData.CorePatternList.PatternB, day.Year, day.Month, day.Day));
        }

        [Fact]
        public void MeasureSetting_EnabledOnlyWithMeterConnected()
        {
            var m = new CcData(CountryList.OTHER);
            var cc = m.AddParentCC(CcKind.AE200_Account, 2);
            ((MCp)m.AddSubCC(2, 1).Units.Add(typeof(MCp), 30)).GetChannel(1).Name = "Meter B";
            var d = new MeasureSettingData(m);
            d.LoadFromModel(cc.ID);
            cc.Charge.ApportionSetting.MeterConnection = ApportionSetting.MeterConnectionList.Use;
            Assert.True(d.IsEnableSetting);
            cc.Charge.ApportionSetting.MeterConnection = ApportionSetting.MeterConnectionList.NotUse;
            Assert.False(d.IsEnableSetting);
            // the meter's row, filled before the screen shows it, shows its channels
            var row = new ISTool.GUI.Forms.MeasureSetting.uctMeasureUnitSetting(1) { Visible = false };
            row.DispData(d.MCpUnitDatas.Single());
            System.Func<System.Windows.Forms.Control, IEnumerable<System.Windows.Forms.Control>> all = null;
            all = c => c.Controls.Cast<System.Windows.Forms.Control>().SelectMany(x => all(x).Concat(new[] { x }));
            Assert.Contains(all(row), c => c.Text == "Meter B");
        }

        [Fact]
        public void AccountBase_SaveSetsAocModeFromOcMode()
        {
            var m = model(out var cc);
            var d = new AccountBaseData(m);
            d.LoadFromModel(cc.ID);
            d.OcMode = AccountBaseData.OcModeList.ThermoOn;
            d.MeterWarningCount = 3;
            Assert.True(d.IsDataChanged());
            d.SaveToModel();
            Assert.Equal(ApportionSetting.AocModeList.ThermoOn, cc.Charge.ApportionSetting.AocMode);
            Assert.Equal(3, cc.Charge.ApportionSetting.MeterWarningCount);
            Assert.False(d.IsDataChanged());
        }

        [Fact]
        public void EnergyBlock_UnitsMovedToAnotherSubController_CountAsChanged()
        {
            var m = model(out var cc);
            m.AddSubCC(1, 1).Units.Add(typeof(FU), 10);
            cc.EnergyBlock.Add(1, (IUnitEnergyBlock)cc.Units.Add(typeof(FU), 10));
            var d = new EnergyBlockData(m);
            d.LoadFromModel(cc.ID);
            Assert.False(d.IsDataChanged());
            d.GetEneBlockInfo(1).SetFus(new Dictionary<int, List<int>> { { 1, new List<int> { 10 } } });
            Assert.True(d.IsDataChanged());
        }

        [Fact]
        public void MeasureSetting_DeletingAnInvalidAddress_KeepsTheChannelsOtherAddresses()
        {
            var m = new CcData(CountryList.OTHER);
            var cc = m.AddParentCC(CcKind.AE200_Account, 2);
            var sub1 = m.AddSubCC(2, 1);
            var sub2 = m.AddSubCC(2, 2);
            var ch = ((MCp)sub1.Units.Add(typeof(MCp), 30)).GetChannel(1);
            ch.Unit = MCpCh.UnitType.kWh;
            var ic = sub2.Units.Add(typeof(IC), 1);
            cc.Charge.MeterConnection.AddIcConnection(ch, new[] { sub1.Units.Add(typeof(AIC), 1), ic });
            cc.Charge.ApportionSetting.ACtrlPowerType = ApportionSetting.ACtrlPowerTypeList.OutDoorTemp;
            var d = new MeasureSettingData(m);
            d.LoadFromModel(cc.ID);
            Assert.True(d.IsErrAdrs(out var err));
            d.DelErrorAdrs(err);
            d.SaveToModel();
            Assert.Equal(new[] { ic }, cc.Charge.MeterConnection.Get(ch)?.Units);
        }

        [Fact]
        public void Auth_ParentLoginOfController1_SavedWhenController1IsNotATarget()
        {
            var m = model(out var cc1);
            var cc2 = m.AddParentCC(CcKind.AE200_UseMnet, 2);
            var auth = new ISTool.GUI.Controller.AuthInfoManager();
            auth.RenewScComposition(m.CCs);
            auth.GetAuthData(cc1.ID).UserID = "maintenance";
            // on a small stack of its own, where an endless recursion soon ends (on the test thread it hangs the run under Mono)
            var save = new System.Threading.Thread(() => auth.SaveToModel(new[] { cc2 }), 256 * 1024);
            save.Start();
            save.Join();
            Assert.Equal("maintenance", cc2.UserAuth.UserID);
        }
    }
}

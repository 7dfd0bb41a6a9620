using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
using ISTool.GUI.FormData;
using ISTool.GUI.Forms;
using ISTool.GUI.Interfaces;
using Xunit;

namespace ISToolStart.Tests
{
    public class StartTests
    {
        // Windows Forms wants an STA thread.
        static void Sta(Action a)
        {
            Exception err = null;
            var t = new Thread(() => { try { a(); } catch (Exception e) { err = e; } });
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            t.Join();
            if (err != null) throw new Exception("in STA thread", err);
        }

        [Fact]
        public void FunctionManager_ComposesLibraryExportFromProgramFolder()
        {
            IFunctionManager fm = FunctionManager.Instance;
            Assert.Same(fm, FunctionManager.Instance);
            Assert.IsAssignableFrom<IFunc_OperateFile>(fm.CreateFunction(Functions.LoadSettingFile));
            Assert.IsAssignableFrom<IFunc_OperateFile>(fm.CreateFunction(Functions.SaveSettingFile));
            fm.LogLevel = LogLevel.None;
        }

        /// <summary>
        /// A site with data on every screen: M-NET controller 1 (sub 1-1) and Apportion controller 2 (sub 2-1).
        /// </summary>
        static void FillSite(CcData data)
        {
            CC cc = data.AddParentCC(CcKind.AE200_UseMnet, 1);
            cc.SystemData.Name = "Site A";
            cc.SystemData.IPAddress = "127.0.0.2";
            data.AddSubCC(1, 1).SystemData.IPAddress = "127.0.0.3";
            var ics = Enumerable.Range(1, 4).Select(a => cc.Units.Add(typeof(IC), a)).ToList();
            cc.Group.AddUnit(1, "Office 1", 2, ics.Take(2).Concat(new[] { cc.Units.Add(typeof(RC), 101), cc.Units.Add(typeof(AHC), 201) }).ToList());
            cc.Group.AddUnit(2, "Office 2", 3, ics.Skip(2).ToList());
            cc.Block.Add(1, cc.Group.Get(1));
            cc.Block.SetBlockName(1, "Block 1");
            cc.RefSystem.Add((OutdoorUnit)cc.Units.Add(typeof(OC), 51), ics);
            var il = cc.InterlockCtrl.Add(1);
            il.IsActive = true;
            il.InputCond1 = InterlockCtrl.InputCondList.AnyOn;
            il.AddInputEquip(cc.ID, 1, null);
            il.OutputModel = InterlockCtrl.OutputModelList.Group;
            il.OutputDrive = InterlockCtrl.OutputDriveList.Drive;
            il.AddOutputEquip(cc.ID, 2, null);
            cc.InterlockLc.Add(cc.Units.Add(typeof(LC), 30), ics[0]);
            ((AHC)cc.Units[201]).DiContacts[1].Name = "Door";
            var mcp = (MCp)cc.Units.Add(typeof(MCp), 20);
            foreach (var ch in new[] { mcp.GetChannel(1), mcp.GetChannel(2) }) { ch.Pulse = 10; ch.Unit = MCpCh.UnitType.kWh; ch.Name = "Meter " + ch.No; }
            var mct = (MCt)cc.Units.Add(typeof(MCt), 21);
            mct.GetChannel(1).Sensor = MCtCh.SensorType.Temp;
            mct.GetChannel(1).Offset = 0.5m;
            mct.GetChannel(1).Name = "Hall";
            cc.EnergyBlock.Add(1, cc.Block.Get(1)).Name = "Energy 1";
            cc.EnergyManagement.TimeSource = EnergyManagementSetting.TimeSourceList.ThermoOn;
            cc.EnergyManagement.Add(3, 20, 2);
            cc.LCDFloor.UpdateFloorLevel(1, FloorLevel.FloorTypeList.Layout1x2, "1F", "Lobby").SetFloorLayout(cc.ID, 1, 10, 20);
            cc.WebFloor.UpdateFloorLevel(1, FloorLevel.FloorTypeList.Layout1x1, "1F", "Lobby").SetFloorLayout(cc.ID, 2, 30, 40);
            Assert.True(FloorImageUtility.SaveFloorImage(FloorImageUtility.GetLCDFloorImagePath(1, 0, 1), FloorImageUtility.GetDefaultFloorImage(FloorImageUtility.FloorImageType.LCD)));

            CC ap = data.AddParentCC(CcKind.AE200_Account, 2);
            ap.SystemData.IPAddress = "127.0.0.4";
            CC sub = data.AddSubCC(2, 1);
            sub.SystemData.IPAddress = "127.0.0.5";
            var subIcs = new[] { sub.Units.Add(typeof(IC), 1), sub.Units.Add(typeof(IC), 2) }.ToList();
            sub.Group.AddUnit(1, "Shop", 2, subIcs);
            var oc = (OC)sub.Units.Add(typeof(OC), 52);
            oc.ModelName = "PUHY-P200";
            oc.OutdoorStandbyPowerConsumption = 0.025m;
            sub.RefSystem.Add(oc, subIcs);
            var ic = (IC)subIcs[0];
            ic.ModelName = "PLFY-P32";
            ic.CoolingCapacity = 3.6m;
            ic.FanPowerConsumption = 0.05m;
            ic.IndoorStandbyPowerConsumption = 0.007m;
            var whm = ((MCp)sub.Units.Add(typeof(MCp), 25)).GetChannel(1);
            whm.Pulse = 1;
            whm.Unit = MCpCh.UnitType.kWh;
            ap.Charge.MeterConnection.AddOcConnection(whm, oc);
            var basics = ap.Charge.ApportionSetting;
            basics.ACtrlPowerType = ApportionSetting.ACtrlPowerTypeList.Separate;
            basics.OcStandbyMode = ApportionSetting.OcStandbyModeList.Off;
            basics.MeterWarningCount = 6;
            ap.Charge.AccountDayKind = AccountKind.SpecifiedDay;
            ap.Charge.AccountDay = 15;
            ap.Charge.CoreSetting.WeekSetting.SetEnableSeasonalPeriod(7, 1, 9, 30);
            var monday = ap.Charge.CoreSetting.WeekSetting.NormalCoreTimeSetting[CoreWeekday.Monday];
            monday.StartConstruct();
            monday.AddCoreTimeSpan(1, CoreTimeKind.Kind2, 8, 30);
            monday.EndConstruct();
            ap.Charge.CoreSetting.YearSetting.DateSetting.Add(CorePattern.B, 2030, 1, 2);
            data.EnsureConsistencyOfSetting();
            foreach (var c in data.CCs) c.EnsureConsistencyOfMonitorResult();
        }

        /// <summary>
        /// A ja site for the sensible heat control screen: refrigerant system 51 with indoor units 1-4, unit 5 outside it;
        /// the screen's entries: enabled, 2 °C, Low, 60 %, 5 %, address setting "Set" (inlet 1-3, outlet 5) or "Not set".
        /// </summary>
        static void FillSensibleSite(CcData data, bool adrsSetting)
        {
            CC cc = data.AddParentCC(CcKind.AE200_UseMnet, 1);
            var ics = Enumerable.Range(1, 5).Select(a => cc.Units.Add(typeof(IC), a)).ToList();
            cc.Group.AddUnit(1, "Office 1", 2, ics.Take(4).ToList());
            cc.Group.AddUnit(2, "Fresh air", 2, ics.Skip(4).ToList());
            cc.RefSystem.Add((OutdoorUnit)cc.Units.Add(typeof(OC), 51), ics.Take(4).ToList());
            data.EnsureConsistencyOfSetting();
            var screen = new SensibleCtrlData(data);
            screen.LoadFromModel(cc.ID);
            screen.IsAdrsSetting = adrsSetting;
            var oc = screen.OCUnitDatas.Single();
            oc.IsActive = true;
            oc.TempDiff = 2m;
            oc.CtrlLevel = SensibleCtrlData.CtrlLevelList.Low;
            oc.HumidRC = 60;
            oc.HumidDiff = 5;
            if (adrsSetting)
            {
                oc.TempInAdrs.Remove(4);
                oc.TempExcAdrs.Add(4);
                oc.TempOutAdrs.Add(5);
            }
            screen.SaveToModel();
            cc.EnsureConsistencyOfMonitorResult();
        }

        /// <summary>What each screen shows of the site, by screen</summary>
        static Dictionary<string, string> Screens(CcData data)
        {
            CC cc = data.FindCC(1), ap = data.FindCC(2), sub = data.FindCC(2, 1);
            Func<System.Collections.IEnumerable, string> join = items => string.Join(" ", items.Cast<object>());
            Func<MC, string> channels = mc => join(mc.Channels.Where(c => c.HasSetting).Select(c => c.No + ":" + c.Name
                + (c is MCpCh ? ((MCpCh)c).Pulse + "/" + ((MCpCh)c).Unit : ((MCtCh)c).Sensor + "/" + ((MCtCh)c).Offset)));
            Func<FloorSetting, string> floors = f => join(f.Settings.Select(l => l.FloorNo + l.LevelName + l.FloorName + l.FloorType
                + join(l.LayoutData.Select(o => o.CcNo + "/" + o.GroupNo + "@" + o.PosX + "," + o.PosY))));
            var screens = new Dictionary<string, Func<string>>
            {
                { "composition", () => join(data.CCs.Select(c => c.ID + ":" + c.Kind + "@" + c.SystemData.IPAddress)) },
                { "basic system", () => cc.SystemData.Name },
                { "groups with RC and AHC", () => join(data.CCs.SelectMany(c => c.Group.UnitGroupSettings.Select(g => c.ID + "/" + g.GroupNo + g.GroupName + ":" + join(g.Units.Select(u => u.GetType().Name + u.Address))))) },
                { "blocks", () => join(cc.Block.Settings.Select(b => b.No + b.Name + ":" + join(b.Groups.Select(g => g.GroupNo)))) },
                { "refrigerant systems", () => join(data.CCs.SelectMany(c => c.RefSystem.Settings.Select(r => c.ID + "/" + r.ParentUnit.Address + ":" + join(r.Ics.Select(u => u.Address))))) },
                { "outdoor units", () => join(sub.Units.OfType<OC>().Select(u => u.Address + u.ModelName + "/" + u.OutdoorStandbyPowerConsumption)) },
                { "indoor units", () => join(sub.Units.OfType<IC>().Select(u => u.Address + u.ModelName + "/" + u.CoolingCapacity + "/" + u.FanPowerConsumption + "/" + u.IndoorStandbyPowerConsumption)) },
                { "interlock control", () => join(cc.InterlockCtrl.Settings.Select(i => i.CtrlNo + ":" + i.IsActive + i.InputKind + i.InputCond1 + i.InputEquipList.Count + "->" + i.OutputModel + i.OutputDrive + i.OutputEquipList.Count)) },
                { "LC interlock", () => join(cc.InterlockLc.Settings.Select(i => join(i.InterlockInUnits.Select(u => u.Address)) + "->" + i.InterlockOutUnit.Address)) },
                { "AHC", () => join(cc.Units.OfType<AHC>().Select(a => a.Address + a.DiContacts[1].Name)) },
                { "energy blocks", () => join(cc.EnergyBlock.Settings.Select(e => e.EneBlockNo + e.Name + ":" + join(e.Blocks.Select(b => b.No)))) },
                { "energy management", () => cc.EnergyManagement.TimeSource + join(cc.EnergyManagement.Settings.Select(e => e.IcUnitAdrs + "->" + e.MCpAdrs + "/" + e.MCpCh)) },
                { "pulse input units", () => join(data.CCs.SelectMany(c => c.Units.OfType<MCp>()).Select(channels)) },
                { "sensor units", () => join(cc.Units.OfType<MCt>().Select(channels)) },
                { "LCD floors", () => floors(cc.LCDFloor) + File.Exists(FloorImageUtility.GetLCDFloorImagePath(1, 0, 1)) },
                { "Web floors", () => floors(cc.WebFloor) + join(cc.WebFloor.MngCCList) },
                { "charge basics", () => { var b = ap.Charge.ApportionSetting; return b.MeterConnection + "/" + b.ACtrlPowerType + "/" + b.OcStandbyMode + "/" + b.MeterWarningMode + b.MeterWarningCount; } },
                { "price", () => { var week = ap.Charge.CoreSetting.WeekSetting; return ap.Charge.AccountDayKind + "" + ap.Charge.AccountDay + "/" + week.StartMonth + "." + week.StartDay + "-" + week.EndMonth + "." + week.EndDay
                    + join(week.NormalCoreTimeSetting[CoreWeekday.Monday].Settings.Select(t => t.CoreKind + "@" + t.StartHour + ":" + t.StartMinute))
                    + join(ap.Charge.CoreSetting.YearSetting.DateSetting.Settings.Select(d => d.Pattern + "@" + d.Year + "." + d.Month + "." + d.Day)); } },
                { "measurement", () => join(ap.Charge.MeterConnection.OcSettings.Select(m => m.Whm.ParentMc.Address + "/" + m.Whm.No + "->" + join(m.Units.Select(u => u.Address)))) },
                { "sensible heat control", () => { var s = new SensibleCtrlData(data); s.LoadFromModel(cc.ID); return (s.IsAdrsSetting ? "Set" : "Not set") + join(s.OCUnitDatas.Select(o => " " + o.OCAdrsNo + ":"
                    + o.IsActive + o.TempDiff + o.CtrlLevel + o.HumidRC + "/" + o.HumidDiff + " inlet " + join(o.TempInAdrs) + " except " + join(o.TempExcAdrs) + " outlet " + join(o.TempOutAdrs))); } },
            };
            // a controller that did not come back shows as "(none)" on its screens
            return screens.ToDictionary(s => s.Key, s => { try { return s.Value(); } catch (NullReferenceException) { return "(none)"; } });
        }

        [Theory]
        [InlineData(null)]  // the site of every screen (country other)
        [InlineData(false)] // a ja site, sensible heat control "Not set"
        [InlineData(true)]  // a ja site, sensible heat control "Set" with chosen inlet and outlet units
        public void SavedFile_OpensAgainWithSameData_AndTitleNamesIt(bool? sensibleAdrsSetting)
        {
            string path = Path.Combine(Path.GetTempPath(), "ISToolStart_" + Guid.NewGuid().ToString("N") + ".ist");
            Sta(() =>
            {
                string[] saved;
                Dictionary<string, string> screens;
                using (var form = new frmMain())
                {
                    ctlModel model = form.MainController.DataModel;
                    if (sensibleAdrsSetting == null) FillSite(model.DataModel);
                    else { model.SetDataModel(new CcData(CountryList.JA)); FillSensibleSite(model.DataModel, sensibleAdrsSetting.Value); }
                    Assert.True(model.FileInfo.OpenReadWrite(path));
                    Assert.True(form.MainController.SaveOverwriteFile());
                    saved = model.DataModel.CCs.Select(c => c.CreateAllSettingXmlString()).ToArray();
                    screens = Screens(model.DataModel);
                    if (sensibleAdrsSetting == null) Assert.All(screens, s => Assert.Matches("[0-9A-Za-z]", s.Value));
                    else Assert.Equal(sensibleAdrsSetting.Value ? "Set 51:True2Low60/5 inlet 1 2 3 except 4 outlet 5" : "Not set 51:True2Low60/5 inlet 1 2 3 4 except  outlet ",
                        screens["sensible heat control"]);
                    Assert.StartsWith(Path.GetFileName(path) + " - ", form.Text);
                    form.MainController.CloseFile();
                }
                FloorImageUtility.DeleteCurrentTempProcDir();
                using (var form = new frmMain())
                {
                    ctlModel model = form.MainController.DataModel;
                    if (sensibleAdrsSetting != null) model.SetDataModel(new CcData(CountryList.JA));
                    Assert.True(model.FileInfo.OpenReadonly(path));
                    // OpenFile without its file dialog.
                    var read = typeof(ctlMain).GetMethod("readFromFile", BindingFlags.NonPublic | BindingFlags.Instance);
                    Assert.True((bool)read.Invoke(form.MainController, new object[] { model.FileInfo.Stream }));
                    var reopened = Screens(model.DataModel);
                    Assert.All(screens, s => Assert.Equal(s.Key + ": " + s.Value, s.Key + ": " + reopened[s.Key]));
                    Assert.Equal(saved, model.DataModel.CCs.Select(c => c.CreateAllSettingXmlString()).ToArray());
                    Assert.Contains("(read-only)", form.Text);
                    form.MainController.CloseFile();
                }
            });
            File.Delete(path);
            FloorImageUtility.DeleteCurrentTempProcDir();
        }

        [Fact]
        public void Tree_HoldsFlaggedScreensOnly_AndSwitchesScreens()
        {
            Sta(() =>
            {
                using (var form = new frmMain())
                {
                    form.MainController.CreateNew();
                    form.Show();
                    var tree = form.Controls.OfType<TreeView>().Single();
                    var panel = form.Controls.OfType<Panel>().Single();
                    var names = tree.Nodes.Cast<TreeNode>().SelectMany(n => n.Nodes.Cast<TreeNode>()).Select(n => n.Text).ToList();
                    Assert.Contains("AHC", names);                  // EnableAHC on for country "other"
                    Assert.DoesNotContain("Sensible heat control", names);
                    Assert.DoesNotContain("Price", names);          // EnableAccount off (SetCharge False)
                    Assert.IsType<frmComposition>(panel.Controls.Cast<Control>().Single(c => c.Visible));
                    tree.SelectedNode = tree.Nodes[1].Nodes[0];
                    Assert.IsType<frmGroup>(panel.Controls.Cast<Control>().Single(c => c.Visible));
                    Assert.Same(((uctBase)panel.Controls[1]).DefaultButton, form.AcceptButton);
                    form.Close();
                }
            });
        }
    }
}

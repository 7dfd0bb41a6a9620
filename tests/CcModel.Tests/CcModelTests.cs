using System.Diagnostics;
using System.IO;
using System.Linq;
using CcModel;
using Xunit;

namespace CcModel.Tests
{
    public class CcModelTests
    {
        /// <summary>主CC(M-NET無し)と子CCを1つずつ、子CCに室内機2台の群1つ</summary>
        static CcData site()
        {
            var data = new CcData(CountryList.JA);
            var main = data.AddParentCC(CcKind.AE200_NotuseMnet, 1);
            main.SystemData.Name = "Main";
            main.SystemData.IPAddress = "127.0.0.2";
            var sub = data.AddSubCC(1, 1);
            sub.SystemData.Name = "Sub";
            sub.SystemData.IPAddress = "127.0.0.3";
            sub.Group.AddUnit(1, "Hall", 2, new[] { sub.Units.Add(typeof(IC), 1), sub.Units.Add(typeof(IC), 2) }.ToList());
            return data;
        }

        static string groupsXml(string name, params int[] adrs)
        {
            return "<?xml version=\"1.0\" encoding=\"UTF-8\"?><Packet><Command>getResponse</Command><DatabaseManager><ControlGroup><MnetGroupList>"
                + string.Concat(adrs.Select(a => "<MnetGroupRecord Group=\"1\" Model=\"IC\" Address=\"" + a + "\" />"))
                + "</MnetGroupList><ViewInfoList><ViewInfoRecord Group=\"1\" Icon=\"2\" /></ViewInfoList><MnetList><MnetRecord Group=\"1\" GroupNameWeb=\"" + name + "\" /></MnetList></ControlGroup></DatabaseManager></Packet>";
        }

        [Fact]
        public void SettingFileRebuildsSameSettings()
        {
            var org = site();
            var files = org.CCs.ToDictionary(c => c.ID.ToString(), c => c.CreateAllSettingXmlString());
            Assert.All(files.Values, x => Assert.True(CC.CheckISToolVersion(x)));

            var rebuilt = new CcData(CountryList.JA);
            var main = rebuilt.AddParentCC(CcKind.AE200_UseMnet, 1);
            var sub = rebuilt.AddSubCC(1, 1);
            Assert.True(main.ConstructCommonSettingFromXml(files[main.ID.ToString()]));
            Assert.True(sub.ConstructCommonSettingFromXml(files[sub.ID.ToString()]));
            main.ConstructAE200SettingFromXml(files[main.ID.ToString()]);

            Assert.Equal(CcKind.AE200_NotuseMnet, main.Kind);
            Assert.Equal("127.0.0.3", sub.SystemData.IPAddress);
            Assert.Equal("Hall", sub.Group.Get(1).GroupName);
            foreach (var cc in rebuilt.CCs)
                Assert.Equal(files[cc.ID.ToString()], cc.CreateAllSettingXmlString());
            Assert.False(CC.CheckISToolVersion(files[sub.ID.ToString()].Replace("ISToolVersion=\"1.9\"", "ISToolVersion=\"9.9\"")));
        }

        [Fact]
        public void GetRequestAndItsReply()
        {
            var sub = site().FindCC(1, 1);
            var get = sub.CreateGetXml_MnetGroupList();
            Assert.Contains("getRequest", get);
            Assert.Contains("<MnetGroupList", get);
            Assert.Null(site().FindCC(1).CreateGetXml_MnetGroupList());

            sub.LoadXml_MnetGroupList(groupsXml("Office", 5, 6, 7));
            Assert.Equal(new[] { 5, 6, 7 }, sub.Group.GetUnitGroup(1).Units.Select(u => u.Address).ToArray());
            Assert.NotNull(sub.RecvXml.MnetGroupList.Value);
        }

        [Fact]
        public void SettingDiffMarksOnlyChangedList()
        {
            var sub = site().FindCC(1, 1);
            var controller = site().FindCC(1, 1);
            // The controller holds what was sent to it.
            controller.LoadXml_SystemData(controller.CreateSetXml_SystemData());
            controller.LoadXml_MnetGroupList(controller.CreateSetXml_MnetGroupList());
            controller.LoadXml_ScheduleControl(controller.CreateSetXml_SeasonType());

            sub.UpdateDifferentXmlFlag(controller);
            Assert.True(sub.Diff.MnetGroupList.Same);
            Assert.True(sub.Diff.SystemData.Same);

            sub.Group.AddUnit(1, sub.Units.Add(typeof(IC), 3));
            sub.SystemData.Name = "Changed";
            sub.UpdateDifferentXmlFlag(controller);
            Assert.False(sub.Diff.MnetGroupList.Same);
            Assert.False(sub.Diff.SystemData.Same);
            Assert.True(sub.Diff.SeasonType.Same);
            Assert.NotNull(sub.CreateSetXml_MnetGroupList());
            Assert.Null(sub.CreateSetXml_SeasonType());
        }

        [Fact]
        public void VerifierReportsDifferenceOnlyWhenTheyDisagree()
        {
            var sub = site().FindCC(1, 1);
            sub.Verifier.Initialize();
            sub.Verifier.LoadXml_MnetGroupList(groupsXml("Hall", 1, 2));
            sub.Verifier.LoadXml_MnetList(groupsXml("Hall", 1, 2));
            sub.Verifier.LoadXml_ViewInfoList(groupsXml("Hall", 1, 2));
            sub.Verifier.CompareGroup();
            Assert.Equal(0, sub.Verifier.DiffResult.InnerDataTable.Rows.Count);

            sub.Verifier.Initialize();
            sub.Verifier.LoadXml_MnetGroupList(groupsXml("Hall", 1, 2, 9));
            sub.Verifier.LoadXml_MnetList(groupsXml("Office", 1, 2, 9));
            sub.Verifier.LoadXml_ViewInfoList(groupsXml("Office", 1, 2, 9));
            sub.Verifier.CompareGroup();
            Assert.True(sub.Verifier.DiffResult.InnerDataTable.Rows.Count > 0);
        }

        [Fact]
        public void EnergyManagementOffersOnlyDefinedMCpChannels()
        {
            var sub = site().FindCC(1, 1);
            var ch2 = ((MCp)sub.Units.Add(typeof(MCp), 20)).GetChannel(2);
            ch2.Pulse = 1m; ch2.Unit = MCpCh.UnitType.kWh;
            var pi = sub.InternalMCp.Create().GetChannel(1);
            pi.Pulse = 1m; pi.Unit = MCpCh.UnitType.kWh;
            sub.EnergyManagement.Add(1, 20, 2);
            Assert.True(sub.EnergyManagement.IsExistCh(sub, 20, 2));
            Assert.True(sub.EnergyManagement.IsExistCh(sub, 0, 1));
            Assert.False(sub.EnergyManagement.IsExistCh(sub, 20, 1));
            Assert.False(sub.EnergyManagement.IsExistCh(sub, 21, 2));
        }

        [Fact]
        public void StartDeletesOnlyTheFloorImageFoldersOfEndedProcesses()
        {
            var living = Path.GetDirectoryName(FloorImageUtility.GetFloorImageTempDirPath());
            var ended = Path.Combine(Path.GetDirectoryName(living), "ISTool_" + int.MaxValue);
            Directory.CreateDirectory(living);
            Directory.CreateDirectory(ended);

            FloorImageUtility.DeleteNonUsedTempProcDirs();

            Assert.True(Directory.Exists(living), "folder of process " + Process.GetCurrentProcess().Id);
            Assert.False(Directory.Exists(ended));
            Directory.Delete(living, true);
        }

        static string[] codes(CC cc, string prefix)
        {
            return cc.Verifier.DiffResult.InnerDataTable.Rows.Cast<System.Data.DataRow>().Select(r => r[1].ToString()).Where(c => c.StartsWith(prefix)).ToArray();
        }

        [Fact]
        public void VerifierFindsSubOutdoorUnitAndPumpThatTheControllerLists()
        {
            var cc = new CcData(CountryList.OTHER).AddParentCC(CcKind.AE200_UseMnet, 1);
            cc.RefSystem.Add((OC)cc.Units.Add(typeof(OC), 51), new[] { cc.Units.Add(typeof(IC), 1), cc.Units.Add(typeof(OC), 52), cc.Units.Add(typeof(PU), 53) });
            cc.Verifier.Initialize();
            // The controller holds what was sent to it, and reports the pump of its real system as BC.
            cc.Verifier.LoadXml_ApportionRefSystemList(cc.CreateSetXml_ApportionRefSystemList());
            cc.Verifier.LoadXml_RefSystemList("<?xml version=\"1.0\" encoding=\"UTF-8\"?><Packet><Command>getResponse</Command><DatabaseManager><Mnet><RefSystemList OcAddress=\"51\">"
                + "<RefSystemRecord OcAddress=\"51\" Address=\"1\" Model=\"FU\" /><RefSystemRecord OcAddress=\"51\" Address=\"52\" Model=\"OS\" /><RefSystemRecord OcAddress=\"51\" Address=\"53\" Model=\"BC\" />"
                + "</RefSystemList></Mnet></DatabaseManager></Packet>");
            cc.Verifier.Verify();
            Assert.Empty(codes(cc, "1-2-"));
        }

        [Fact]
        public void VerifierReportsAMeterOnlyOnTheSideThatLacksIt()
        {
            var data = new CcData(CountryList.JA);
            var main = data.AddParentCC(CcKind.AE200_Account, 1);
            var sub = data.AddSubCC(1, 1);
            var mcp = (MCp)sub.Units.Add(typeof(MCp), 20);
            var oc = sub.Units.Add(typeof(OC), 51);
            main.Charge.MeterConnection.AddOcConnection(mcp.GetChannel(1), oc);
            // The controller holds what was sent to it.
            var sent = main.CreateSetXml_MeterOcConnectionList();
            main.Verifier.Initialize();
            main.Verifier.LoadXml_MeterOcConnectionList(sent);
            main.Verifier.Verify();
            Assert.Empty(codes(main, "2-4-"));

            // The file now has the unit on meter channel 2, the controller still on channel 1.
            main.Charge.MeterConnection.Remove(mcp.GetChannel(1));
            main.Charge.MeterConnection.AddOcConnection(mcp.GetChannel(2), oc);
            main.Verifier.Initialize();
            main.Verifier.LoadXml_MeterOcConnectionList(sent);
            main.Verifier.Verify();
            Assert.Equal(new[] { "2-4-1", "2-4-2", "2-4-3" }, codes(main, "2-4-").OrderBy(c => c).ToArray());
        }

        [Fact]
        public void VerifierReportsAMeterMissingFromTheFileOnceForAllItsPumps()
        {
            var data = new CcData(CountryList.OTHER);
            var main = data.AddParentCC(CcKind.AE200_Account, 1);
            var sub = data.AddSubCC(1, 1);
            var mcp = (MCp)sub.Units.Add(typeof(MCp), 20);
            main.Charge.MeterConnection.AddPuConnection(mcp.GetChannel(1), new[] { sub.Units.Add(typeof(PU), 53), sub.Units.Add(typeof(PU), 54) });
            // The controller holds what was sent to it; the file has since dropped the meter.
            var sent = main.CreateSetXml_MeterPuConnectionList();
            main.Charge.MeterConnection.Remove(mcp.GetChannel(1));
            main.Verifier.Initialize();
            main.Verifier.LoadXml_MeterPuConnectionList(sent);
            main.Verifier.Verify();
            Assert.Equal(new[] { "2-4-10" }, codes(main, "2-4-"));
        }

        [Fact]
        public void VerifierComparesTheWarningDayCountWhileWarningsAreOn()
        {
            var main = new CcData(CountryList.JA).AddParentCC(CcKind.AE200_Account, 1);
            // The controller holds what was sent to it: warnings on, after 3 days.
            var sent = main.CreateSetXml_Apportion();
            main.Charge.ApportionSetting.MeterWarningCount = 5;
            main.Verifier.Initialize();
            main.Verifier.LoadXml_Apportion(sent);
            main.Verifier.Verify();
            Assert.Equal(new[] { "2-1-8" }, codes(main, "2-1-"));
        }

        [Fact]
        public void VerifierReportsEnergyBlockAndApportionItemsOnlyOnTheSideThatHasThem()
        {
            var data = new CcData(CountryList.OTHER);
            var main = data.AddParentCC(CcKind.AE200_Account, 1);
            var sub = data.AddSubCC(1, 1);
            sub.Group.AddUnit(1, "Hall", 2, new[] { sub.Units.Add(typeof(IC), 1) }.ToList());
            sub.Group.AddUnit(2, "Shop", 2, new[] { sub.Units.Add(typeof(IC), 2) }.ToList());
            main.EnergyBlock.Add(1, sub.Block.Add(1, sub.Group.Get(1)));
            main.EnergyBlock.Add(1, (IUnitEnergyBlock)sub.Units.Add(typeof(FU), 3));
            main.EnergyBlock.Add(2, new Block[0]);
            main.EnergyBlock.Add(4, (IUnitEnergyBlock)sub.Units.Add(typeof(FU), 6));
            var oc = (OC)sub.Units.Add(typeof(OC), 51);
            sub.RefSystem.Add(oc, new[] { sub.Units[1], sub.Units[2], sub.Units.Add(typeof(OC), 53) });
            // The controller holds what was sent to it; an empty energy block sends no record.
            var sent = new[] { main.CreateSetXml_EneBlockAreaList(), main.CreateSetXml_OcApportionDataList(), main.CreateSetXml_IcApportionDataList() };
            System.Func<string[]> verify = () =>
            {
                main.Verifier.Initialize();
                sub.Verifier.Initialize();
                main.Verifier.LoadXml_EneBlockAreaList(sent[0]);
                main.Verifier.LoadXml_OcApportionDataList(sent[1]);
                main.Verifier.LoadXml_IcApportionDataList(sent[2]);
                main.Verifier.Verify();
                return codes(main, "1-5-").Concat(codes(main, "2-2-")).Concat(codes(main, "2-3-")).OrderBy(c => c).ToArray();
            };
            Assert.Empty(verify());

            // The file now has block 2 and unit 4 in energy block 1 in place of block 1 and unit 3,
            // energy block 3 (unit 7) in place of 4, outdoor unit 52 in place of 53, indoor unit 5 in place of 2.
            main.EnergyBlock.Remove(1);
            main.EnergyBlock.Add(1, sub.Block.Add(2, sub.Group.Get(2)));
            main.EnergyBlock.Add(1, (IUnitEnergyBlock)sub.Units.Add(typeof(FU), 4));
            main.EnergyBlock.Remove(4);
            main.EnergyBlock.Add(3, (IUnitEnergyBlock)sub.Units.Add(typeof(FU), 7));
            sub.RefSystem.RemoveUnit(53);
            sub.RefSystem.RemoveUnit(2);
            sub.RefSystem.Add(oc, new[] { sub.Units.Add(typeof(OC), 52), sub.Units.Add(typeof(IC), 5) });
            Assert.Equal(new[] { "1-5-1", "1-5-2", "1-5-3", "1-5-4", "1-5-5", "1-5-5", "1-5-6", "2-2-1", "2-2-2", "2-3-1", "2-3-2" }, verify());
        }

        [Fact]
        public void SensibleControlListReplyUpdatesAGroupThatExists()
        {
            var cc = site().FindCC(1, 1);
            cc.SensibleCtrl.Add(51);
            cc.LoadXml_SensibleControlList("<?xml version=\"1.0\" encoding=\"UTF-8\"?><Packet><Command>getResponse</Command><DatabaseManager><SensibleControl><SensibleControlList>"
                + "<SensibleControlRecord Address=\"51\" Mode=\"PROHIBIT\" Level=\"HIGH\" /></SensibleControlList></SensibleControl></DatabaseManager></Packet>");
            Assert.False(cc.SensibleCtrl.Get(51).IsActive);
            Assert.Equal(SensibleCtrl.CtrlLevelList.High, cc.SensibleCtrl.Get(51).CtrlLevel);
        }

        [Fact]
        public void VerifierNamesTheInterlockLcOnlyOnTheController()
        {
            var cc = site().FindCC(1, 1);
            cc.Verifier.Initialize();
            cc.Verifier.LoadXml_InterlockList("<?xml version=\"1.0\" encoding=\"UTF-8\"?><Packet><Command>getResponse</Command><DatabaseManager><ControlGroup><InterlockList>"
                + "<InterlockRecord BaseAddress=\"10\" Address=\"11\" Model=\"LC\" /><InterlockRecord BaseAddress=\"10\" Address=\"12\" Model=\"LC\" />"
                + "</InterlockList></ControlGroup></DatabaseManager></Packet>");
            cc.Verifier.Verify();
            var row = cc.Verifier.DiffResult.InnerDataTable.Rows.Cast<System.Data.DataRow>().Single(r => r[1].ToString() == "1-3-2");
            Assert.Equal(10m, (decimal?)(CcModel.Verify.DiffDetails.Adr)((CcModel.Verify.DiffDetails)row[3]).Datas[0]);
        }
    }
}

using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using CcModel;
using ISTool.GUI.Controller;
using Xunit;

namespace ExcelCheckSheet.Tests
{
    // One class: the tests share the position files in Data/ and run one after another.
    public class ExcelCheckSheetTests
    {
        static string TempFile() => Path.Combine(Path.GetTempPath(), "ExcelCheckSheet_" + Guid.NewGuid().ToString("N") + ".xlsx");

        // Rows of the saved SpreadsheetML file, each as its cell texts by column number.
        static List<Dictionary<int, string>> Rows(string path)
        {
            XNamespace ss = "urn:schemas-microsoft-com:office:spreadsheet";
            return XDocument.Load(path).Descendants(ss + "Row").Select(r => r.Elements(ss + "Cell")
                .ToDictionary(c => (int)c.Attribute(ss + "Index"), c => (string)c.Element(ss + "Data") ?? "")).ToList();
        }

        static ctlModel Model(out CC cc, CcKind kind)
        {
            var model = new ctlModel();
            cc = model.DataModel.AddParentCC(kind, 3);
            cc.Units.Add(typeof(IC), 5);
            return model;
        }

        [Fact]
        public void Verify_WritesReportListingEachDifference()
        {
            // The file has group 1, the controller (nothing read) has none.
            var model = Model(out var cc, CcKind.AE200_UseMnet);
            cc.Group.AddUnit(1, cc.Units[5]);
            cc.Verifier.Initialize();
            cc.Verifier.Verify();
            string path = TempFile();

            Assert.True(new ctlVerify(model, null).WriteResult(path));

            var rows = Rows(path);
            Assert.Equal(new[] { "Controller No.", "Screen", "Error code", "Error message", "Value in the file", "Value on the controller" }, rows[0].Values);
            Assert.Equal(new[] { "3", "Group", "1-1-1" }, rows[1].Values.Take(3));
            Assert.NotEqual("", rows[1][4]);
            Assert.Equal("1", rows[1][5]);
            File.Delete(path);
        }

        [Fact]
        public void AirConCheckSheet_WritesControllerAndUnits_AndReportsBadPositionFile()
        {
            var model = Model(out var cc, CcKind.AE200_UseMnet);
            var ctl = new ctlAirConCheckSheet(model, null);
            string path = TempFile();
            try
            {
                Assert.Equal(ctlAirConCheckSheet.CreateResult.OK, ctl.CreateNew());
                Assert.Equal(ctlAirConCheckSheet.CreateResult.OK, ctl.LoadData(cc.ID));
                Assert.Equal(ctlAirConCheckSheet.CreateResult.OK, ctl.Save(path));
                Assert.Equal(ctlAirConCheckSheet.CreateResult.FailedToSave, ctl.Save(Path.Combine(path, "no", "x.xlsx")));
            }
            finally { ctl.Close(); }
            ctl.Close();
            var rows = Rows(path);
            Assert.Equal("3", rows[2][1]);
            Assert.Equal("M-NET used", rows[2][3]);
            Assert.Equal(new[] { "3", "5", "IC" }, new[] { rows[2][7], rows[2][8], rows[2][9] });
            File.Delete(path);

            string setting = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "AirConCheckSheetPosition.csv");
            string good = File.ReadAllText(setting);
            try
            {
                File.WriteAllText(setting, "Unit,Address,4,4\n");
                Assert.Equal(ctlAirConCheckSheet.CreateResult.LoadFileFailed, ctl.CreateNew());
                Assert.Equal(setting, ctl.ErrSettingFileName);
            }
            finally { File.WriteAllText(setting, good); }
        }

        [Fact]
        public void ChargeCheckSheet_WritesTrialKindTextsAndUnits()
        {
            var model = Model(out var cc, CcKind.AE200_Account);
            var ctl = new ctlChargeCheckSheet();
            string path = TempFile();
            try
            {
                Assert.Equal(ctlChargeCheckSheet.CreateResult.OK, ctl.CreateNew());
                Assert.Equal(ctlChargeCheckSheet.CreateResult.OK, ctl.LoadData(cc, ctlChargeCheckSheet.TrialKind.TenDaysLater, false));
                Assert.Equal(ctlChargeCheckSheet.CreateResult.OK, ctl.Save(path));
            }
            finally { ctl.Close(); }
            var cells = Rows(path).SelectMany(r => r.Values).ToList();
            Assert.Contains("Ten days later", cells);
            Assert.Contains("Start: ten days later", cells);
            Assert.Contains("Apportion", cells);
            Assert.Contains("IC", cells);
            Assert.Equal("ChargeCheckSheet_3_TenDaysLater.xlsx", ctlChargeCheckSheet.GetDefaultCheckSheetName(3, ctlChargeCheckSheet.TrialKind.TenDaysLater));
            File.Delete(path);
        }

        [Fact]
        public void Verify_ReportOverAnEarlierOne_KeepsNoOldRows()
        {
            var model = Model(out var cc, CcKind.AE200_UseMnet);
            cc.Units.Add(typeof(IC), 6);
            cc.Group.AddUnit(1, cc.Units[5]);
            cc.Group.AddUnit(2, cc.Units[6]);
            cc.Verifier.Initialize();
            cc.Verifier.Verify();
            string path = TempFile();
            Assert.True(new ctlVerify(model, null).WriteResult(path));
            Assert.Equal(3, Rows(path).Count);

            // A later run with one difference, saved over the same file.
            model = Model(out cc, CcKind.AE200_UseMnet);
            cc.Group.AddUnit(1, cc.Units[5]);
            cc.Verifier.Initialize();
            cc.Verifier.Verify();
            Assert.True(new ctlVerify(model, null).WriteResult(path));
            Assert.Equal(2, Rows(path).Count);
            File.Delete(path);
        }
    }
}

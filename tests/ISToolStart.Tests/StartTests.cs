using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using CcModel;
using ISTool.GUI.Controller;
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

        [Fact]
        public void SavedFile_OpensAgainWithSameData_AndTitleNamesIt()
        {
            string path = Path.Combine(Path.GetTempPath(), "ISToolStart_" + Guid.NewGuid().ToString("N") + ".ist");
            Sta(() =>
            {
                string[] saved;
                using (var form = new frmMain())
                {
                    ctlModel model = form.MainController.DataModel;
                    CC cc = model.DataModel.AddParentCC(CcKind.AE200_UseMnet, 1);
                    cc.SystemData.Name = "Site A";
                    cc.SystemData.IPAddress = "127.0.0.2";
                    Assert.True(model.FileInfo.OpenReadWrite(path));
                    Assert.True(form.MainController.SaveOverwriteFile());
                    saved = model.DataModel.CCs.Select(c => c.CreateAllSettingXmlString()).ToArray();
                    Assert.StartsWith(Path.GetFileName(path) + " - ", form.Text);
                    form.MainController.CloseFile();
                }
                using (var form = new frmMain())
                {
                    ctlModel model = form.MainController.DataModel;
                    Assert.True(model.FileInfo.OpenReadonly(path));
                    // OpenFile without its file dialog.
                    var read = typeof(ctlMain).GetMethod("readFromFile", BindingFlags.NonPublic | BindingFlags.Instance);
                    Assert.True((bool)read.Invoke(form.MainController, new object[] { model.FileInfo.Stream }));
                    Assert.Equal(saved, model.DataModel.CCs.Select(c => c.CreateAllSettingXmlString()).ToArray());
                    Assert.Equal("Site A", model.DataModel.FindCC(1).SystemData.Name);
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

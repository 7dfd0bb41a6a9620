using System;
using System.Linq;
using System.Windows.Forms;
using Xunit;

// Mono's Windows Forms starts X from one thread only: the test classes, which all make controls, run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace ISTool.Tests
{
    public class FormsTests
    {
        [Fact]
        public void EveryFormAndControlWithLayoutIsConstructedAndShown()
        {
            var asm = typeof(ISTool.GUI.Forms.uctBase).Assembly;
            var failed = asm.GetTypes()
                .Where(t => !t.IsAbstract && typeof(Control).IsAssignableFrom(t) && t.GetConstructor(Type.EmptyTypes) != null
                    && asm.GetManifestResourceNames().Contains(t.FullName + ".resources"))
                .Select(t =>
                {
                    try
                    {
                        using (var c = (Control)Activator.CreateInstance(t))
                        {
                            // a dialog that needs DispInit before it loads is only constructed
                            if (t.GetMethod("DispInit") != null) return null;
                            var f = c as Form ?? new Form { Controls = { c } };
                            f.Show();
                            f.Close();
                        }
                        return null;
                    }
                    catch (Exception e) { return t.Name + ": " + e.GetBaseException().Message; }
                })
                .ToList();
            Assert.True(failed.Count >= 72);
            Assert.Empty(failed.Where(m => m != null));
        }
    }
}

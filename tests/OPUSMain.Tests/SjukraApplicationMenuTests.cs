using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.Original;
using Xunit;

namespace OPUSMain.Tests
{
    // The record's Sjukra application menu (007 Journal, mnuSjukraApplication1-5): a new application of the item's type for
    // the chosen lines goes through OpusGlobal.OpenSjukraApplication to the main window, which opens 018's
    // frmSjukraApplication with the type and the lines (the record line of an application, Kode 22302, is left out).
    // It stands here, not in the VB Original.Tests: there a record test before it may touch 050's Finnish controller,
    // which Mono (no WPF) then refuses, and the main window, holding it as a field, can no longer be made.
    public class SjukraApplicationMenuTests
    {
        private const BindingFlags Flags = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        [Fact]
        public void NewApplicationMenuOpensTheWindowWithTheChosenLinesAndType()
        {
            string typeText = null;
            List<int> lines = null;
            using (var main = new OPUS.Main.frmOPUS(new string[0]))
            using (var journal = new Journal(new Size(800, 600)))
            {
                journal.InitializeNoShow();
                AddRow(journal.DV, 11, 1100, true);
                AddRow(journal.DV, 12, 1100, false);
                AddRow(journal.DV, 13, 22302, true);
                AddRow(journal.DV, 14, 1200, true);
                using (var closer = new Timer { Interval = 200 })
                {
                    closer.Tick += (s, e) =>
                    {
                        foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                        {
                            if (f is OPUS.UI.Dental.frmSjukraApplication)
                            {
                                typeText = ((Label)f.GetType().GetField("lblType", Flags).GetValue(f)).Text;
                                lines = (List<int>)f.GetType().GetField("_journalIds", Flags).GetValue(f);
                                f.Close();
                            }
                            else if (f.GetType().GetField("msgbox_text", Flags) != null)
                                f.Close(); // the window's load, at the login check here
                        }
                    };
                    closer.Start();
                    journal.mnuSjukraApplication2.PerformClick();
                }
            }
            Assert.Equal("frmSjukraApplication_Application2", typeText);
            Assert.Equal(new[] { 11, 14 }, lines.ToArray());
        }

        private static void AddRow(DataGridView dv, int id, short kode, bool chosen)
        {
            DataGridViewRow r = dv.Rows[dv.Rows.Add()];
            r.Cells[(int)JOURNAL1.SSCol.ID].Value = id;
            r.Cells[(int)JOURNAL1.SSCol.Kode].Value = kode;
            r.Tag = chosen;
        }
    }
}

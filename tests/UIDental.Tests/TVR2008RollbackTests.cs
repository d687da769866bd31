using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class TVR2008RollbackTests
    {
        // The claim list's "Ej godkänd av FK (återför)" goes through 007's Service.RollBackTVR2008 to the record's
        // JOURNAL1.RollBackTVR; its check reads the claim on the record connection, which is not open here: the list
        // is told once and keeps the row (false), and the patient-100 update is not made.
        [Fact]
        public void ListRollbackReachesTheRecordCheckAndKeepsTheRowWhenItFails()
        {
            var shown = new List<string>();
            bool result;
            using (var closer = new Timer { Interval = 300 })
            {
                closer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                    {
                        var text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                        if (text != null) { shown.Add((string)text.GetValue(f)); f.Close(); }
                    }
                };
                closer.Start();
                result = new UISeTVR2008().RollBackTVR2008AndSetP100(41, new List<int> { 900 });
            }
            Assert.False(result);
            Assert.EndsWith("Journal1: OKToRollBackTVR", Assert.Single(shown));
        }
    }
}

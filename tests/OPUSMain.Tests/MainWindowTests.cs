using OPUS.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class MainWindowTests
    {
        // The start hands the command line to the main window: the scheduled SIE export switch sets
        // IsSieExportScheduled, the other flag stays off.
        [Fact]
        public void CommandLineSetsScheduledExportFlag()
        {
            using (frmOPUS main = new frmOPUS(new[] { "/SieExportScheduled" }))
            {
                Assert.True(main.IsSieExportScheduled);
                Assert.False(main.ElderixCommnandFromV8Allowed);
            }
        }
    }
}

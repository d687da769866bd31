using System.ComponentModel;
using System.Reflection;
using OPUS.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class EArchiveSyncTests
    {
        // Behind the login, before a patient change: the eRA checks (unsent prescriptions, the e-archive sync) run only
        // for a user of the Finnish e-prescription; for anyone else the change goes on.
        [Fact]
        public void PatientChangeGoesOnWithoutEPrescriptionSession()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var e = new CancelEventArgs(false);
                typeof(frmOPUS).GetMethod("OpusGlobal_OkToChangeActiveCustomer", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(main, new object[] { main, e });
                Assert.False(e.Cancel);
            }
        }
    }
}

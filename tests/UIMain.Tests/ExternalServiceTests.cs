/*
 * Checks frmExternalService against fake MainWebService subclasses placed in OpusGlobal, and
 * restores the global login and service in finally blocks. Services returns two service rows.
 * RefusingServer also gives the second row a fixed GUID and a stored password, and throws from the
 * update call. The first test edits that password and runs the save handler through reflection.
 * The second test finds the per-service tab pages by name and checks which URL boxes are editable.
 */
using System;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class ExternalServiceTests
    {
        // The services as the server hands them (ExternalService joined with RegExternalService).
        private class Services : MainWebService
        {
            public override DataSet GetExternalServices(ExternalServiceValidFor IsValidFor, int OwnerId)
            {
                var t = new DataTable("ExternalService");
                t.Columns.Add("ExternalServiceGUID", typeof(Guid));
                t.Columns.Add("ServiceID", typeof(short));
                t.Columns.Add("DisplayFields", typeof(int));
                t.Columns.Add("Active", typeof(bool));
                t.Columns.Add("TestMode", typeof(bool));
                t.Columns.Add("Certificate_GUID", typeof(Guid));
                // These columns are untyped. Rows.Add fills columns in order, so the eight values
                // after Certificate_GUID land in ServiceName through ValidFor and the remaining
                // columns stay null.
                foreach (string c in ("ServiceName URL URL2 UserName Password Description CertificateType ValidFor DefaultUrl DefaultUrl2 " +
                    "DefaultUrlPRIVILIX ButtonCaptions ExternalSourceId ProxyAddress ExternalOrderId BellarenExternalID BellarenDivision " +
                    "BellarenVoucherType BellarenUserName MerchantID").Split(' '))
                    t.Columns.Add(c);
                t.Rows.Add(Guid.NewGuid(), (short)28, 4097, true, false, DBNull.Value, "E-resept SFM", "", "", "", "", "", null, "0");
                t.Rows.Add(Guid.NewGuid(), (short)25, 1025, true, false, DBNull.Value, "Sectra Pacs", "", "", "", "", "", null, "0");
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }
        }

        // A service whose password is stored encrypted, on a server that refuses the save.
        private class RefusingServer : Services
        {
            public override DataSet GetExternalServices(ExternalServiceValidFor IsValidFor, int OwnerId)
            {
                DataSet ds = base.GetExternalServices(IsValidFor, OwnerId);
                // AcceptChanges below marks the fixed GUID and the stored password as unchanged,
                // so the form receives them as data already held by the server.
                ds.Tables[0].Rows[1]["ExternalServiceGUID"] = new Guid("E1F2897D-78A7-4B93-852D-34E79EBCF344");
                ds.Tables[0].Rows[1]["Password"] = "0123456789ABCDEF";   // one encrypted block
                ds.AcceptChanges();
                return ds;
            }

            public override DataSet UpdateExternalServicesToSource(DataSet DataSetToUpdate)
            {
                throw new System.Net.WebException("The server is not reachable");
            }
        }

        // After a save that fails the password is readable again, so the next save encrypts it once and not twice.
        [Fact]
        public void AFailedSaveLeavesThePasswordReadable()
        {
            OpusGlobal.Instance().LoginInfo = new LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new RefusingServer();
            try
            {
                using (var form = new frmExternalService(ExternalServiceValidFor.Database, -1))
                {
                    // Rows[1] is the row RefusingServer altered. It is reached through the view's
                    // table, so the edit below goes straight into the data the form saves.
                    DataRow service = ((DataView)typeof(frmExternalService).GetField("dv", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form)).Table.Rows[1];
                    service["Password"] = "changed";   // the user types a new password and saves
                    MethodInfo save = typeof(frmExternalService).GetMethod("btnPanel_SaveButton_Click", BindingFlags.Instance | BindingFlags.NonPublic);
                    // Invoke wraps the handler's WebException in a TargetInvocationException,
                    // which is why that type is asserted.
                    Assert.Throws<TargetInvocationException>(() => save.Invoke(form, new object[] { form, EventArgs.Empty }));
                    Assert.Equal("changed", service["Password"]);
                }
            }
            finally
            {
                // Both globals are cleared even when an assertion fails, so later tests do not see
                // this fake server or login.
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }

        /// <summary>
        /// The tab names join tp with each row's ServiceID, 28 and 25 here.
        /// </summary>
        [Fact]
        public void OnlyTheServicesTheInstallIsLicensedForCanBeEdited()
        {
            OpusGlobal.Instance().LoginInfo = new LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Services();
            try
            {
                using (var form = new frmExternalService(ExternalServiceValidFor.Database, -1))
                {
                TabPage[] tabs = (TabPage[])typeof(frmExternalService).GetField("tabPages", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
                // Single throws unless exactly one tab has the name. The [0] index throws if the
                // recursive search of the tab's first child finds no control.
                Func<string, string, Control> field = (tab, name) => tabs.Single(p => p.Name == tab).Controls[0].Controls.Find(name, true)[0];
                Assert.True(field("tp28", "txtUrl").Enabled);   // the SFM service (the other version's order-id service): licensed
                Assert.False(field("tp25", "txtUrl").Enabled);  // the PACS service: no licence rule, read only
                Assert.Equal("Hostname/IP", field("tp25", "lblUrl").Text);
                }
            }
            finally
            {
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }
    }
}

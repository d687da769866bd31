/*
 * Drives frmKIR's private processing of register files against a fixed web service and checks the
 * announcements it produces. Each test puts the login, web service and active business into the
 * OpusGlobal singleton before the form is built. It then fills the form's read dataset dsRead by
 * reflection, invokes one processing method and reads the notices from dsAnn. The finally blocks
 * clear the web service and login again.
 */
using System;
using System.Data;
using System.Linq;
using System.Reflection;
using OPUS.Global;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class KIRTests
    {
        /// <summary>
        /// MainWebService subclass that answers three calls with fixed tables built from strings.
        /// </summary>
        private class Register : MainWebService
        {
            public override DataSet GetAnnouncementSettings(int BusinessID)
            {
                // The area's postal code 41101 is the one both known patients below are given, so
                // both fall under setting 3 through AnnouncementSetting_ID.
                var ds = new DataSet();
                ds.Tables.Add("AnnouncementArea").Columns.Add("Area");
                ds.Tables["AnnouncementArea"].Columns.Add("AnnouncementSetting_ID");
                ds.Tables["AnnouncementArea"].Rows.Add("41101", "3");
                ds.Tables.Add("AnnouncementSetting").Columns.Add("AnnouncementSettingID");
                ds.Tables["AnnouncementSetting"].Columns.Add("UpdateTypes");
                ds.Tables["AnnouncementSetting"].Rows.Add("3", "12");   // address and death handled automatically
                return ds;
            }

            public override OPUS.Data.Main.PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                // An empty permission dataset, so the business has no permissions listed.
                return new OPUS.Data.Main.PermissionByOwnerDS();
            }

            public override DataSet GetPatientByPersonalNr(string PersonalNo)
            {
                // Every column is an untyped string column. A row is added only for the two
                // numbers tested, so any other personal number returns an empty Patient table.
                // Anna has an empty RegDeceased; Bo has a date there, so he counts as already
                // registered deceased.
                var t = new DataTable("Patient");
                foreach (string c in "ActorID PostalCode Address1 Address2 City FirstName LastName RegDeceased".Split(' '))
                    t.Columns.Add(c);
                if (PersonalNo == "194501011234")
                    t.Rows.Add("11", "41101", "Storgatan 1", "", "Göteborg", "Anna", "Andersson", "");
                if (PersonalNo == "195002021234")
                    t.Rows.Add("12", "41101", "Storgatan 2", "", "Göteborg", "Bo", "Berg", "2024-01-01");
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }
        }

        // The deceased file as frmKIR reads it into dsKIR: a living patient gets a deceased notice, processed
        // automatically in an area whose setting handles deaths, dated the file's processing date; one already
        // registered deceased and one unknown get none.
        [Fact]
        public void TheDeceasedFileGivesANoticeOnlyForALivingPatient()
        {
            // Set before the form is constructed, since the form reads these globals from the
            // singleton.
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Register();
            OpusGlobal.Instance().ActiveBusiness = new OPUS.Data.Main.Business();
            try
            {
                using (var form = new frmKIR())
                {
                    var read = new dsKIR();
                    // Each row holds a personal number, a name and two yyyyMMdd dates. The notice
                    // is expected to carry the second date.
                    read.Tables["Deceased"].Rows.Add("194501011234", "Andersson, Anna", "20240101", "20240105");
                    read.Tables["Deceased"].Rows.Add("195002021234", "Berg, Bo", "20240101", "20240105");
                    read.Tables["Deceased"].Rows.Add("196003031234", "Ek, Eva", "20240101", "20240105");
                    // dsRead, ProcessDeceased and dsAnn are non-public instance members, so they
                    // are reached only through reflection with these flags.
                    const BindingFlags members = BindingFlags.Instance | BindingFlags.NonPublic;
                    typeof(frmKIR).GetField("dsRead", members).SetValue(form, read);
                    typeof(frmKIR).GetMethod("ProcessDeceased", members).Invoke(form, null);
                    DataTable notices = ((DataSet)typeof(frmKIR).GetField("dsAnn", members).GetValue(form)).Tables["Announcement"];
                    // Assert.Single fails unless there is exactly one notice. Bo is left out by
                    // his RegDeceased date, and Eva by the empty patient lookup.
                    DataRow notice = Assert.Single(notices.Rows.Cast<DataRow>());
                    Assert.Equal("194501011234", notice["PersonalNo"].ToString());
                    Assert.Equal(8, Convert.ToInt32(notice["Reason1"]));
                    Assert.Equal(1, Convert.ToInt32(notice["ProcessType"]));
                    // The second date, 20240105, read as yyyyMMdd, becomes 5 January 2024.
                    Assert.Equal(new DateTime(2024, 1, 5), notice["AnnouncementDate"]);
                }
            }
            finally
            {
                // Cleared so the fixed web service and login do not stay on the singleton for
                // tests that run later.
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }

        // The adult file marks a protected person by the address text: a known patient whose stored record is not yet
        // marked gets a manual notice that keeps the stored name and hides the address.
        [Fact]
        public void TheAdultFileGivesAManualNoticeForAProtectedPerson()
        {
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Register();
            OpusGlobal.Instance().ActiveBusiness = new OPUS.Data.Main.Business();
            try
            {
                using (var form = new frmKIR())
                {
                    var read = new dsKIR();
                    // The third column carries the protection text in the address position. The
                    // sixth holds today's date in yyyyMMdd. Anna's stored address, Storgatan 1,
                    // does not carry the marker yet.
                    read.Tables["Patient"].Rows.Add("194501011234", "Andersson, Anna", "Sekretessmarkering", "", "", DateTime.Today.ToString("yyyyMMdd"), "", "", "");
                    const BindingFlags members = BindingFlags.Instance | BindingFlags.NonPublic;
                    typeof(frmKIR).GetField("dsRead", members).SetValue(form, read);
                    typeof(frmKIR).GetMethod("ProcessAdult", members).Invoke(form, null);
                    DataTable notices = ((DataSet)typeof(frmKIR).GetField("dsAnn", members).GetValue(form)).Tables["Announcement"];
                    DataRow notice = Assert.Single(notices.Rows.Cast<DataRow>());
                    Assert.Equal("Andersson", notice["LastName"].ToString());
                    // The notice carries the marker text in place of the stored street address.
                    Assert.Equal("Sekretessmarkering", notice["Address1"].ToString());
                    Assert.Equal(2, Convert.ToInt32(notice["ProcessType"]));   // manual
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

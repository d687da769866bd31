/*
 * Runs frmReportPatients' private AddPatients against one canned report row. The row comes from a
 * MainWebService subclass placed in OpusGlobal together with login info and a business before the
 * form is built. The service and login are cleared in finally so later tests do not call into this
 * subclass. The single row checks how each field of the report's SQL maps to the Patient that is
 * sent.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using OPUS.DataAccess.Main.LANVIVIO;
using OPUS.Global;
using OPUS.UI.Main.ExternalService.LANVIVIO;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class ReportPatientsTests
    {
        private class Patients : MainWebService
        {
            /// <summary>
            /// Returns an empty permission set, so a permission lookup gets an answer without a
            /// server.
            /// </summary>
            public override OPUS.Data.Main.PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                return new OPUS.Data.Main.PermissionByOwnerDS();
            }

            // The columns of the report's SQL (GetPatientsForExternalService).
            public override DataSet GetPatientsForExternalService()
            {
                var t = new DataTable("Patient");
                // Every column is untyped, so it holds strings. AddPatients must turn "2020-03-01"
                // into a date itself.
                foreach (string c in "PatientID SSN FirstName LastName Sex Address1 Address2 PostalCode City RegQuitted RegMoved RegDeceased Active BirthDate RespEmployee RespBusiness CostCenter".Split(' '))
                    t.Columns.Add(c);
                // A null given to Rows.Add is stored as DBNull. Here that is RegQuitted,
                // RegDeceased and CostCenter; DBNull gives a null RegDeceased and an empty
                // CostCenter.
                t.Rows.Add("5", "19450101-1234", "Anna", "Andersson", "FEMALE", "Storgatan 1", "", "41101", "Göteborg", null, "2020-03-01", null, "True", "1945-01-01", "Dr Ek", "Klinik Syd", null);
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }
        }

        // The patients the report sends are made from the report's rows: the sex as its text, the responsible business
        // and provider by name, a missing cost center as empty, only the dates that are there.
        [Fact]
        public void TheReportSendsEachPatientRowWithItsResponsibleBusinessAndCostCenter()
        {
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Patients();
            OpusGlobal.Instance().ActiveBusiness = new OPUS.Data.Main.Business();
            try
            {
                using (var form = new frmReportPatients())
                {
                    var patients = new List<Patient>();
                    // AddPatients fills the list it is handed instead of returning one, so the
                    // test passes its own list and reads it afterwards.
                    typeof(frmReportPatients).GetMethod("AddPatients", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { patients });
                    Patient p = Assert.Single(patients);
                    Assert.Equal("FEMALE", p.Sex);
                    Assert.Equal("Klinik Syd", p.RespBusiness);
                    Assert.Equal("Dr Ek", p.RespEmployee);
                    Assert.Equal("", p.CostCenter);
                    Assert.Equal(new DateTime(2020, 3, 1), p.RegMoved);
                    Assert.Null(p.RegDeceased);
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

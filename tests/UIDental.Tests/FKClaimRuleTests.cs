using System;
using System.Data;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class FKClaimRuleTests
    {
        // ATB (the general dental care subsidy) applies to a claim only when the patient's SIO registration date,
        // read from the digits of the FK commentary, lies before the claim period's start date.
        [Fact]
        public void ATBIsEnabledOnlyWhenTheCommentaryDateIsBeforeTheStartDate()
        {
            UISeTVR2008 ui = new UISeTVR2008();
            DateTime start = new DateTime(2017, 1, 1);

            Assert.True(ui.IsATBEnabledCheckByDate("Registrerad 2016-12-15 hos FK", start));
            Assert.False(ui.IsATBEnabledCheckByDate("20170101", start));
            Assert.False(ui.IsATBEnabledCheckByDate("20170315 registrerad", start));
            Assert.False(ui.IsATBEnabledCheckByDate("ingen registrering", start));
        }

        // Validating a claim while no patient is selected: the user closes the patient search that the validation
        // opens, nothing is sent to FK, and the validation ends without a result (the claim form then returns false).
        [Fact]
        public void ValidationWithoutASelectedPatientEndsWithoutAResult()
        {
            OpusGlobal og = OpusGlobal.Instance();
            EmployeeHandler employee = (EmployeeHandler)FormatterServices.GetUninitializedObject(typeof(EmployeeHandler));
            employee.Data = new OPUS.Data.Main.Employee();
            og.ActiveEmployeeHandler = employee;
            BusinessHandler business = (BusinessHandler)FormatterServices.GetUninitializedObject(typeof(BusinessHandler));
            business.Data = new OPUS.Data.Main.Business();
            og.ActiveBusinessHandler = business;
            og.DelOpenCustomerSearch = (sender, e) => new CustomerSearchResult { DialogResult = DialogResult.Cancel };
            DataSet claim = new DataSet();
            DataTable message = claim.Tables.Add("SeClaimMessage");
            foreach (string c in new[] { "PatientActor_ID", "ClinicID", "ProviderSocialInsuranceNo", "ATBUsageCount", "ATBAmount", "HighCostResetFlag" })
                message.Columns.Add(c, typeof(object));
            message.Rows.Add(4711);
            claim.Tables.Add("SEClaimMessageTreatments").Columns.Add("SEClaimMessageTreatmentsID", typeof(int));
            try
            {
                object result = new UISeTVR2008().ValidateRequest_V8(claim, 0, 0m, 0m, 0, false, 0, 0, false, false, DateTime.Today,
                    OPUS.Main.FKClaimMode.New, null, false);
                Assert.Null(result);
            }
            finally
            {
                og.DelOpenCustomerSearch = null;
                og.ActiveEmployeeHandler = null;
                og.ActiveBusinessHandler = null;
            }
        }
    }
}

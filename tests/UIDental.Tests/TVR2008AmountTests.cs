using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class TVR2008AmountTests
    {
        // frmTVR2008 spreads the special subsidy (STB) over the treatments whose code allows it, then the general
        // subsidy (ATB) over what STB left of each price, then prices each row: 90 % state compensation (STE) of the
        // rest for subsidy type 1, the high-cost part (HCP, reference price minus subsidies) otherwise.
        [Fact]
        public void SubsidiesAreSpreadOverTheTreatmentsAndThePatientPaysTheRest()
        {
            Type form = typeof(frmTVR2008);
            Type rowType = form.GetNestedType("TreatmentRow", BindingFlags.NonPublic);
            object f = FormatterServices.GetUninitializedObject(form);
            GC.SuppressFinalize(f);
            IList rows = (IList)Activator.CreateInstance(typeof(System.Collections.Generic.List<>).MakeGenericType(rowType));
            rows.Add(Row(rowType, "101", 0, 600m, 500m));
            rows.Add(Row(rowType, "201", 1, 1000m, 900m));
            rows.Add(Row(rowType, "999", 0, 400m, 400m));

            Call(f, "AddSTB", rows, 1000m);
            Call(f, "AddATB", rows, 300m);
            Call(f, "CalculatePatientPrice", rows);

            Assert.Equal(new[] { 600m, 400m, 0m }, Values(rows, "STB"));
            Assert.Equal(new[] { 0m, 300m, 0m }, Values(rows, "ATB"));
            Assert.Equal(new[] { 0m, 270m, 0m }, Values(rows, "STE"));
            Assert.Equal(new[] { 0m, 0m, 400m }, Values(rows, "HCP"));
            Assert.Equal(new[] { 0m, 30m, 400m }, Values(rows, "PatientPrice"));
        }

        // The claim's expected compensation: each reimbursed journal row is compensated through 007's classic service at
        // the running high cost (50 % between 3000 and 15000), which then grows by the row's reference price. An STB code
        // row whose STB still exceeds the reference price is compensated on its whole fee; STB and ATB shrink by the fee.
        [Fact]
        public void EstimatedCompensationFollowsTheRunningHighCost()
        {
            // the active patient's FK data as the server would have given it (the compensation reads it first)
            OPUS.Global.PatientHandler patient = (OPUS.Global.PatientHandler)OPUS.Global.OpusGlobal.Instance().ActiveCustomerHandler;
            typeof(OPUS.Global.PatientHandler).GetField("_FKPatientData", BindingFlags.NonPublic | BindingFlags.Instance)
                .SetValue(patient, new OPUS.Data.Dental.SeFKPatient(new DataSet()));
            ConstructorInfo ctor = typeof(frmTVR2008).GetConstructor(BindingFlags.NonPublic | BindingFlags.Instance, null,
                new[] { typeof(OPUS.Global.PatientHandler), typeof(OPUS.Main.FKClaimMode) }, null);
            object form = ctor.Invoke(new object[] { null, OPUS.Main.FKClaimMode.View });
            DataSet record = new DataSet();
            DataTable journal = record.Tables.Add("Journal");
            journal.Columns.Add("ID", typeof(int));
            journal.Columns.Add("TakstID", typeof(string));
            journal.Columns.Add("Hon", typeof(double));
            journal.Columns.Add("FKHon2", typeof(double));
            journal.Rows.Add(1, "101", 1200d, 1000d);
            journal.Rows.Add(2, "999", 800d, 500d);
            journal.Rows.Add(3, "999", 900d, 900d);

            object[] args = { 0m, 0m, record, new List<int> { 1, 2 }, false, 0m, 1500m, 2000m };
            decimal total = (decimal)typeof(frmTVR2008).GetMethod("CalculateTotalHighCostAmount", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(form, args);
            ((IDisposable)form).Dispose();

            // 1200 at 2000: 1000 fills up to the 3000 limit, 200 at 50 %; 500 at 3000: all at 50 %
            Assert.Equal(350m, total);
            Assert.Equal(3500m, args[0]);
            Assert.Equal(1500m, args[1]);
            Assert.Equal(-800m, args[5]);
            Assert.Equal(300m, args[6]);
        }

        // The claim form's notes box (typed in, or filled by the notes dialog) is what the claim saves as its notes.
        [Fact]
        public void NotesEnteredInTheClaimFormReachTheClaim()
        {
            ConstructorInfo ctor = typeof(frmTVR2008).GetConstructor(BindingFlags.NonPublic | BindingFlags.Instance, null,
                new[] { typeof(OPUS.Global.PatientHandler), typeof(OPUS.Main.FKClaimMode) }, null);
            object form = ctor.Invoke(new object[] { null, OPUS.Main.FKClaimMode.View });
            DataSet ds = new DataSet();
            ds.Tables.Add("SeClaimMessage").Columns.Add("Notes", typeof(string));
            ds.Tables["SeClaimMessage"].Rows.Add("");
            var claim = new OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.SeClaimMessage(ds);
            typeof(frmTVR2008).GetField("_claim", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, claim);

            ((System.Windows.Forms.TextBox)typeof(frmTVR2008).GetField("txtNotes", BindingFlags.NonPublic | BindingFlags.Instance)
                .GetValue(form)).Text = "Kontroll om 6 mån ";
            ((IDisposable)form).Dispose();

            Assert.Equal("Kontroll om 6 mån", claim.Notes);
        }

        private static object Row(Type rowType, string code, int subsidyType, decimal price, decimal referencePrice)
        {
            object row = Activator.CreateInstance(rowType, true);
            rowType.GetProperty("TreatmentCode").SetValue(row, code);
            rowType.GetProperty("SubsidyType").SetValue(row, subsidyType);
            rowType.GetProperty("Price").SetValue(row, price);
            rowType.GetProperty("ReferencePrice").SetValue(row, referencePrice);
            return row;
        }

        private static void Call(object form, string method, params object[] args)
        {
            form.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, args);
        }

        private static decimal[] Values(IList rows, string property)
        {
            decimal[] values = new decimal[rows.Count];
            for (int i = 0; i < rows.Count; i++)
                values[i] = (decimal)rows[i].GetType().GetProperty(property).GetValue(rows[i]);
            return values;
        }
    }
}

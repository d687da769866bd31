using System;
using System.Collections;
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

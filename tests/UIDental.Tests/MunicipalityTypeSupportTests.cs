/*
 * Builds claims of one treatment each with the Claim helper.
 * MunicipalityTypeSupportController.SetSupportPercents then fills in district and support amount
 * from a register table of dated rows, and GetDailyTotals groups the claims by treatment day.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using Xunit;

namespace UIDental.Tests
{
    public class MunicipalityTypeSupportTests
    {
        private static MunicipalityTypeSupportClaim Claim(string id, string code, DateTime date, decimal price)
        {
            var claim = new MunicipalityTypeSupportClaim { ClaimID = id, MunicipalityCode = code };
            claim.Treatments.Add(new MunicipalityTypeSupportClaim.Treatment { TreatmentDate = date, ReferencePrice = price });
            return claim;
        }

        // frmMunicipalityTypeSupport's support column and daily view: each claim takes the register's percent valid at its
        // treatment date; a code the register lacks gives no support; one daily row adds up the claims of the day.
        [Fact]
        public void SupportFollowsTheRegisterRowValidAtTheTreatmentAndAddsUpPerDay()
        {
            var register = new DataTable();
            register.Columns.Add("MunicipalityCode");
            register.Columns.Add("MunicipalityType");
            register.Columns.Add("SupportPercent", typeof(decimal));
            register.Columns.Add("ValidFrom", typeof(DateTime));
            register.Rows.Add("2584", "Landsbygd", 20m, new DateTime(2020, 1, 1));
            // Code 2584 has two rows with different ValidFrom, and each claim takes the latest row
            // not after its treatment date. Claim A, treated after the later start, gets 50% of
            // 1000 = 500. Claim C, treated between the two starts, gets 20% of 300 = 60.
            register.Rows.Add("2584", "Glesbygd", 50m, new DateTime(2024, 1, 1));

            var day = new DateTime(2024, 3, 5);
            var claims = new List<MunicipalityTypeSupportClaim>
            {
                Claim("A", "2584", day, 1000m),
                Claim("B", "0180", day, 400m),
                Claim("C", "2584", new DateTime(2023, 6, 1), 300m)
            };
            MunicipalityTypeSupportController.SetSupportPercents(claims, register);

            Assert.Equal("Glesbygd", claims[0].District);
            Assert.Equal(500m, claims[0].SupportAmount);
            // Claim B's code 0180 has no register row, so its support is 0.
            Assert.Equal(0m, claims[1].SupportAmount);
            Assert.Equal(60m, claims[2].SupportAmount);

            var totals = MunicipalityTypeSupportController.GetDailyTotals(claims);
            Assert.Equal(2, totals.Count);
            // The earlier day comes first. The later day's row adds claims A and B: reference 1000
            // + 400 = 1400, support 500 + 0 = 500.
            Assert.Equal(new DateTime(2023, 6, 1), totals[0].TreatmentDate);
            Assert.Equal(new[] { "A", "B" }, totals[1].ClaimIDs);
            Assert.Equal(1400m, totals[1].ReferencePrice);
            Assert.Equal(500m, totals[1].SupportAmount);
        }
    }
}

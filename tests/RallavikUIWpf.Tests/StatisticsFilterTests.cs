/*
 * Checks the statistics filter view models: how the date period is bounded, which of enterprise,
 * business or employee supplies its id, how a school or its area is chosen, and the span a
 * birth-year range covers. The models hand back their values through ref parameters. The test
 * presets these to -1, null or MinValue so it can see which ones get overwritten.
 */
using System;
using OPUS.UI.General;
using Rallavik.UI.Wpf.ViewModel.BaseViewModels;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class StatisticsFilterTests
    {
        [Fact]
        public void The_period_runs_from_the_first_day_to_the_start_of_the_day_after_the_last()
        {
            // Both dates carry a time of day. From keeps only the date, and To becomes midnight
            // after the last day, so 9:15 on the last day still falls inside a half-open range.
            var period = new DateFromToYearBaseViewModel { DateIntervallChecked = true };
            period.FromDate = new DateTime(2026, 1, 1, 14, 30, 0);
            period.ToDate = new DateTime(2026, 3, 1, 9, 15, 0);

            Assert.Equal(new DateTime(2026, 1, 1), period.From);
            Assert.Equal(new DateTime(2026, 3, 2), period.To);
        }

        [Fact]
        public void The_checked_scope_alone_gives_its_id_and_its_name()
        {
            var scope = new AllEnterpriseBusinessEmployeeBaseViewModel
            {
                SelectedEnterprise = new CboItemOpus(3, "Enterprise"),
                SelectedBusiness = new CboItemOpus(17, "North clinic"),
                SelectedEmployee = new CboItemOpus(42, "Dentist")
            };
            // Starting at -1 shows that the scopes left unchecked are set to 0, not left
            // unchanged.
            int enterprise = -1, business = -1, employee = -1;

            scope.BusinessChecked = true;
            scope.SetEnterpriseBusinessEmployee(ref enterprise, ref business, ref employee);
            Assert.Equal(new[] { 0, 17, 0 }, new[] { enterprise, business, employee });
            Assert.Equal("North clinic", scope.SearchString());

            // Checking another scope clears the one before.
            scope.EmployeeChecked = true;
            // The scope flags exclude each other, so setting one clears the others.
            Assert.False(scope.BusinessChecked);
            scope.SetEnterpriseBusinessEmployee(ref enterprise, ref business, ref employee);
            Assert.Equal(new[] { 0, 0, 42 }, new[] { enterprise, business, employee });

            // All writes 0 for every id, and its search string is empty.
            scope.AllChecked = true;
            scope.SetEnterpriseBusinessEmployee(ref enterprise, ref business, ref employee);
            Assert.Equal(new[] { 0, 0, 0 }, new[] { enterprise, business, employee });
            Assert.Equal("", scope.SearchString());
        }

        [Fact]
        public void A_school_imported_from_PRIVILIX_filters_by_its_district_area_and_birth_years_span_whole_years()
        {
            var place = new MunicipalityCodeSchoolBaseViewModel { SelectedMunicipalityCode = new CboItemOpus(301, "Oslo") };
            int municipality = -1, school = -1;
            string area = null;

            // A school item with a third value is filtered by that area, with the school id 0.
            // Without it, the school id is used and the area becomes "".
            place.SelectedSchool = new CboItemOpus(12, "Imported school", "0301-04");
            place.GetIds(ref municipality, ref school, ref area);
            Assert.Equal(new object[] { 301, 0, "0301-04" }, new object[] { municipality, school, area });

            place.SelectedSchool = new CboItemOpus(12, "Own school");
            place.GetIds(ref municipality, ref school, ref area);
            Assert.Equal(new object[] { 301, 12, "" }, new object[] { municipality, school, area });

            var years = new BirthYearFromToBaseViewModel { SelectedYearFrom = 2010, SelectedYearTo = 2012 };
            // While BirthYearChecked is false, GetDateIntervall leaves from as MinValue. Once
            // checked, the span runs from the first day of the from-year to the last day of the
            // to-year.
            DateTime from = DateTime.MinValue, to = DateTime.MinValue;
            years.GetDateIntervall(ref from, ref to);
            Assert.Equal(DateTime.MinValue, from);                    // unchecked: the query leaves birth dates out
            years.BirthYearChecked = true;
            years.GetDateIntervall(ref from, ref to);
            Assert.Equal(new[] { new DateTime(2010, 1, 1), new DateTime(2012, 12, 31) }, new[] { from, to });
        }
    }
}

using System;
using OPUS.BusinessLogic.Entities;
using OPUS.UI.General;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class MessageCentralFilterTests
    {
        // The message centre's filter as the message searches take it: no scope, period or patient is no condition;
        // a checked clinic gives its ID alone, a checked period its first and last whole day, "this patient only" the patient.
        [Fact]
        public void The_list_filter_carries_the_checked_clinic_period_and_patient()
        {
            var messages = new MessageCentralViewModel { ActivePatientId = 42 };
            GlobalSearchCriteria all = messages.GetCriteria();
            Assert.Equal(new[] { "0", "0", "0" }, new[] { all.Organization, all.Business, all.Employee });
            Assert.Equal(DateTime.MinValue, all.FromDate);
            Assert.Equal(0, all.ActivePatientId);

            messages.Scope.SelectedBusiness = new CboItemOpus(17, "North clinic");
            messages.Scope.BusinessChecked = true;
            messages.Period.DateIntervallChecked = true;
            messages.Period.FromDate = new DateTime(2026, 3, 1, 15, 0, 0);
            messages.Period.ToDate = new DateTime(2026, 3, 31, 9, 0, 0);
            messages.ActivePatientOnly = true;
            GlobalSearchCriteria narrowed = messages.GetCriteria();
            Assert.Equal(new[] { "0", "17", "0" }, new[] { narrowed.Organization, narrowed.Business, narrowed.Employee });
            Assert.Equal(new DateTime(2026, 3, 1), narrowed.FromDate);
            Assert.Equal(new DateTime(2026, 3, 31), narrowed.ToDate);
            Assert.Equal(42, narrowed.ActivePatientId);
        }
    }
}

using System;
using OPUS.BusinessLogic.EventArg.OpenView;
using Rallavik.UI.Wpf.Base;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class OpenViewSubscriberTests
    {
        [Fact]
        public void Each_open_view_message_names_its_screen_and_other_messages_pass_through()
        {
            Assert.Equal(new[] { "Rallavik.UI.Wpf.Windows.frmPatientCategory" }, OpenViewSubscriber.ViewFor(typeof(OpenPatientCategoryEventArgs)));
            Assert.Equal(new[] { "Rallavik.UI.Wpf.Windows.frmSelectHomeAndSection" }, OpenViewSubscriber.ViewFor(typeof(OpenSelectHomeAndSectionEventArgs)));
            Assert.Equal(new[] { "Rallavik.UI.Wpf.View.IcelandSjukraView" }, OpenViewSubscriber.ViewFor(typeof(OpenIcelandSjukraEventArgs)));
            // A view bound to a view model gets both names.
            Assert.Equal(new[] { "Rallavik.UI.Wpf.View.PerioStatisticsView", "Rallavik.UI.Wpf.ViewModel.PerioStatisticsViewModel" },
                OpenViewSubscriber.ViewFor(typeof(OpenPerioStatisticsEventArgs)));
            // Messages that open no WPF screen (the journal is a WinForms screen) are not taken.
            Assert.Null(OpenViewSubscriber.ViewFor(typeof(OpenJournalEventArgs)));
            Assert.Null(OpenViewSubscriber.ViewFor(typeof(EventArgs)));
            new OpenViewSubscriber().OnMessagePosted(this, EventArgs.Empty);
        }
    }
}

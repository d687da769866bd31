/*
 * Checks OpenViewSubscriber. ViewFor maps each open-message type to the full names of the screens
 * it creates. Every name must be defined in the subscriber's own assembly, which is read from its
 * metadata so that no WPF type is loaded. Other types map to null. The remaining tests post one
 * message each through OnMessagePosted and check the effect: either an exception trace that names
 * the screen being built, or the OpusGlobal OpenActor event raised with the message's values.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection.Metadata;
using System.Reflection.PortableExecutable;
using OPUS.BusinessLogic.EventArg.OpenView;
using Rallavik.UI.Wpf.Base;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class OpenViewSubscriberTests
    {
        /// <summary>
        /// Full names of the types Opus.UI.Wpf defines, read from its metadata (loading a WPF type needs WPF).
        /// </summary>
        private static HashSet<string> BuiltTypes()
        {
            var names = new HashSet<string>();
            // Assembly.Location is the file on disk; disposing the PEReader and the stream closes
            // it again.
            using (var stream = File.OpenRead(typeof(OpenViewSubscriber).Assembly.Location))
            using (var pe = new PEReader(stream))
            {
                MetadataReader reader = pe.GetMetadataReader();
                // Nested types have no namespace of their own in metadata, so they appear here as
                // "." plus their name; every expected name below is a top-level type.
                foreach (TypeDefinitionHandle handle in reader.TypeDefinitions)
                {
                    TypeDefinition type = reader.GetTypeDefinition(handle);
                    // For non-nested, non-generic types, Namespace.Name matches the name the
                    // subscriber returns.
                    names.Add(reader.GetString(type.Namespace) + "." + reader.GetString(type.Name));
                }
            }
            return names;
        }

        [Fact]
        public void Each_message_that_opens_a_screen_names_screens_the_assembly_builds_and_other_messages_pass_through()
        {
            // Each key is a message type, and its value lists the names in the order ViewFor
            // returns them; a two-entry value lists the view first and its view model second.
            var opens = new Dictionary<Type, string[]>
            {
                // windows, shown modal
                { typeof(OpenActivityAuditEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmActivityAudit" } },
                { typeof(OpenCustomerEventArgs), new[] { "Rallavik.UI.Wpf.Windows.ActorAdministration.frmCustomer" } },
                { typeof(OpenPatientCategoryEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPatientCategory" } },
                { typeof(OpenPatientCategoryStatisticsEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPatientCategoryStatistics" } },
                { typeof(OpenSelectHomeAndSectionEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmSelectHomeAndSection" } },
                { typeof(OpenSmsStatusEventArgs), new[] { "Rallavik.UI.Wpf.View.SmsStatusView" } },
                { typeof(OpenPediatricResponsibilityEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPediatricResponsibility" } },
                { typeof(OpenDialogueEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmDialogue" } },
                { typeof(OpenSearchFreeWorkPeriodsEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmSearchFreeWorkPeriods" } },
                { typeof(OpenFileManagementFKEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmFKFileManagement" } },
                { typeof(OpenDynamicPrintoutEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmDynamicPrintouts" } },
                { typeof(OpenTreatmentRequestEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmTreatmentRequest" } },
                { typeof(OpenRemittanceEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmRemittance" } },
                { typeof(OpenPreAssessmentSTBEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPreAssessmentSTB" } },
                { typeof(OpenRemittanceResponseEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmRemittanceResponse" } },
                // windows with their view models
                { typeof(OpenDeviationStatisticsEventArgs), new[] { "Rallavik.UI.Wpf.View.DeviationStatisticsView", "Rallavik.UI.Wpf.ViewModel.DeviationStatisticsViewModel" } },
                { typeof(OpenDeviationsHistoryEventArgs), new[] { "Rallavik.UI.Wpf.View.DeviationsHistory", "Rallavik.UI.Wpf.ViewModel.DeviationsHistoryViewModel" } },
                { typeof(OpenDistrictEventArgs), new[] { "Rallavik.UI.Wpf.View.DistrictView", "Rallavik.UI.Wpf.ViewModel.DistrictViewModel" } },
                { typeof(OpenBusinessDimensionsEventArgs), new[] { "Rallavik.UI.Wpf.View.BusinessDimensionsView", "Rallavik.UI.Wpf.ViewModel.BusinessDimensionsViewModel" } },
                { typeof(OpenBusinessResourceEventArgs), new[] { "Rallavik.UI.Wpf.View.BusinessResourceView", "Rallavik.UI.Wpf.ViewModel.BusinessResourceViewModel" } },
                { typeof(OpenEprescriptionNorwayEventArgs), new[] { "Rallavik.UI.Wpf.View.EprescriptionNorwayView", "Rallavik.UI.Wpf.ViewModel.EprescriptionNorwayViewModel" } },
                { typeof(OpenDeviationEventArgs), new[] { "Rallavik.UI.Wpf.View.DeviationView", "Rallavik.UI.Wpf.ViewModel.DeviationViewModel" } },
                { typeof(OpenSchoolsEventArgs), new[] { "Rallavik.UI.Wpf.View.SchoolsView", "Rallavik.UI.Wpf.ViewModel.SchoolsViewModel" } },
                { typeof(OpenPermissionGridEventArgs), new[] { "Rallavik.UI.Wpf.View.PermissionGridView", "Rallavik.UI.Wpf.ViewModel.PermissionGrid" } },
                { typeof(OpenUserPKILoginListEventArgs), new[] { "Rallavik.UI.Wpf.View.UserPKILoginListView", "Rallavik.UI.Wpf.ViewModel.UserPKILoginListViewModel" } },
                // a view model that opens its own window
                { typeof(OpenBookingModelAndPreblockListEventArgs), new[] { "Rallavik.UI.Wpf.ViewModel.BookingModelAndPreblockListViewModel" } },
                // pages, hosted in frmMdiChild
                { typeof(OpenMessageCentralEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmMessageCentral" } },
                { typeof(OpenIcelandSjukraEventArgs), new[] { "Rallavik.UI.Wpf.View.IcelandSjukraView" } },
                { typeof(OpenCountyInvoicingEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmCountyInvoicing" } },
                { typeof(OpenPerioStatisticsEventArgs), new[] { "Rallavik.UI.Wpf.View.PerioStatisticsView", "Rallavik.UI.Wpf.ViewModel.PerioStatisticsViewModel" } },
                { typeof(OpenPediatricStatisticsEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPediatricsStatistics" } },
                { typeof(OpenEconomicScedularStatisticsEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmEconomicScedularStatistic" } },
                { typeof(OpenPatientBalanceReportEventArgs), new[] { "Rallavik.UI.Wpf.Windows.frmPatinetBalanceReport" } },
            };
            HashSet<string> built = BuiltTypes();
            // frmMdiChild never comes out of ViewFor, but the page entries are hosted in it, so it
            // must be built too.
            Assert.Contains("Rallavik.UI.Wpf.Windows.frmMdiChild", built);
            foreach (var message in opens)
            {
                // Arrays are compared element by element, so both the count and the order of the
                // names must match.
                Assert.Equal(message.Value, OpenViewSubscriber.ViewFor(message.Key));
                foreach (string name in message.Value)
                    Assert.True(built.Contains(name), message.Key.Name + " -> " + name + " is not built");
            }
            // Messages that open no WPF screen (the journal is a WinForms screen) are not taken.
            Assert.Null(OpenViewSubscriber.ViewFor(typeof(OpenJournalEventArgs)));
            // A base EventArgs is not an open message, so it maps to nothing.
            Assert.Null(OpenViewSubscriber.ViewFor(typeof(EventArgs)));
            // Posting a message that maps to nothing must not throw; any exception fails the test.
            new OpenViewSubscriber().OnMessagePosted(this, EventArgs.Empty);
        }

        // The referral and dialogue windows post "go to the link settings" when the Galbemex settings are missing: the
        // link settings window (007's Service.GetGalbemexLinkSettings) opens and reads its settings, here up to the
        // missing database.
        [Fact]
        public void The_link_settings_message_opens_the_link_settings_window()
        {
            // Record.Exception captures the exception instead of failing, because building the
            // window stops on the database.
            Exception e = Record.Exception(() => new OpenViewSubscriber().OnMessagePosted(this, new OpenLinkSettingsEventArgs()));
            Assert.NotNull(e);
            // Finding the window's name in the trace shows that its construction was reached.
            Assert.Contains("frm_LinkSettings", e.ToString());
        }

        // The receiver list's "open the card" of a receiver that lacks its address: the main window opens the card through
        // OpusGlobal's OpenActor, for that actor and type, with the list's edit and customer-number choices.
        [Fact]
        public void The_receivers_card_message_opens_the_card_through_OpusGlobal()
        {
            OPUS.Data.Main.OpusActorEventArgs opened = null;
            // The handler is kept in a variable so that the same delegate can be removed in the
            // finally block.
            OPUS.Global.OpusGlobal.OpusPatientEventHandler open = (sender, e) => opened = e;
            // OpusGlobal.Instance() is shared, so the subscription stays in place beyond this test
            // until it is removed.
            OPUS.Global.OpusGlobal.Instance().OpenActor += open;
            try
            {
                new OpenViewSubscriber().OnMessagePosted(this, new OpenCustomerUIEventArgs(7, OPUS.Data.Main.ActorType.CommunicationParty, true, false));
            }
            finally
            {
                // Removing the handler here keeps later posts from writing into this test's
                // variable, even if the post above throws.
                OPUS.Global.OpusGlobal.Instance().OpenActor -= open;
            }
            // The values are boxed and compared with Equals; if the event was never raised, opened
            // is null and this line throws.
            Assert.Equal(new object[] { 7, OPUS.Data.Main.ActorType.CommunicationParty, true, false },
                new object[] { opened.ActorID, opened.TypeOfActor, opened.ActivationMode, opened.SetCustomerNo });
        }

        // The business dimensions' "..." of a cost-centre dimension: the business's card (032 BusinessUI) is made for that
        // business; here it stops in frmBusiness's Translate (its placeholder text has no link address).
        [Fact]
        public void The_business_message_of_the_dimensions_opens_the_business_card()
        {
            // The business card's construction throws partway through, so the exception is
            // captured and inspected.
            Exception e = Record.Exception(() => new OpenViewSubscriber().OnMessagePosted(this, new OpenBusinessActorEventArgs(5)));
            Assert.NotNull(e);
            // The BusinessUI constructor frame in the trace shows that the message reached the
            // card for business 5.
            Assert.Contains("OPUS.UI.Main.BusinessUI..ctor", e.ToString());
        }
    }
}

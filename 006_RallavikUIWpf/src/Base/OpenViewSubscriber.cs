using System;
using System.Collections.Generic;
using System.Reflection;
using System.Windows;
using System.Windows.Controls;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Interfaces;

namespace Rallavik.UI.Wpf.Base
{
    /// <summary>
    /// The screens post OPUS.BusinessLogic.EventArg.OpenView.*EventArgs through the
    /// MessageBroker and read the results back from the args after PostMessage returns. This subscriber opens the
    /// WPF screen of each args type: the screen takes the args in its constructor (or BindData, or a view model
    /// that becomes its DataContext); a Window is shown modal, a Page is hosted in frmMdiChild under the main form; a view
    /// model that opens its own window (BookingModelAndPreblockListViewModel) is only created.
    /// </summary>
    public partial class OpenViewSubscriber : ISubscriber
    {
        /// <summary>
        /// Args type to screen (and view model) names under Rallavik.UI.Wpf; names, so that the table is read
        /// without loading WPF types.
        /// </summary>
        private static readonly Dictionary<Type, string[]> Views = new Dictionary<Type, string[]>
        {
            { typeof(OpenActivityAuditEventArgs), new[] { "Windows.frmActivityAudit" } },
            // The view model creates, shows and closes its own view (BookingModelAndPreblockListView).
            { typeof(OpenBookingModelAndPreblockListEventArgs), new[] { "ViewModel.BookingModelAndPreblockListViewModel" } },
            // 056's Options menu: the active business's dimensions.
            { typeof(OpenBusinessDimensionsEventArgs), new[] { "View.BusinessDimensionsView", "ViewModel.BusinessDimensionsViewModel" } },
            { typeof(OpenBusinessResourceEventArgs), new[] { "View.BusinessResourceView", "ViewModel.BusinessResourceViewModel" } },
            { typeof(OpenCountyInvoicingEventArgs), new[] { "Windows.frmCountyInvoicing" } },
            { typeof(OpenCustomerEventArgs), new[] { "Windows.ActorAdministration.frmCustomer" } },
            // A journal line's deviation report (007's journal; the caller reads Saved and the deviation's GUID and text back).
            { typeof(OpenDeviationEventArgs), new[] { "View.DeviationView", "ViewModel.DeviationViewModel" } },
            { typeof(OpenDeviationStatisticsEventArgs), new[] { "View.DeviationStatisticsView", "ViewModel.DeviationStatisticsViewModel" } },
            { typeof(OpenDeviationsHistoryEventArgs), new[] { "View.DeviationsHistory", "ViewModel.DeviationsHistoryViewModel" } },
            { typeof(OpenDialogueEventArgs), new[] { "Windows.frmDialogue" } },
            // 007's journal: a new implant or adverse-reaction printout, or a stored one by its ID.
            { typeof(OpenDynamicPrintoutEventArgs), new[] { "Windows.frmDynamicPrintouts" } },
            { typeof(OpenDistrictEventArgs), new[] { "View.DistrictView", "ViewModel.DistrictViewModel" } },
            { typeof(OpenEconomicScedularStatisticsEventArgs), new[] { "Windows.frmEconomicScedularStatistic" } },
            { typeof(OpenEprescriptionNorwayEventArgs), new[] { "View.EprescriptionNorwayView", "ViewModel.EprescriptionNorwayViewModel" } },
            { typeof(OpenFileManagementFKEventArgs), new[] { "Windows.frmFKFileManagement" } },
            { typeof(OpenIcelandSjukraEventArgs), new[] { "View.IcelandSjukraView" } },
            { typeof(OpenMessageCentralEventArgs), new[] { "Windows.frmMessageCentral" } },
            // 056's menu (Economy): the patients' balance report (the class keeps its misspelt name).
            { typeof(OpenPatientBalanceReportEventArgs), new[] { "Windows.frmPatinetBalanceReport" } },
            { typeof(OpenPatientCategoryEventArgs), new[] { "Windows.frmPatientCategory" } },
            { typeof(OpenPatientCategoryStatisticsEventArgs), new[] { "Windows.frmPatientCategoryStatistics" } },
            { typeof(OpenPediatricResponsibilityEventArgs), new[] { "Windows.frmPediatricResponsibility" } },
            { typeof(OpenPediatricStatisticsEventArgs), new[] { "Windows.frmPediatricsStatistics" } },
            { typeof(OpenPerioStatisticsEventArgs), new[] { "View.PerioStatisticsView", "ViewModel.PerioStatisticsViewModel" } },
            // 032's user groups (Permissions): every group's rights side by side.
            { typeof(OpenPermissionGridEventArgs), new[] { "View.PermissionGridView", "ViewModel.PermissionGrid" } },
            { typeof(OpenPreAssessmentSTBEventArgs), new[] { "Windows.frmPreAssessmentSTB" } },
            { typeof(OpenRemittanceEventArgs), new[] { "Windows.frmRemittance" } },
            { typeof(OpenRemittanceResponseEventArgs), new[] { "Windows.frmRemittanceResponse" } },
            { typeof(OpenSearchFreeWorkPeriodsEventArgs), new[] { "Windows.frmSearchFreeWorkPeriods" } },
            // The school picker of 055's appointment statistics and 007's tooth-health report (chosen schools into the args' ResultList).
            { typeof(OpenSchoolsEventArgs), new[] { "View.SchoolsView", "ViewModel.SchoolsViewModel" } },
            { typeof(OpenSelectHomeAndSectionEventArgs), new[] { "Windows.frmSelectHomeAndSection" } },
            { typeof(OpenSmsStatusEventArgs), new[] { "View.SmsStatusView" } },
            // 007's journal: a new treatment request, or the recorded one read-only.
            { typeof(OpenTreatmentRequestEventArgs), new[] { "Windows.frmTreatmentRequest" } },
            // 056's Authority menu: the users' PKI logins.
            { typeof(OpenUserPKILoginListEventArgs), new[] { "View.UserPKILoginListView", "ViewModel.UserPKILoginListViewModel" } },
        };

        /// <summary>
        /// Full names of the screen and, where it has one, its view model for an args type; null for other messages.
        /// </summary>
        public static string[] ViewFor(Type argsType)
        {
            string[] names;
            if (argsType == null || !Views.TryGetValue(argsType, out names))
                return null;
            return Array.ConvertAll(names, n => "Rallavik.UI.Wpf." + n);
        }

        public void OnMessagePosted(object sender, EventArgs e)
        {
            if (e is OpenLinkSettingsEventArgs)
            {
                ShowLinkSettings();
                return;
            }
            // The journal after a record line is written from a message or request, a referral is cancelled, or a patient
            // is chosen (006's message centre and treatment request, 007's card payment, 032's wizard): the active patient's.
            if (e is OpenJournalEventArgs)
            {
                ShowJournal();
                return;
            }
            // The business dimensions' "..." of a cost-centre dimension: the business's card (032), where its cost centre is chosen.
            OpenBusinessActorEventArgs business = e as OpenBusinessActorEventArgs;
            if (business != null)
            {
                ShowBusiness(business.BusinessID);
                return;
            }
            // The receiver list's "open the card" of a receiver that lacks its address (frmAddRecievers): the main window's card
            // through OpusGlobal's OpenActor, as the WinForms screens open an actor's card.
            OpenCustomerUIEventArgs card = e as OpenCustomerUIEventArgs;
            if (card != null)
            {
                OPUS.Global.OpusGlobal.Instance().OpenPatientByID(sender, new OPUS.Data.Main.OpusActorEventArgs(card.actorID, card.actorType, card.setCustomerNo, card.activateMode));
                return;
            }
            // A new communication template controller (022's Facade.CommunicationTemplateManagement, which the main window's
            // and the archive list's Edit templates show as their window) asks for its provider: 032's template editor.
            OPUS.BusinessLogic.Controllers.CommunicationTemplateController templates = sender as OPUS.BusinessLogic.Controllers.CommunicationTemplateController;
            if (e is OPUS.BusinessLogic.EventArg.AttachCommunicationTemplateProviderEventArgs && templates != null)
            {
                templates.CommunicationProvider = new OPUS.UI.Main.Communication.frmCommunicationTemplate();
                return;
            }
            string[] names = ViewFor(e == null ? null : e.GetType());
            if (names == null)
                return;
            // A screen (or view model) whose file is still left out of the build is not in the assembly: nothing opens.
            Type[] types = Array.ConvertAll(names, n => typeof(OpenViewSubscriber).Assembly.GetType(n));
            if (Array.IndexOf(types, null) >= 0)
                return;
            Show(types, sender, e);
        }

        /// <summary>
        /// Creates the screen, hands it the args and shows it. Kept apart from OnMessagePosted, which every posted
        /// message passes, so that WPF is loaded only when a screen opens.
        /// </summary>
        private void Show(Type[] types, object sender, EventArgs e)
        {
            Type viewType = types[0];
            object view = Create(viewType, sender, e);
            MethodInfo bind = viewType.GetMethod("BindData", new[] { e.GetType() });
            if (bind != null)
                bind.Invoke(view, new object[] { e });
            if (types.Length > 1)
            {
                object viewModel = Create(types[1], sender, e);
                // The view models close and read their view through View (DeviationStatisticsViewModel, PerioStatisticsViewModel,
                // DistrictViewModel, BusinessResourceViewModel, DeviationsHistoryViewModel, EprescriptionNorwayViewModel).
                PropertyInfo viewProperty = types[1].GetProperty("View");
                if (viewProperty != null && viewProperty.CanWrite && viewProperty.PropertyType.IsAssignableFrom(viewType))
                    viewProperty.SetValue(viewModel, view, null);
                ((FrameworkElement)view).DataContext = viewModel;
            }

            Window window = view as Window;
            if (window != null)
            {
                window.ShowDialog();
                return;
            }
            // A view model that shows its own window has done so in its constructor.
            Page page = view as Page;
            if (page != null)
                HostPage(page);
        }

        /// <summary>
        /// The referral and dialogue windows' "go to the link settings" (the Galbemex settings 9005 missing): 007's settings window.
        /// </summary>
        private static void ShowLinkSettings()
        {
            System.Windows.Forms.Form settings = new OPUS.Original.Service().GetGalbemexLinkSettings();
            if (settings != null)
                settings.ShowDialog();
        }

        /// <summary>
        /// The active patient's journal (007's Service.OpenDentalRecord, sized to the main window) in the main window, as its
        /// Dental record menu opens it; the open one is brought to the front (Service hands back the one Journal).
        /// </summary>
        private static void ShowJournal()
        {
            System.Windows.Forms.Form main = OPUS.Global.OpusGlobal.Instance().App.MainForm;
            System.Windows.Forms.Form journal = new OPUS.Original.Service().OpenDentalRecord(main.ClientSize);
            if (journal == null)
                return;
            journal.MdiParent = main;
            journal.Show();
            journal.BringToFront();
        }

        private static void ShowBusiness(int businessID)
        {
            using (System.Windows.Forms.Form card = new OPUS.UI.Main.BusinessUI(businessID, false).frm)
            {
                card.ShowDialog();
            }
        }

        /// <summary>
        /// Hosts a page in frmMdiChild under the main form (OpenViewSubscriber.frmMdiChild.cs).
        /// </summary>
        partial void HostPage(Page page);

        /// <summary>
        /// The screen's static Create taking the args (a screen with one constructor per kind of opening), else the
        /// constructor taking the args, else (sender, args), else the parameterless one.
        /// </summary>
        private static object Create(Type type, object sender, EventArgs e)
        {
            MethodInfo create = type.GetMethod("Create", BindingFlags.Public | BindingFlags.Static, null, new[] { e.GetType() }, null);
            if (create != null)
                return create.Invoke(null, new object[] { e });
            if (type.GetConstructor(new[] { e.GetType() }) != null)
                return Activator.CreateInstance(type, e);
            if (type.GetConstructor(new[] { typeof(object), e.GetType() }) != null)
                return Activator.CreateInstance(type, sender, e);
            return Activator.CreateInstance(type);
        }
    }
}

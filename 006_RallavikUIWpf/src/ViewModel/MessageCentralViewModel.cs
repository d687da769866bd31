namespace Rallavik.UI.Wpf.ViewModel
{
    using System.Collections.Generic;
    using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Entities;
    using OPUS.BusinessLogic.Enums;
    using Rallavik.UI.Wpf.MVVM;
    using Rallavik.UI.Wpf.ViewModel.BaseViewModels;
    using Rallavik.UI.Wpf.Windows;

    /// <summary>
    /// The message centre's lists of the chosen kinds (MessageCentralModes), loaded by frmMessageCentral's Refresh (which
    /// the status and dialogue menus call after each change) through 022's message searches, each narrowed by one filter, the GlobalSearchCriteria the controllers' searches take
    /// (organisation, clinic or provider, period, the active patient).
    /// </summary>
    public class MessageCentralViewModel : ObservableObject
    {
        public MessageCentralViewModel()
        {
            Modes = MessageCentralModes.REMITTANCE | MessageCentralModes.DIALOGUE | MessageCentralModes.TREATMENT_REQUESTS;
            Scope = new AllEnterpriseBusinessEmployeeBaseViewModel { AllChecked = true };
            Period = new DateFromToYearBaseViewModel();
            Remittances = new List<RemittanceGridVisualizable>();
            Dialogues = new List<Dialogue>();
            TreatmentRequests = new List<TreatmentRequest>();
        }

        public MessageCentralModes Modes { get; set; }
        public AllEnterpriseBusinessEmployeeBaseViewModel Scope { get; private set; }
        public DateFromToYearBaseViewModel Period { get; private set; }
        public bool ActivePatientOnly { get; set; }
        public int ActivePatientId { get; set; }

        public List<RemittanceGridVisualizable> Remittances { get; private set; }
        public List<Dialogue> Dialogues { get; private set; }
        public List<TreatmentRequest> TreatmentRequests { get; private set; }

        /// <summary>
        /// The filter: the checked scope's ID (0, no condition, for the others and for all), the period when it is checked
        /// (its last day whole: the search adds the day itself), the active patient when only that patient's messages are asked for.
        /// </summary>
        public GlobalSearchCriteria GetCriteria()
        {
            int enterprise = 0, business = 0, employee = 0;
            Scope.SetEnterpriseBusinessEmployee(ref enterprise, ref business, ref employee);
            GlobalSearchCriteria criteria = new GlobalSearchCriteria
            {
                Organization = enterprise.ToString(),
                Business = business.ToString(),
                Employee = employee.ToString()
            };
            if (Period.DateIntervallChecked)
            {
                criteria.FromDate = Period.From;
                criteria.ToDate = Period.ToDate.Date;
            }
            if (ActivePatientOnly)
            {
                criteria.ActivePatientId = ActivePatientId;
            }
            return criteria;
        }

        /// <summary>Loads the list of each chosen kind under the filter; a kind not chosen is left empty.</summary>
        public void Load()
        {
            GlobalSearchCriteria criteria = GetCriteria();
            Remittances = Shows(MessageCentralModes.REMITTANCE)
                ? new RemittanceController().GetDataForRemittanceGrid(RemittanceTypesEnum.REMITTANCE_RECEIVED, criteria) : new List<RemittanceGridVisualizable>();
            Dialogues = Shows(MessageCentralModes.DIALOGUE) ? new DialogueController().GetDialogueByGlobal(criteria) : new List<Dialogue>();
            TreatmentRequests = Shows(MessageCentralModes.TREATMENT_REQUESTS)
                ? new TreatmentRequestController().GetTreatmentRequestsByGlobal(criteria) : new List<TreatmentRequest>();
            RaisePropertyChanged("Remittances");
            RaisePropertyChanged("Dialogues");
            RaisePropertyChanged("TreatmentRequests");
        }

        private bool Shows(MessageCentralModes mode)
        {
            return (Modes & mode) == mode;
        }
    }
}

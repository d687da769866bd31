/*
 * Builds a list of consent entries, one per active clinician across the given clinics, and exposes
 * it with a title and OK/Cancel commands for a dialog. The OK and Cancel commands forward to the
 * DialogViewModelBase held in OpenCloseView, so InitDialogInputData must run before either command
 * is executed. InitDialogInputData also installs a close check that always allows closing.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Input;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    public class ClinicianConsentViewModel : ObservableObject
    {
        private ObservableCollection<ClinicianConsent> _consents;
        private DialogViewModelBase _openCloseView;

        /// <summary>
        /// Leaves the consent collection null; only the clinic-based constructor fills it.
        /// </summary>
        public ClinicianConsentViewModel()
        {
        }

        public ClinicianConsentViewModel(IEnumerable<Clinic> clinics)
        {
            // Flattens clinics into consents, so a clinic with two active clinicians and one with
            // none together yield two entries.
            var clinicianConsents = clinics.SelectMany(c =>
                GenerateConsent(c));

            _consents = new ObservableCollection<ClinicianConsent>();
            _consents.AddRange(clinicianConsents);
        }

        private IEnumerable<ClinicianConsent> GenerateConsent(Clinic clinic)
        {
            // A clinician whose Active is null counts as inactive and gets no consent entry.
            return clinic.Clinicians.Where(c => c.Active.HasValue && c.Active.Value).Select(c =>
                new ClinicianConsent(clinic, c));
        }

        public ObservableCollection<ClinicianConsent> ClinicianConsents
        {
            get => _consents;
            set
            {
                _consents = value;
                RaisePropertyChanged(nameof(ClinicianConsents));
            }
        }

        public string Title => "Manage personal data consents for clinicians";

        /// <summary>
        /// A new RelayCommand is built on every read of this property, and likewise for CancelTask.
        /// </summary>
        public ICommand OkTask => new RelayCommand(OkTaskExecute);

        private void OkTaskExecute()
        {
            OpenCloseView.OKCommand.Execute(null);
        }

        public ICommand CancelTask => new RelayCommand(CancelTaskExecute);

        private void CancelTaskExecute()
        {
            OpenCloseView.CancelCommand.Execute(null);
        }

        public DialogViewModelBase OpenCloseView
        {
            get => _openCloseView;
            private set
            {
                if (!ReferenceEquals(_openCloseView, value))
                {
                    _openCloseView = value;
                    RaisePropertyChanged(() => OpenCloseView);
                }
            }
        }
        public void InitDialogInputData()
        {
            OpenCloseView = new DialogViewModelBase();
            if (_openCloseView != null)
            {
                _openCloseView.EvaluateInputData =
                    new DialogViewModelBase.EvaluateInput(OKToClose);
            }
        }

        /// <summary>
        /// Close check for the dialog: it returns true with an empty message list, so closing is
        /// never blocked.
        /// </summary>
        private bool OKToClose(out List<string> listMsgs)
        {
            listMsgs = new List<string>();
            return true;
        }
    }
}

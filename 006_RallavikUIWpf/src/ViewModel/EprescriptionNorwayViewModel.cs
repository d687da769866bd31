/*
 * Shows a patient's prescriptions, read through the EprescriptionController passed in with the
 * open arguments. The constructor picks one of two background loads. With a positive RecordID it
 * keeps only the prescription whose Id matches the ID the controller returns for that record;
 * otherwise it shows every prescription returned. Both loads set InProgress around the call,
 * report failures through UserMessage, and assign a new collection so the Prescriptions
 * notification fires.
 */
using Rallavik.UI.Wpf.MVVM;
using Rallavik.UI.Wpf.ViewModel;
using Rallavik.UI.Wpf.View;
using System;
using System.Collections.ObjectModel;
using System.Threading.Tasks;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities.Eprescription;
using System.Windows.Input;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.UI.General;

namespace Rallavik.UI.Wpf.ViewModel
{
	public class EprescriptionNorwayViewModel : ObservableObject
	{
		private EprescriptionNorwayView _view;
		private ObservableCollection<Prescription> _prescriptions;
        private EprescriptionController _epController;
        private OpenEprescriptionNorwayEventArgs _openArgs;
        private bool _inProgress;

		public EprescriptionNorwayViewModel(OpenEprescriptionNorwayEventArgs openArgs)
		{
            _openArgs = openArgs;
            _epController = openArgs.EprescriptionController;
            _prescriptions = new ObservableCollection<Prescription>();
            // A positive RecordID asks for one prescription; zero or less shows the full list.
            if (_openArgs.RecordID > 0)
            {
                GetSpecificPrescription();
            }
            else 
            {
                GetAllPrescriptions();
            }
		}

		public EprescriptionNorwayView View
		{
			get { return _view; }
			set { _view = value; }
		}

		public ObservableCollection<Prescription> Prescriptions
		{
			get { return _prescriptions; }
            set 
            { 
                _prescriptions = value;
                RaisePropertyChanged("Prescriptions");
            }
		}

        public bool InProgress
        {
            get { return _inProgress; }
            set 
            { 
                _inProgress = value;
                RaisePropertyChanged("InProgress");
            }
        }

		public ICommand CloseTask
		{
			get { return new RelayCommand(ExecuteCloseTask); }
		}

		private void ExecuteCloseTask()
		{
			this.View.Close();
		}

        private void GetSpecificPrescription() {
            // Runs as a started task, so the constructor returns before any data arrives and the
            // view learns of results through the InProgress and Prescriptions notifications.
            Task.Factory.StartNew(() =>
            {
                try
                {
                    InProgress = true;

                    ReadProductsInUseResponse response = GetPrescriptions();
                    if (response != null)
                    {
                        // The stored prescription ID is turned into a string because
                        // Prescription.Id is compared as a string.
                        string escriptionDbId = _epController.GetPrescriptionID(_openArgs.RecordID).ToString();
                        Prescription info = response.Prescriptions.Find(item =>
                            {
                                return item.Id == escriptionDbId;
                            });

                        if (info != null)
                        {
                            Prescriptions = new ObservableCollection<Prescription>();
                            Prescriptions.Add(info);
                        }
                        else {
                            // When no returned prescription matches, the user is told, and the
                            // list keeps the empty collection from the constructor.
                            UserMessage.ShowInformation(Properties.Resources.EprescriptionNorwayViewModel_PresNotFound_Information);
                        }
                    }
                }
                catch (Exception exc)
                {
                    UserMessage.ShowError(exc.Message);
                }
                finally
                {
                    // The finally block clears the busy flag whether the load succeeded, found
                    // nothing or threw.
                    InProgress = false;
                }
            });
        }

        private void GetAllPrescriptions()
        {
            Task.Factory.StartNew(() =>
            {
                try
                {
                    InProgress = true;
                    ReadProductsInUseResponse response = GetPrescriptions();
                    if (response != null)
                    {
                        // The whole collection is replaced rather than filled in place, so the
                        // Prescriptions setter raises one change notification for the new list.
                        Prescriptions = new ObservableCollection<Prescription>(response.Prescriptions);
                    }
                }
                catch (Exception exc)
                {
                    UserMessage.ShowError(exc.Message);
                }
                finally
                {
                    InProgress = false;
                }
            });
        }

        /// <summary>
        /// When the controller reports any return code other than NoErrorOccurred, the error is
        /// shown and null is returned, so both callers leave the current list unchanged.
        /// </summary>
        private ReadProductsInUseResponse GetPrescriptions() {
            ReadProductsInUseResponse response = _epController.ReadPrescriptionsInUse(_openArgs.PatientRow, _openArgs.UserName, _openArgs.UserPassword, _openArgs.HerId);
            if (response.ReturnCode != EprescriptionErrorCode.NoErrorOccurred)
            {
                UserMessage.ShowError(EprescriptionEnumToString.EprescriptionErrorCodeToString(response.ReturnCode, _openArgs.UserName));
                return null;
            }

            return response;
        }
	}
}

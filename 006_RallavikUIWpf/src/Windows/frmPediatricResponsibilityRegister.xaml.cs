/*
 * A dialog that records a child patient's listing, its end, or a change of listing status,
 * depending on the Mode passed to the constructor. The constructor lays out the panels for that
 * mode and, outside Register mode, wires the reason radio buttons so that each one stores its code
 * in notListedCode. The OK handler reads that code and the chosen date, fills in the shared
 * PediatricInfo, calls PediatricController and the global web service, and then closes the window.
 * Window_Closing uses _okToClose to ask for confirmation before a reason-based dialog is closed
 * without a completed action.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using OPUS.BusinessLogic.Controllers;
using OPUS.Global;

namespace Rallavik.UI.Wpf.Windows
{
    // inside the namespace, so that the alias is found before the namespace Rallavik.BusinessLogic
    using BusinessLogic = OPUS.BusinessLogic;

    /// <summary>
    /// Interaction logic for frmPediatricResponsibilityRegister.xaml
    /// </summary>
    public partial class frmPediatricResponsibilityRegister : Window
    {
        /// <summary>
        /// The listing record passed in by the caller; the OK handler writes dates and codes onto
        /// it before passing it to the controller.
        /// </summary>
        private PediatricInfo _pediatricInfo;
        /// <summary>
        /// Stays null until a reason radio button is checked; the handlers are only attached
        /// outside Register mode, so it remains null in Register mode.
        /// </summary>
        private OPUS.BusinessLogic.Enums.NotListedCode? notListedCode;
        /// <summary>
        /// Set once the OK handler has finished its work or the user has agreed to abandon it, so
        /// that Window_Closing does not ask a second time.
        /// </summary>
        private bool _okToClose = false;
        private Mode _mode = Mode.Register;

        /// <summary>
        /// Translate runs right after InitializeComponent because it writes to a control that the
        /// XAML creates; the date picker starts at the current date and time.
        /// </summary>
        public frmPediatricResponsibilityRegister(Mode mode, PediatricInfo pediatricInfo, bool? isListed)
        {
            this.WindowStartupLocation = WindowStartupLocation.CenterOwner;
            InitializeComponent();
            //set translations
            Translate();
            _pediatricInfo = pediatricInfo;
            _mode = mode;
            this.datePickerDateForListing.SelectedDate = DateTime.Now;
            switch (this._mode)
            {
                // Register shows only the date panel, so the window is short and the OK button
                // sits just below the date.
                case Mode.Register:
                    this.wrapPanelUnregister.Visibility = System.Windows.Visibility.Hidden;
                    this.wrapPanelRegister.Visibility = System.Windows.Visibility.Visible;
                    this.Height = 130;
                    btnOK.Margin = new Thickness(btnOK.Margin.Left, 40, btnOK.Margin.Right, 10);
                    this.Title = "Listning";
                    lblDateForRegisteringList.Content = "Ange datum för listning";
                    break;
                // Unregister shows both the date panel and the reasons panel; the
                // false-registration reason is disabled because deleting a listing is only offered
                // in UpdateStatus mode.
                case Mode.Unregister:
                    this.wrapPanelUnregister.Visibility = System.Windows.Visibility.Visible;
                    this.wrapPanelRegister.Visibility = System.Windows.Visibility.Visible;
                    this.Height = 360;
                    wrapPanelUnregister.Margin = new Thickness(0, 0, 0, 0);
                    btnOK.Margin = new Thickness(btnOK.Margin.Left, 226, btnOK.Margin.Right, btnOK.Margin.Bottom);
                    this.Title = "Avlistad orsak";
                    this.lblDateForRegisteringList.Content = "Ange datum för avlistning";
                    radioFTV.Checked += new RoutedEventHandler(radioFTV_Checked);
                    radioPrivateDentist.Checked += new RoutedEventHandler(radioPrivateDentist_Checked);
                    radioNotShown.Checked += new RoutedEventHandler(radioNotShown_Checked);
                    radioButtonMoved.Checked += new RoutedEventHandler(radioButtonMoved_Checked);
                    radioButtonOlderThan19.Checked += new RoutedEventHandler(radioButtonOlderThan19_Checked);
                    radioOtherReason.Checked += new RoutedEventHandler(radioOtherReason_Checked);
                    radioButtonFalseRegistration.Checked += new RoutedEventHandler(radioButtonFalseRegistration_Checked);
                    radioButtonFalseRegistration.IsEnabled = false;
                    break;
                // UpdateStatus hides the date panel and clears its label, because a status change
                // uses no date; here the false-registration reason is enabled.
                case Mode.UpdateStatus:
                    this.wrapPanelUnregister.Visibility = System.Windows.Visibility.Visible;
                    this.wrapPanelRegister.Visibility = System.Windows.Visibility.Hidden;
                    this.Height = 360;
                    wrapPanelUnregister.Margin = new Thickness(0, 0, 0, 0);
                    btnOK.Margin = new Thickness(btnOK.Margin.Left, 226, btnOK.Margin.Right, btnOK.Margin.Bottom);
                    this.Title = "Listningsstatus";
                    lblDateForRegisteringList.Content = "";
                    radioFTV.Checked += new RoutedEventHandler(radioFTV_Checked);
                    radioPrivateDentist.Checked += new RoutedEventHandler(radioPrivateDentist_Checked);
                    radioNotShown.Checked += new RoutedEventHandler(radioNotShown_Checked);
                    radioButtonMoved.Checked += new RoutedEventHandler(radioButtonMoved_Checked);
                    radioButtonOlderThan19.Checked += new RoutedEventHandler(radioButtonOlderThan19_Checked);
                    radioOtherReason.Checked += new RoutedEventHandler(radioOtherReason_Checked);
                    radioButtonFalseRegistration.Checked += new RoutedEventHandler(radioButtonFalseRegistration_Checked);
                    radioFTV.IsEnabled = true;
                    radioPrivateDentist.IsEnabled = true;
                    radioButtonMoved.IsEnabled = true;
                    radioButtonOlderThan19.IsEnabled = true;
                    radioOtherReason.IsEnabled = true;
                    radioButtonFalseRegistration.IsEnabled = true;
                    break;
            }
        }

        private void radioButtonFalseRegistration_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.FailedLisning;
        }

        private void radioOtherReason_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.OtherReason;
        }

        private void radioButtonOlderThan19_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.OlderThanExtendedChildAge;
        }

        private void radioButtonMoved_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.MovedOut;
        }

        private void radioNotShown_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.NotShownSeveralCalls;
        }

        private void radioPrivateDentist_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.PrivateDentist;
        }

        private void radioFTV_Checked(object sender, RoutedEventArgs e)
        {
            this.notListedCode = BusinessLogic.Enums.NotListedCode.FTV;
        }



        /// <summary>
        /// Every branch ends by calling Close, including after an exception. In the reason-based
        /// modes that close then goes through Window_Closing, which prompts only when _okToClose is
        /// still false.
        /// </summary>
        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                PediatricController pedController = new PediatricController();
                if (_mode == Mode.Register)
                {
                    // The current time of day is added to the selected value, so a day picked at
                    // midnight and confirmed at 09:15 is stored as that day at 09:15.
                    DateTime date = datePickerDateForListing.SelectedDate.Value;
                    date = date.AddMilliseconds(DateTime.Now.TimeOfDay.TotalMilliseconds);
                    _pediatricInfo.StartDate = date;
                    _pediatricInfo.ChangedCode = BusinessLogic.Enums.ChangedCode.Manual;
                    // The patient row is changed only when the insert reports success. A history
                    // snapshot is saved first, then the head patient row has RegQuitted and
                    // RegMoved cleared and Active set to true.
                    if (pedController.InsertPediatricInfo(_pediatricInfo))
                    {
                        OPUS.Global.OpusGlobal.Instance().MainWebService.SaveCustomerHistoryOriginalData(_pediatricInfo.PatientID, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);

                        System.Data.DataSet dsInsurExists = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.Head, _pediatricInfo.PatientID);
                        if (dsInsurExists.Tables[0].Rows.Count > 0)
                        {
                            dsInsurExists.Tables[0].Rows[0]["RegQuitted"] = DBNull.Value;
                            dsInsurExists.Tables[0].Rows[0]["RegMoved"] = DBNull.Value;
                            dsInsurExists.Tables[0].Rows[0]["Active"] = true;
                            // GetChanges passes only the row modified above to SavePatientDynamic.
                            // When the query returns no rows, nothing is saved.
                            OPUS.Global.OpusGlobal.Instance().MainWebService.SavePatientDynamic(dsInsurExists.GetChanges(), false, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);
                        }

                    }
                }
                else if (_mode == Mode.UpdateStatus)
                {

                    // If no reason was chosen, the user can answer Yes to close without updating,
                    // or No to return and keep the dialog open so a reason can be picked.
                    bool reMove = true;
                    if (!notListedCode.HasValue)
                    {
                        if (System.Windows.MessageBox.Show(this, "Du har inte valt listningsstatus. Uppdateringen kommer att avbrytas. Vill du fortsätta?", "Uppdatera listningsstatus", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                        {
                            _okToClose = true;
                            reMove = false;
                        }
                        else
                        {
                            return;
                        }
                    }
                    if (reMove)
                    {
                        _pediatricInfo.NotListedCode = this.notListedCode;
                        _pediatricInfo.ChangedCode = BusinessLogic.Enums.ChangedCode.Manual;
                        // A false registration removes the listing through DeletePediatric, which
                        // asks again before deleting; any other reason is saved as a status
                        // change. _okToClose is set in both cases, so the window closes even if
                        // the delete is declined.
                        if (this.notListedCode == BusinessLogic.Enums.NotListedCode.FailedLisning)
                        {
                            DeletePediatric(pedController);
                        }
                        else
                        {
                            pedController.UpdatePediatricInfoStatus(_pediatricInfo);
                        }
                        _okToClose = true;
                    }
                }
                else
                {
                    // Works like the status branch when no reason is chosen: Yes closes without
                    // ending the listing, No returns to the dialog.
                    bool stopListened = true;
                    if (!notListedCode.HasValue)
                    {
                        if (System.Windows.MessageBox.Show(this, "Du har inte valt någon orsak till avlistning. Avlistningen kommer att avbrytas. Vill du fortsätta?", "Avlistning", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                        {
                            _okToClose = true;
                            stopListened = false;
                        }
                        else
                        {
                            return;
                        }
                    }
                    if (stopListened)
                    {
                        DateTime date = datePickerDateForListing.SelectedDate.Value;
                        date = date.AddMilliseconds(DateTime.Now.TimeOfDay.TotalMilliseconds);
                        _pediatricInfo.NotListedCode = this.notListedCode;
                        _pediatricInfo.EndDate = date;
                        _pediatricInfo.ChangedCode = BusinessLogic.Enums.ChangedCode.Manual;
                        // The current listing gets the end date and reason first. Only if that
                        // update succeeds is the same object, now carrying the end date and
                        // reason, passed to InsertPediatricInfo.
                        if (pedController.UpdatePediatricInfoListedEnd(_pediatricInfo))
                        {
                            pedController.InsertPediatricInfo(_pediatricInfo);
                        }
                        _okToClose = true;
                    }
                }
            }
            catch (Exception ex)
            {
                // The message is shown and the method falls through to Close. Because _okToClose
                // may still be false, an Unregister or UpdateStatus dialog then asks whether to
                // close.
                System.Windows.MessageBox.Show(this, ex.Message);
            }
            this.Close();
        }

        /// <summary>
        /// Asks for confirmation, then reports success or failure of the delete in a message box.
        /// Declining simply returns without deleting anything.
        /// </summary>
        private void DeletePediatric(PediatricController pedController)
        {
            if (System.Windows.MessageBox.Show(this, "Du håller på att radera listningen för vald patient. Vill du fortsätta?", "Radera felregistrering", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
            {
                if (pedController.DeletePediatricInfo(_pediatricInfo))
                {
                    System.Windows.MessageBox.Show("Listningen av vald patient är borttagen.", "Listningen borttagen", MessageBoxButton.OK, MessageBoxImage.Information);
                }
                else
                {
                    System.Windows.MessageBox.Show("Fel uppstod vid borttagning av lisning.", "Fel uppstod", MessageBoxButton.OK, MessageBoxImage.Error);
                }
            }
        }

        /// <summary>
        /// Maps the chosen reason onto the patient record. PrivateDentist, FTV,
        /// NotShownSeveralCalls and OtherReason save a history snapshot and mark the patient
        /// finished. MovedOut saves a snapshot and deactivates the head row. Any other code, or no
        /// code at all, changes nothing.
        /// </summary>
        private void UpdatePatientStatus()
        {
            if (notListedCode.HasValue)
            {
                switch (notListedCode.Value)
                {
                    case BusinessLogic.Enums.NotListedCode.PrivateDentist:
                    case BusinessLogic.Enums.NotListedCode.FTV:
                    case BusinessLogic.Enums.NotListedCode.NotShownSeveralCalls:
                    case BusinessLogic.Enums.NotListedCode.OtherReason:
                        OPUS.Global.OpusGlobal.Instance().MainWebService.SaveCustomerHistoryOriginalData(_pediatricInfo.PatientID, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);
                        OPUS.Global.OpusGlobal.Instance().MainWebService.SavePatientAsFinished(new List<int>() { _pediatricInfo.PatientID });
                        break;
                    case BusinessLogic.Enums.NotListedCode.MovedOut:
                        OPUS.Global.OpusGlobal.Instance().MainWebService.SaveCustomerHistoryOriginalData(_pediatricInfo.PatientID, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);

                        System.Data.DataSet dsInsurExists = OPUS.Global.OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(OPUS.Data.Main.PatientDataSelection.Head, _pediatricInfo.PatientID);
                        if (dsInsurExists.Tables[0].Rows.Count > 0)
                        {
                            // RegMoved takes the listing's end date when one is set and is cleared
                            // otherwise; Active is set to false in both cases.
                            if (!_pediatricInfo.EndDate.HasValue)
                            {
                                dsInsurExists.Tables[0].Rows[0]["RegMoved"] = DBNull.Value;
                            }
                            else
                            {
                                dsInsurExists.Tables[0].Rows[0]["RegMoved"] = _pediatricInfo.EndDate;
                            }
                            dsInsurExists.Tables[0].Rows[0]["Active"] = false;
                            OPUS.Global.OpusGlobal.Instance().MainWebService.SavePatientDynamic(dsInsurExists.GetChanges(), false, OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID);
                        }
                        break;
                }
            }
        }

        /// <summary>
        /// Only the reason-based modes are guarded. Answering No cancels the close, which covers
        /// both the window's own close button and the Close call at the end of the OK handler.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (_mode == Mode.Unregister || _mode == Mode.UpdateStatus)
            {
                if (!_okToClose)
                {
                    if (System.Windows.MessageBox.Show(this, "Du håller på att stänga fönstret. Avlistningen kommer att avbrytas. Vill du fortsätta?", "Avlistning", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes) e.Cancel = false; else e.Cancel = true;
                }
            }
        }

        #region Translate

        /// <summary>
        /// The label shows one year more than GetExtendedSwedishChildAge returns; if it returned N,
        /// the text would read N + 1.
        /// </summary>
        private void Translate()
        {
            int year = OPUS.General.Functions.GetExtendedSwedishChildAge() + 1;
            radioButtonOlderThan19.Content = String.Format("Patient äldre än {0} år", year);
        }
        #endregion
    }
}

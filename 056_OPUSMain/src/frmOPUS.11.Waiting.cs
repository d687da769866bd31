// Members of frmOPUS.11.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.IO.Ports;
using System.ComponentModel;
using System.Data;
using System.Drawing.Text;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Dental;
using OPUS.Global;
using OPUS.Original;
using Rallavik.KRR;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using UltraWinGrid = Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler;
using Rallavik.BusinessLogic;
using OPUS.Main.Properties;
using Rallavik.EPrescription.Finnish;
using Resources = OPUS.Main.Properties.Resources;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        // waits for: 'frmOPUS' does not contain a definition for 'RefreshCustomerMenu' and no accessible extension method 'RefreshCustomerMenu' accepting a first argument of type 'frmOPUS' could be found
        private void OpusGlobal_ActiveUserChanged(object sender, System.EventArgs e)
        {            
            try {
                RefreshActiveUserData();    
            
                // Update application header
                SetAppHeader();

                this.SetTeamFooter();

                // Update menu
                this.RefreshCustomerMenu();
            }
            catch (Exception err) {
                this.HandleError(err); 
            }
        }

        // waits for: 'SettingType' does not contain a definition for 'System'
        /// <summary>
        /// Start checking for user inactivity inside Opus.Main
        /// - Get settings
        /// - Add MessageFilter if settings say so        
        /// </summary>
        private static void StartUserInactivityCheck()
        {
            OpusSetting settings = new OpusSetting(false);
                        
            // The casts assume the settings store returns a boxed int and a boxed bool. A missing
            // or differently typed value throws here, and nothing in this method catches it.
            int inactivityTime = (int)settings.GetSetting(OpusSection.UserInactivity, (byte)OpusUserInactivitySetting.MaxTime, SettingType.System);
            bool doCheckForInactivity =  (bool)settings.GetSetting(OpusSection.UserInactivity, (byte)OpusUserInactivitySetting.Active, SettingType.System);
              
            // The time is in minutes, so 15 gives 15 * 60 * 1000 = 900000 ms. The multiplication
            // is done in int, which limits the setting to about 35791 minutes before it overflows.
            if (doCheckForInactivity) 
                // Inactivity is given in minutes, but the check is done in milliseconds, so have to convert inactivityTime to milliseconds 
                Application.AddMessageFilter(new UserInactiveMessageFilter(inactivityTime * 60 * 1000)); 
        }

        // waits for: RefreshActiveCustomerData, which waits itself
        private void OpusGlobal_ActivePatientRefreshed(object sender, System.EventArgs e)
        {
            try
            {
                // update finnish eprescription patient medication history
                if (this._finnishEPrescriptionController != null && this._finnishEPrescriptionController.IsLoggedIn)
                {
                    this._finnishEPrescriptionController.CheckForUpdates();
                }

                // Typed arguments allow a partial refresh. Untyped arguments, and change types not
                // listed in the switch, fall back to different behaviour: the untyped case does a
                // full refresh, while unlisted change types do nothing.
                if (e is OpusCustomerChangedEventArgs)
                {
                    OpusCustomerChangedEventArgs myArgs = (OpusCustomerChangedEventArgs)e;
                    switch (myArgs.CustomerChangedType)
                    {
                        // Completely new customer
                        case enumCustomerChangedType.NewCustomer:
                            this.RefreshActiveCustomerData(false, false);
                            break;

                        case enumCustomerChangedType.HasInvoice:
                            SetCustomerHasInvoice();
                            break;

                        case enumCustomerChangedType.HasWaitingList:
                            SetCustomerStatus();
                            break;
                    }
                }
                else
                {
                    this.RefreshActiveCustomerData(false, false);
                }
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }

        // waits for: The name 'ToggleEconomyButton' does not exist in the current context
        private void RefreshActiveEmployeeData()
        {            
            ToggleEconomyButton();
        }

        // waits for: 'frmOPUS' does not contain a definition for 'OpenNatRegSearch' and no accessible extension method 'OpenNatRegSearch' accepting a first argument of type 'frmOPUS' could be found
        private NatRegSearchResult OpusGlobal_OpenNatRegSearch(object sender, OpusSearchEventArgs e)
        {
            return this.OpenNatRegSearch(e.TypeOfActor, e.ActivateMode, e.ChangeSearch);
        }

        // waits for: 'MajorApplicationType' does not contain a definition for 'PasPodc'
        private void SetCustomerStatus()
        {
            // The status button is cleared and hidden first, so a non-patient customer or an empty
            // status always leaves it blank and hidden.
            cmdNBStatus.Text = "";
            cmdNBStatus.Visible = false;

            if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
            {
                Patient patient = (Patient)_objGlobal.ActiveCustomer;
                if (patient.HasQuitted)
                {
                    this.cmdNBStatus.Visible = true;
                    this.cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_1_Text;
                    this.toolTip.SetToolTip(this.cmdNBStatus, patient.RegQuitted.ToShortDateString());
                }
                else if (patient.HasMoved)
                {
                    this.cmdNBStatus.Visible = true;
                    this.cmdNBStatus.Text = Properties.Resources.OPUS_cmdNBStatus_2_Text1;
                    this.toolTip.SetToolTip(this.cmdNBStatus, patient.RegMoved.ToShortDateString());
                }
                else
                {
                    string statusText = "";
                    if (patient.OrthoRetention)
                    {
                        // Each mark carries its own surrounding spaces, so a patient in both
                        // retention and active ortho shows " R  A ".
                        statusText = " R ";
                    }
                    if (patient.OrthoActive)
                    {
                        statusText += " A ";
                    }

                    //Waiting List, Absentee List, Cancelled List, QC List
                    string waitingListText = "";
                    if (patient.HasWaitingList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkWaitingList_Text) + " ";
                    }
                    if (patient.HasAbsenteeList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkAbsentee_Text) + " ";
                    }
                    if (patient.HasCancelledList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkCancelled_Text) + " ";
                    }
                    if (patient.HasQSList)
                    {
                        waitingListText = waitingListText + " " + Functions.GetLeftText(Properties.Resources.frmOpus_chkQCS_Text) + " ";
                    }
                    // The watch list prefix is only added when at least one list matched, so a
                    // patient on no list adds nothing to the status text.
                    if (waitingListText.Length != 0)
                        waitingListText = Properties.Resources.ResText_WatchListShort + ":" + waitingListText;

                    statusText = statusText + waitingListText;

                    //Treatment done
                    if (OpusGlobal.Instance().App.Country == OpusCountry.Sweden 
                        && OpusGlobal.Instance().App.MajorType == MajorApplicationType.PasPodc 
                        && OpusGlobal.Instance().App.MinorType == MinorApplicationType.BaseDental
                        && patient.TreatmentDone)
                    {
                        // Treatment done replaces everything built so far, including the ortho
                        // marks and the watch list text, rather than being appended to it.
                        statusText = " F ";
                    }

                    if (statusText != "")
                    {
                        this.cmdNBStatus.Visible = true;
                        this.cmdNBStatus.Text = statusText;
                    }
                    else
                    {
                        this.cmdNBStatus.Visible = false;
                    }
                }
            }
        }



        // waits for: RefreshActiveEmployeeData, which waits itself
        private void OpusGlobal_ActiveEmployeeRefreshed(object sender, System.EventArgs e)
        {
            // The flag is set before the refresh, so it stays true even when refreshing the
            // employee data throws.
            _activeEmployeeWasRefreshed = true;
            try
            {
                RefreshActiveEmployeeData();
            }
            catch (Exception err)
            {
                HandleError(err);
            }
        }

        // waits for: OpenWaitingList, which waits itself
        private void OpusGlobal_OpenWaitingListPatient(object sender, OpusFormEventArgs e)
        {
            try
            {
                OpenWaitingList(e.DisplayDialog);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        // waits for: OpenSeTVR2008ToothPosition, which waits itself
        private System.Data.DataTable OpusGlobal_OpenSeTVR2008ToothPosition(object sender, OpusSeTVR2008ToothPositionEventArgs e)
        {
            try
            {
                return this.OpenSeTVR2008ToothPosition(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                // On error, the caller's own table is handed back unchanged.
                return e.Dt;
            }        
        }

        // waits for: OpenSeDentalCareContract, which waits itself
        private OpusDialogResult OpusGlobal_OpenSeDentalCareContract(object sender)
        {
            try
            {
                return this.OpenSeDentalCareContract(sender);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                // An error is reported as a cancelled dialog with id -1.
                return new OpusDialogResult(DialogResult.Cancel, -1);
            }
        }

        // waits for: ValidateRequest, which waits itself
        private object OpusGlobal_ValidateRequest(object sender, OpusTVR2008ValidateRequestEventArgs e)
        {
            try
            {
                return this.ValidateRequest(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                return null;
            }
        }

        // waits for: CheckOpenWindow, which waits itself
        /// <summary>
        /// Check if window exists and wants to prevent opening of windows 
        /// ex: Conv. in conditions, Encounter in declaration.
        /// </summary>
        private bool OpusGlobal_CheckOpenWindow(object sender, OpusWindowEventArgs e)
        {
            try
            {
                return this.CheckOpenWindow(e.guidArgument, e.intArgument, e.windowType);
            }
            catch (Exception err)
            {
                this.HandleError(err);
                // On error, true is returned, and the caller treats that as a blocking window, so
                // the new window is not opened.
                return true;
            }
        }

        // waits for: SetCustomerStatus, which waits itself
        private void OpusGlobal_CustomerHasWaitingList(object sender, EventArgs e)
        {
            SetCustomerStatus();
        }

        // waits for: OpenSeTVR2008Conditions, which waits itself
        private void OpusGlobal_OpenSeTVR2008Conditions(object sender, OpusSeTVR2008ConditionsEventArgs e)
        {
            try
            {
                this.OpenSeTVR2008Conditions(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        // waits for: OpenCertificateList, which waits itself
        private void OpusGlobal_OpenCertificateList(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificateList(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }        
        }

        // waits for: OpenCertificate, which waits itself
        private void OpusGlobal_OpenCertificate(object sender, EventArgs e)
        {
            try
            {
                this.OpenCertificate(sender, e);
            }
            catch (Exception err)
            {
                this.HandleError(err);
            }
        }
    }
}

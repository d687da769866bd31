using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

using Infragistics.Win.UltraWinGrid;

using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main.NavEgenandel;
using OPUS.UI;
using OPUS.UI.DBManager;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;

namespace OPUS.Main
{
	public sealed partial class frmOPUS :frmBase
	{
        #region Diagnosticheringsmeny solo executed
        #region Methodology groups
        #region mnuSubscription_Click


        #endregion
        #region mnuChildrensDentalCare_Click


        #endregion
        #region mnuLakarIntASV6_Click


        #endregion
        #region mnuLastCheckUps_Click

        private void mnuLastCheckUps_Click(object sender, EventArgs e)
        {
            OpenLastCheckUps();
        }

        #endregion
        #region mnuDentalRecordSetup_Click


        #endregion
        #region mnuDigtalImgSoftw_Click


        #endregion
        #region mnuSocialSecurityClaimRate_Click


        #endregion
        #region mnuPopulationRegister_Click


        #endregion
        #region mnuPatientData1_Click


        #endregion
        #region mnuPatientData2_Click


        #endregion
        #region mnuCtakt_Click


        #endregion

        #endregion
        #region Preventive care

        #region mnuDenTool_Click


        #endregion
        #region mnuOralHealth_Click


        #endregion
        #region mnuImpressionTrays_Click
        #endregion

        #endregion
        #region Organization setup
        #region mnuSchools_Click

        #endregion
        #endregion
        #region Invoicing and payment

        #region mnuInvoicePayment_Click


        #endregion

        #endregion
        #region Follow-up and reports

        #region mnuActivityAuditing_Click

        #endregion
        #region mnuActivityEventLog_Click


        #endregion
        #region mnuRecieptsInvoices_Click

        #endregion
        #region mnuPaymentSurvey_Click


        #endregion
        #region Statistics




        #endregion

        #endregion
        #region mnuBusinessPassword_Click

        private void mnuBusinessPassword_Click(object sender, EventArgs e)
        {
        }

        #endregion
        #region Passwords

        private void mnuGlbBusinessPassword1_Click(object sender, EventArgs e)
        {
            // -1 and "-1" are passed where no particular record is being checked.
        }

        private void mnuGlbBusinessPassword3_Click(object sender, EventArgs e)
        {
        }

        private void mnuGlbBusinessPassword4_Click(object sender, EventArgs e)
        {
        }

        private void mnuEmployeePassword_Click(object sender, EventArgs e)
        {
        }

        #endregion
        #region Other, Free text record

        #region mnuNotes_Click


        #endregion
        #region mnuTextRecord_Click

        #endregion

        #endregion

        #endregion
        #region PatientFK
        #region cmdFKPatientInfo_Click
        private void cmdFKPatientInfo_Click(object sender, EventArgs e)
        {
            try
            {
                // Only a patient actor can be opened here. Other active actor types are ignored
                // without a message.
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    this.OpenFKPatient(this, new OpusFormEventArgs(true, _objGlobal.ActiveCustomer.ActorID));
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }
        #endregion
        #endregion

        #region mnuHelfoInfo_Click
        #endregion

        #region Patientregistrering solo executed
        #region mnuPatientWaitingList_Click
        #region mnuDeletedPeriodonticsCharts_Click

        #endregion
        #endregion
        #region Monitorlistor
        #region mnuWatchListAll_Click

        #endregion
        #region mnuAbsenteeAppmnts_Click

        #endregion
        #region mnuCancelledAppmnts_Click

        #endregion
        #region mnuWatchListWaitingList_Click

        #endregion
        #region mnuQCS_Click

        #endregion
        #region mnuPlannedTreatment_Click

        #endregion
        #endregion
        #region Registreringstekster
        #region mnuPredefinedRecordTexts_Click


        #endregion
        #endregion
        #region mnuHealthDeclaration2
        #endregion
		
		#region mnuEpicrises_Click

		private void mnuEpicrises_Click(object sender, System.EventArgs e)
		{
		}
		#endregion
        #region Messenger


        #region OpusMessenger_ReceivedMessage
        private void OpusMessenger_ReceivedMessage(object sender, MessageArgs e)
        {
        }
        #endregion
        #endregion
        #endregion
        #region Tariffer solo executed
        #region mnuPricelist_Click
        #endregion
        #region mnuTreatmentList_Click
        #endregion
        #endregion
		#region Setup solo executed
        #region mnuPatientCategories_Click

        #region Discountgroups

        #endregion
        #endregion

        #region mnuPatientMedicines_Click
        #endregion
        #region mnuPasswordAccounting_Click
        private void mnuPasswordAccounting_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuCompanyAffiliation_Click
        private void mnuCompanyAffiliation_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuAppmtsRecallSetup_Click
        private void mnuAppmtsRecallSetup_Click(object sender, System.EventArgs e)
        {
        }
        #endregion
        #region mnuPaymentTerms_Click
        #endregion
        #region mnuArchiveSetup_Click
        #endregion

        #region Refresh

        private void _cmdUpdate_Click(object sender, EventArgs e)
        {
            RefreshAllForms();
        }

        private void mnuUpdate_Click(object sender, EventArgs e)
        {
            RefreshAllForms();
        }

        /// <summary>
        /// The main window is repainted first, then every other open form is asked to refresh.
        /// </summary>
        private void RefreshAllForms()
        {
            try
            {
                this.Refresh();
                _objGlobal.DoRefreshAllForms(this);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        #endregion

        #region Window state and settings




        private static string ReadRegistryText(string section, string key)
        {
            return OPUS.General.OpusRegistry.ReadCurrentUser(section, key, "");
        }

        private static int ReadRegistryInt(string section, string key)
        {
            return int.Parse(OPUS.General.OpusRegistry.ReadCurrentUser(section, key, "0"));
        }

        private static bool ReadRegistryFlag(string section, string key)
        {
            return Convert.ToBoolean(ReadRegistryInt(section, key));
        }


        /// <summary>
        /// The default is written as bool.ToString(), "True" or "False", so Convert.ToBoolean can
        /// parse it when the key is missing. A stored value that is neither of those throws.
        /// </summary>
        private static bool ReadParodFlag(string key, bool defaultValue)
        {
            return Convert.ToBoolean(OPUS.General.OpusRegistry.ReadCurrentUser("Parod", key, defaultValue.ToString()));
        }

        private static int ReadParodInt(string key, string defaultValue)
        {
            return int.Parse(OPUS.General.OpusRegistry.ReadCurrentUser("Parod", key, defaultValue));
        }

        /// <summary>
        /// Colours are kept as OLE colour integers in string form. The default is converted the
        /// same way, so a missing key yields the same format as a stored one.
        /// </summary>
        private static string ReadParodColour(string key, Color defaultColour)
        {
            return OPUS.General.OpusRegistry.ReadCurrentUserAutoReader("Parod", key, ColorTranslator.ToOle(defaultColour).ToString());
        }




        /// <summary>
        /// A user settings file from an earlier build starts with CallUpgrade true. Upgrade copies
        /// the previous values across, and the flag is then cleared and saved so the copy happens
        /// only once.
        /// </summary>
        private void LoadSettings()
        {
            if (OPUS.Main.Properties.Settings.Default.CallUpgrade)
            {
                OPUS.Main.Properties.Settings.Default.Upgrade();
                OPUS.Main.Properties.Settings.Default.CallUpgrade = false;
                OPUS.Main.Properties.Settings.Default.Save();
            }
        }

        private void SaveSettings()
        {
            OPUS.Main.Properties.Settings.Default.Save();
        }

        #endregion

        #region Visualization of 65+ record
        #region mnuRegisterCardFK_Click
        #endregion

        #region mnuFKRecord_Click

        #endregion
        #region mnuFKRecord65_Click
        #endregion

        #region mnuExitOpus_Click
        private void mnuExitOpus_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        #endregion
        #region mnuHealthDeclaration1_Click
        #endregion
        #region mnuDentalRecord1_Click
        #endregion

        #region mnuRegCard_Click
        #endregion
        #region mnuAppointmentBook1_Click
        #endregion
        #region mnuInvoicePayment_Click_1
        #endregion
        #region mnuPlannedTreatmentInvoicing_Click
        #endregion
        #region mnuCashCardPayment_Click
        #endregion
        #region mnuNewCard_Click
        #endregion
        #endregion
        #endregion
    }

}

using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
        #region FormEventsStuff
        #region Events delegates










        private void GetPatientInfoForUnLock(int patientId, out int customerNumber, out string firstName, out string lastName, out bool locked)
        {
            var customer = new OPUS.Global.CustomerHandler(patientId).Data;
            firstName = (customer as OPUS.Data.Main.MainActor).FirstName;
            lastName = (customer as OPUS.Data.Main.MainActor).LastName;
            customerNumber = customer.CustomerNumber;
            locked = customer.Locked;
        }





        #endregion
        #region Private methods

        private void ChangeActiveCustomer()
        {
        }

        private static void SetPatientLabelStyle(System.Windows.Forms.Label label, System.Drawing.Color color, bool strikeout = false)
        {
            label.ForeColor = color;
            var fontStyle = strikeout ? System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Strikeout : System.Drawing.FontStyle.Bold;
            label.Font = new System.Drawing.Font(label.Font.FontFamily, label.Font.Size,fontStyle);
        }

        #endregion

        /// <summary>
        /// Refreshes the SFM registrations and, unless the patient is pregnant, checks all SFM tasks.
        /// </summary>
        public void SFMRefresh()
        {
            var isPregnant = false;
            _objGlobal.SFMRefreshRegistrations(_objGlobal.GetSfmController(null, null), this, ref isPregnant, false);
            if (!isPregnant)
            {
                _objGlobal.SFMCheckAllTasks(_objGlobal.GetSfmController(null, null));
            }
        }

        private static bool DateIsToday(DateTime checkDate)
        {
            DateTime now = DateTime.Now;
            return checkDate.Year == now.Year && checkDate.Month == now.Month && checkDate.Day == now.Day;
        }

        private void SetNoToOfferedCare()
        {
            bool hasPatientThankedNo = new BusinessLogic.Controllers.JournalController().HasPatientThankedNoToOfferedCare(OpusGlobal.Instance().ActiveCustomer.ActorID);
            cmdNoToOfferedCare.Visible = hasPatientThankedNo;
        }

        private void SetTHInsurance()
        {
            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType != OPUS.Data.Main.ActorType.Patient)
            {
                cmdTHInsurance.Visible = false;
            }
            else
            {
                var customer = OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.Patient;

                cmdTHInsurance.Visible = customer.HasTHInsurance;
                toolTip.SetToolTip(cmdTHInsurance, customer.HasTHInsurance ? customer.THInsuranceCompany : string.Empty);
            }
        }

        private void CreateTeeth(bool activeCustomerChanged = false)
        {
            OpusGlobal.Instance().DoRefreshDentalForms(this, true, activeCustomerChanged);
        }


        private void AlertPatientClass67()
        {
            //Alert when needed if patient are 67+ but with class not set to 6
            if (UserMessage.ShowQuestion("Patienten har passerat gränsen för 'Normal' fördelning. Vill du sätta patientens fördelning till 'Förhöjd ersättning 67+'?")
                == System.Windows.Forms.DialogResult.Yes)
            {
                var oi = OpusGlobal.Instance();
                (oi.ActiveCustomer as OPUS.Data.Main.Patient).PatientClass = 6;
                oi.MainWebService.UpdatePatientClass(oi.ActiveCustomer.ActorID, 6);
                _dentalRecordWaitingEventsPatientClass67 = false;
            }
            else
            {

                UserMessage.ShowInformation("Gå in i patientkortet och ange patientens nya fördelning.");
                _patientClass67WarningExecutedForActivePatient = true;
            }
        }
        private void AlertPatientClass()
        {
            _patientClassWarningExecutedForActivePatient = true;
        }
        private void AlertActiveProvider()
        {
            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                UserMessage.ShowInformation(global::OPUS.Main.Properties.Resources.OPUS_msgActiveProvider_Text);
                _AlertActiveProviderExecutedForActivePatient = true;
            }
        }


        private void OpusGlobal_OpenAddEmployeeWindow(object sender, EventArgs e)
        {
            try
            {
                BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, new OtherCompanies.EventArg.OpenView.OpenALVENIANewEmployeeEventArgs());
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void OpusGlobal_UserMessage_ShowInformation(string text)
        {
            UserMessage.ShowInformation(text);
        }

        private void OpusGlobal_UserMessage_ShowWarning(string text)
        {
            UserMessage.ShowWarning(text);
        }

        private System.Windows.Forms.DialogResult OpusGlobal_UserMessage_ShowWarningQuestionCancel(string text)
        {
            return UserMessage.ShowWarningQuestionCancel(text);
        }
        private void OpusGlobal_UserMessage_ShowError(string text)
        {
            UserMessage.ShowError(text);
        }
        private System.Windows.Forms.DialogResult OpusGlobal_UserMessage_ShowQuestion(string text)
        {
            return UserMessage.ShowQuestion(text);
        }

        private System.Windows.Forms.DialogResult OpusGlobal_UserMessage_ShowWarningQuestion(string text)
        {
            return UserMessage.ShowWarningQuestion(text);
        }

        private System.Windows.Forms.DialogResult OpusGlobal_UserMessage_ShowQuestionCancel(string text)
        {
            return UserMessage.ShowQuestionCancel(text);
        }

        #endregion

        private SendSMSResult OpusGlobal_OpenSMS(object sender, OPUS.Global.OpusSMSFormEventArgs e)
        {
            try
            {
                if (e.BookingID != 0)
                {
                    return OpenSMS(e.DataSMS, e.BookingID, e.CustomerID, e.EmployeeID, e.BusinessID, e.ActivityStart, e.ActivityEnd, e.CheckSMSService);
                }
                else
                {
                    return OpenSMS(e.DataSMS, e.CheckSMSService);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return new SendSMSResult() { dialogResult = System.Windows.Forms.DialogResult.Cancel };
            }
        }

        private void OpusGlobal_OpenHealth(object sender, OPUS.Global.OpusFormEventArgs e)
        {
            try
            {
                OpenHealth();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpusGlobal_OpenScheduler(object sender, EventArgs e)
        {
            try
            {
                OpenScheduler(eSchedulerView.SchedulerMainView, false);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private string OpusGlobal_OpenRecallUpdate(object sender, OPUS.Global.OpusRecallEventArgs e)
        {
            try
            {
                return OpenRecallUpdate(e._patientID, e._bookingDate);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return "";
            }
        }
    }
}

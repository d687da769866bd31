/*
 * Handles the active patient for the main window. RefreshActiveCustomerData builds the patient
 * label's text and colour and turns on indicator buttons. It also raises or defers the health,
 * x-ray and active-provider alerts, depending on whether an OPUS.Original.Journal child is the
 * active MDI window. The _…ExecutedForActivePatient fields record that an alert was already shown
 * for this patient, and the _dentalRecordWaiting… fields record that one is still pending. Lock
 * and unlock go through confirmation dialogs and frmActivateCustomerLock, then HandleLockPatient,
 * which updates the server and writes an audit record. The remaining OpusGlobal_ methods forward
 * to Open… methods or UserMessage and report exceptions through HandleError.
 */
using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
        #region FormEventsStuff
        #region Events delegates










        /// <summary>
        /// Loads the patient through a new CustomerHandler for patientId rather than reading
        /// ActiveCustomer. Unlocking calls it twice, and the second call, made after Logout, sees
        /// the current lock state.
        /// </summary>
        private void GetPatientInfoForUnLock(int patientId, out int customerNumber, out string firstName, out string lastName, out bool locked)
        {
            var customer = new OPUS.Global.CustomerHandler(patientId).Data;
            firstName = customer.FirstName;
            lastName = customer.LastName;
            customerNumber = customer.CustomerNumber;
            locked = customer.Locked;
        }





        #endregion
        #region Private methods

        private void ChangeActiveCustomer()
        {
        }

        /// <summary>
        /// The font is always bold, and strikeout adds Strikeout to it; family and size are kept
        /// from the label's current font. Each call replaces colour and font entirely, so when
        /// several calls run in a row the last one decides the look.
        /// </summary>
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
            // isPregnant starts false and is passed by ref so the registration refresh can set it;
            // the task check below depends on that value.
            _objGlobal.SFMRefreshRegistrations(_objGlobal.GetSfmController(null, null), this, ref isPregnant, false);
            if (!isPregnant)
            {
                _objGlobal.SFMCheckAllTasks(_objGlobal.GetSfmController(null, null));
            }
        }

        /// <summary>
        /// Compares only year, month and day with DateTime.Now, so the time of day is ignored. For
        /// example, 14:30 today against a current time of 09:00 still gives true, while 23:59
        /// yesterday gives false.
        /// </summary>
        private static bool DateIsToday(DateTime checkDate)
        {
            DateTime now = DateTime.Now;
            return checkDate.Year == now.Year && checkDate.Month == now.Month && checkDate.Day == now.Day;
        }

        private void SetNoToOfferedCare()
        {
            // The button is shown only when the journal controller reports, for the active
            // customer's ActorID, that the patient declined offered care; otherwise it is hidden.
            bool hasPatientThankedNo = new BusinessLogic.Controllers.JournalController().HasPatientThankedNoToOfferedCare(OpusGlobal.Instance().ActiveCustomer.ActorID);
            cmdNoToOfferedCare.Visible = hasPatientThankedNo;
        }

        private void SetTHInsurance()
        {
            // Non-patients always hide the button. The cast below relies on an actor of type
            // Patient being a Patient instance.
            if (_objGlobal.ActiveCustomer.ActorType != OPUS.Data.Main.ActorType.Patient)
            {
                cmdTHInsurance.Visible = false;
            }
            else
            {
                var customer = OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.Patient;

                cmdTHInsurance.Visible = customer.HasTHInsurance;
                // The tooltip is set to an empty string when there is no insurance, so an earlier
                // patient's company name is not left behind.
                toolTip.SetToolTip(cmdTHInsurance, customer.HasTHInsurance ? customer.THInsuranceCompany : string.Empty);
            }
        }

        private void CreateTeeth(bool activeCustomerChanged = false)
        {
            // Always passes true as the second argument; only the active-customer-changed flag
            // varies between callers.
            OpusGlobal.Instance().DoRefreshDentalForms(this, true, activeCustomerChanged);
        }


        private void AlertPatientClass67()
        {
            //Alert when needed if patient are 67+ but with class not set to 6
            if (UserMessage.ShowQuestion("Patienten har passerat gränsen för 'Normal' fördelning. Vill du sätta patientens fördelning till 'Förhöjd ersättning 67+'?")
                == System.Windows.Forms.DialogResult.Yes)
            {
                // On Yes, the class is set to 6 both on the in-memory Patient and on the server
                // through UpdatePatientClass, so both agree. The pending class-67 event is then
                // cleared.
                var oi = OpusGlobal.Instance();
                (oi.ActiveCustomer as OPUS.Data.Main.Patient).PatientClass = 6;
                oi.MainWebService.UpdatePatientClass(oi.ActiveCustomer.ActorID, 6);
                _dentalRecordWaitingEventsPatientClass67 = false;
            }
            else
            {

                // On No, nothing is changed. The warning is marked as executed so this patient is
                // not asked again, and the user is told to set the class in the patient card.
                UserMessage.ShowInformation("Gå in i patientkortet och ange patientens nya fördelning.");
                _patientClass67WarningExecutedForActivePatient = true;
            }
        }
        private void AlertPatientClass()
        {
            // Shows nothing; it only marks the patient-class warning as done for the active
            // patient.
            _patientClassWarningExecutedForActivePatient = true;
        }
        private void AlertActiveProvider()
        {
            // Only patients get the message. The flag keeps RefreshActiveCustomerData from raising
            // the alert again for this patient.
            if (_objGlobal.ActiveCustomer.ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                UserMessage.ShowInformation(global::OPUS.Main.Properties.Resources.OPUS_msgActiveProvider_Text);
                _AlertActiveProviderExecutedForActivePatient = true;
            }
        }


        private void OpusGlobal_OpenAddEmployeeWindow(object sender, EventArgs e)
        {
            try
            {
                // Posts an OpenALVENIANewEmployeeEventArgs message to the MessageBroker with this
                // form as sender. Anything thrown while posting goes to HandleError.
                BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, new OtherCompanies.EventArg.OpenView.OpenALVENIANewEmployeeEventArgs());
            }
            catch (Exception ex)
            {
                this.HandleError(ex);
            }
        }

        private void OpusGlobal_UserMessage_ShowInformation(string text)
        {
            // These UserMessage_ methods are thin wrappers. Those that return a DialogResult hand
            // back UserMessage's answer unchanged.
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
                // A nonzero BookingID selects the overload that carries the booking, customer,
                // employee, business and activity period. With zero, only the SMS data and the
                // service-check flag are passed.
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
                // On an exception the caller still gets a result object, with Cancel as its dialog
                // result, instead of null.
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
                // Always opens the scheduler's main view, with false as the second argument.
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
                // An empty string is returned when the recall update throws.
                return "";
            }
        }

        public void DeselectPatient()
        {
            // The label is reset to the default text and blue style before the active customer is
            // cleared. Customer data is cleared only when ClearActiveCustomer returns true.
            lblPatient.Text = global::OPUS.Main.Properties.Resources.OPUS_lblPatient_Text;
            SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
            if (ClearActiveCustomer())
            {
                ClearCustomerData();
            }
        }

        private void AlertHealth()
        {
            //Alert if first visit in 1Year regarding health.
            if (_objGlobal.ActiveCustomer.ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                // Only patients get the question, and only when the health button is enabled.
                // Without access, the Norwegian information text is shown and the executed flag
                // stays false, so a later refresh can show it again.
                if (_cmdHealth.Enabled)
                {
                    string text = "";
                    if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
                    {
                        // The resource texts hold the two characters backslash and n; Replace
                        // turns each pair into a real line break before display. University
                        // installations get their own text.
                        text = global::OPUS.Main.Properties.Resources.OPUS_msgAlertHealth_Text_University.Replace("\\n", "\n");
                    }
                    else
                    {
                        text = global::OPUS.Main.Properties.Resources.OPUS_msgAlertHealth_Text.Replace("\\n", "\n");
                    }

                    if (UserMessage.ShowQuestion(text) == System.Windows.Forms.DialogResult.Yes)
                    {
                        OpenHealth();
                    }
                    // Set whatever the answer was, so the question is asked once per active
                    // patient.
                    _healthWarningExecutedForActivePatient = true;
                }
                else
                    UserMessage.ShowInformation("Du har ikke nødvendig tilgang til helseskjema. Ta kontakt med autorisert personell for å utføre dette!");
            }
        }

        private void AlertXray()
        {
            if (_objGlobal.ActiveCustomer.ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                // The weeks setting from group 5000 is formatted as the first placeholder of the
                // message and the patient's displayed name as the second.
                string xraySettingMonth = (OpusGlobal.Instance().Setting.GetSetting(5000, (byte)RecordSettings.AlertXrayNumberOfWeeks)).ToString();
                UserMessage.ShowInformation(string.Format(global::OPUS.Main.Properties.Resources.frmOPUSGlobalEventsXrayWarningMessage, xraySettingMonth, _objGlobal.ActiveCustomer.DisplayedName));
                _xrayWarningExecutedForActivePatient = true;
            }
        }

        private void mnuLastCustomer_Click(object sender, EventArgs e)
        {
            // Trap exceptions
            try
            {
                // Acts only when the sender is a ToolStripMenuItem whose Tag is a
                // CustomerMenuObject; any other sender does nothing.
                if (sender is System.Windows.Forms.ToolStripMenuItem)
                {
                    System.Windows.Forms.ToolStripMenuItem mn = (System.Windows.Forms.ToolStripMenuItem)sender;
                    if (mn.Tag is CustomerMenuObject)
                    {
                        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("SelectPatient_RecentPatients");
                        this.Refresh();
                        CustomerMenuObject cmo = (CustomerMenuObject)mn.Tag;
                        // Setting 3000/27 is read fresh on every click, converted to bool and
                        // passed on to ChangeActiveCustomer. FeatureStarted and FeatureEnded
                        // bracket the patient change for the performance log.
                        bool NPatientInfoVisible = Convert.ToBoolean(new OpusSetting(false).GetSetting(3000, 27));
                        _objGlobal.ChangeActiveCustomer(this, cmo.CustomerID, NPatientInfoVisible, false, false);
                        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded();
                    }
                }
            }

            // Catch any exceptions
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void mnuEmptyLastCustomer_Click(object sender, EventArgs e)
        {
            // Trap exceptions
            try
            {
                OpusSetting setting = new OpusSetting(false);
                General.GroupSetting gs = setting.GetSettingGroup(400);
                // Entries 1 through 10 of settings group 400 are blanked, indexed from 1. The
                // group is then saved and the recent-patients menu rebuilt from it.
                for (int i = 1; i <= 10; i++)
                {
                    gs[i].Value = "";
                }
                setting.SaveSettingGroup(gs);
                this.RefreshCustomerMenu();
            }

            // Catch any exceptions
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void RefreshActiveCustomerData(bool v8CustomerChange = false, bool activeCustomerChanged = false)
        {
            // The active customer is read once here. A CustomerNumber of 0 takes the else branch,
            // which shows the default label text in blue.
            OPUS.Data.Main.Customer passiveCus = _objGlobal.ActiveCustomer;
            string patientWithoutPhone = null;
            if (passiveCus.CustomerNumber != 0)
            {
                int passiveCustomerInt = passiveCus.CustomerNumber;
                string passiveCustomerString = passiveCustomerInt.ToString();
                if (passiveCus.ActorType == OPUS.Data.Main.ActorType.TPFK)
                    passiveCustomerString = passiveCustomerString + " FOLKETRYGDEN -";

                // The label starts as number and name, for example "1234 Name". A TPFK actor gets
                // " FOLKETRYGDEN -" between the number and the name.
                string passiveCustomerName = passiveCustomerString + " " + passiveCus.DisplayedName;

                if (passiveCus.ActorType == OPUS.Data.Main.ActorType.Patient)
                {
                    #region Show date of birth or personal number

                    // A birth date is shown only when it is set above DateTime.MinValue. Otherwise
                    // only an FH number, when present, adds its displayed personal number.
                    if (passiveCus.BirthDate > DateTime.MinValue)
                    {
                        // Character positions are taken from the ToShortDateString text, so they
                        // depend on the culture's short date format. With 05.03.1980, a D-number
                        // adds 4 to the first character, giving 45.03.1980. Adding 8 to character
                        // 3 then gives 45.83.1980.
                        if (Convert.ToBoolean(passiveCus.drActor["HasTestNumber"]))
                        {

                            string birthDate = passiveCus.BirthDate.ToShortDateString();

                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                if (int.TryParse(birthDate.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    birthDate = birthDate.Remove(0, 1);
                                    birthDate = birthDate.Insert(0, isNumber.ToString());
                                }
                            }
                            int isNumber3 = 0;
                            // Only one character is replaced here. If TryParse fails on a
                            // non-digit, the date text is kept unchanged.
                            if (int.TryParse(birthDate.Substring(3, 1), out isNumber3))
                            {
                                isNumber3 = isNumber3 + 8;
                                birthDate = birthDate.Remove(3, 1);
                                birthDate = birthDate.Insert(3, isNumber3.ToString());
                            }
                            passiveCustomerName = passiveCustomerName + " " + birthDate;

                            if (passiveCus.PersonalNo != "")
                            {
                                passiveCustomerName = passiveCustomerName + "-" + passiveCus.PersonalNo;
                            }
                        }
                        else if (Convert.ToBoolean(passiveCus.drActor["HasTestNumber65"]))
                        {

                            string birthDate = passiveCus.BirthDate.ToShortDateString();

                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                if (int.TryParse(birthDate.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    birthDate = birthDate.Remove(0, 1);
                                    birthDate = birthDate.Insert(0, isNumber.ToString());
                                }
                            }
                            int isNumber3 = 0;
                            // The HasTestNumber65 branch reads two characters from index 3 and
                            // adds 65 to them. With 05.03.1980, "03" becomes 68, giving
                            // 05.68.1980; a D-number first adds 4 to the first character, as
                            // above.
                            if (int.TryParse(birthDate.Substring(3, 2), out isNumber3))
                            {
                                isNumber3 = isNumber3 + 65;
                                birthDate = birthDate.Remove(3, 2);
                                birthDate = birthDate.Insert(3, isNumber3.ToString());
                            }
                            passiveCustomerName = passiveCustomerName + " " + birthDate;

                            if (passiveCus.PersonalNo != "")
                            {
                                passiveCustomerName = passiveCustomerName + "-" + passiveCus.PersonalNo;
                            }
                        }
                        else
                        {
                            // Without a test number, a D-number adds 4 to the first character, for
                            // example 05.03.1980 to 45.03.1980. Otherwise an H-number adds 4 to
                            // character 3, giving 05.43.1980, and other patients get the plain
                            // date. Each branch appends "-" and the personal number when that is
                            // not empty.
                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                string birthDate = passiveCus.BirthDate.ToShortDateString();
                                if (int.TryParse(birthDate.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    birthDate = birthDate.Remove(0, 1);
                                    birthDate = birthDate.Insert(0, isNumber.ToString());
                                }
                                passiveCustomerName = passiveCustomerName + " " + birthDate;

                                if (passiveCus.PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + passiveCus.PersonalNo;
                                }
                            }
                            else if ((passiveCus as OPUS.Data.Main.Patient).HasHNumber)
                            {
                                int isNumber = 0;
                                string birthDate = passiveCus.BirthDate.ToShortDateString();
                                if (int.TryParse(birthDate.Substring(3, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    birthDate = birthDate.Remove(3, 1);
                                    birthDate = birthDate.Insert(3, isNumber.ToString());
                                }
                                passiveCustomerName = passiveCustomerName + " " + birthDate;

                                if (passiveCus.PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + passiveCus.PersonalNo;
                                }
                            }
                            else
                            {
                                passiveCustomerName = passiveCustomerName + " " + passiveCus.BirthDate.ToShortDateString();
                                if (passiveCus.PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + passiveCus.PersonalNo;
                                }
                            }
                        }
                    }
                    else if ((passiveCus as OPUS.Data.Main.Patient).HasFHNumber)
                    {
                        var dNumber = passiveCus.DisplayedPersonalNo;
                        passiveCustomerName = passiveCustomerName + " " + dNumber;
                    }
                    OPUS.Data.Main.Patient cusPatient = passiveCus as OPUS.Data.Main.Patient;

                    // Colours are applied in sequence and the last match wins. Protected patients
                    // start red and others blue; unprotected D, H or FH numbers then override
                    // that. Address protection overrides with orange, and a patient who has quit
                    // is always shown in black with strikeout.
                    if (cusPatient.Protected == false)
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
                    }
                    else
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.Red);
                    }

                    if (cusPatient.Protected == false && (passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.MediumVioletRed);
                    }
                    else if (cusPatient.Protected == false && (passiveCus as OPUS.Data.Main.Patient).HasHNumber)
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.MediumSeaGreen);
                    }
                    else if (cusPatient.Protected == false && (passiveCus as OPUS.Data.Main.Patient).HasFHNumber)
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.MediumOrchid);
                    }

                    if (BusinessLogic.Helpers.AddressProtection.HasAddressProtection(cusPatient.AddressProtection))
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.FromArgb(255, 153, 0));
                    }

                    if (cusPatient.HasQuitted)
                    {
                        SetPatientLabelStyle(lblPatient, System.Drawing.Color.Black, true);
                    }

                    var cPatient = (object)OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.Patient;
                    // The active customer is read again from OpusGlobal and cast to Patient before
                    // the guardian access check.
                    CheckForGuardianAccessUpdate(cPatient);
                }
                else
                {
                    SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
                }

                // Setting 9000/1 turns on the age suffix. TannhelseSky shows the age group and
                // other application types show the age in years; a result of -1 is shown as "--".
                if (Convert.ToBoolean(_objGlobal.Setting.GetSetting(9000, 1)))
                {
                    if (_objGlobal.App.MajorType == MajorApplicationType.TannhelseSky)
                    {
                        int age = -1;
                        age = OPUS.General.Functions.CalculateAgeGroup(passiveCus.BirthDate);
                        string gr = "";
                        if (age != -1)
                        {
                            gr = age.ToString();
                        }
                        else
                        {
                            gr = "--";
                        }
                        passiveCustomerName = passiveCustomerName + string.Format("  {0}: {1}", OPUS.UI.General.Properties.Resources.ResText_AgeGroup, gr);
                    }
                    else
                    {
                        int age = -1;
                        age = OPUS.General.Functions.CalculateAge(passiveCus.BirthDate);
                        string gr = "";
                        if (age != -1)
                        {
                            gr = age.ToString();
                        }
                        else
                        {
                            gr = "--";
                        }
                        passiveCustomerName = passiveCustomerName + string.Format("  {0}: {1}", OPUS.UI.General.Properties.Resources.ResText_Age, gr);
                    }
                }
                #endregion
                // The text is kept without the phone so it can be used instead when the label gets
                // too wide for the screen.
                patientWithoutPhone = passiveCustomerName;
                passiveCustomerName = passiveCustomerName + _objGlobal.ActiveCustomerHandler.DisplayedPhoneInCustomerList;
                lblPatient.Text = passiveCustomerName;
            }
            else
            {
                SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
                lblPatient.Text = global::OPUS.Main.Properties.Resources.OPUS_lblPatient_Text;
            }

            // Called before the indicator buttons below, which this method only ever turns on,
            // never off.
            ClearCustomerData();

            if (passiveCus.HaveNBActor == true)
            {
                NBActorVisible = true;
                toolTip.SetToolTip(_cmdPatient, passiveCus.Notes);
            }

            #region Customer is Patient
            if (_objGlobal.ActiveCustomer.ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                // In Finland, the SFM refresh runs here only when the call was not made for an
                // active-customer change.
                if (_objGlobal.App.Country == OpusCountry.Finland && activeCustomerChanged == false)
                {
                    SFMRefresh();
                }
                OPUS.Data.Main.Patient cusPatient = (OPUS.Data.Main.Patient)_objGlobal.ActiveCustomer;


                if (cusPatient.NBHealth == true)
                {
                    this.NBHealthVisible = true;
                }
                if (cusPatient.AnaesthesiaWanted == true)
                {
                    cmdNBAnaesthesiaWanted.Visible = true;
                }
                if (cusPatient.HasDeceased == true)
                {
                    cmdNBDeceased.Visible = true;
                    toolTip.SetToolTip(cmdNBDeceased, cusPatient.RegDeceased.ToString());
                }
                if (cusPatient.HasRememberNotes == true)
                {
                    cmdNBNote.Visible = true;
                }
                if (cusPatient.HasTextRecord == true)
                {
                    cmdNBTextRecord.Visible = true;
                }

                SetCustomerStatus();
                SetAppointments();
                SetExaminationDate();
                SetBWDate();
                SetOPGDate();
                SetXRayDate();
                SetRecall();
                SetNoToOfferedCare();
                SetTHInsurance();

                var rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds;
                var width = rectangle.Width;
                // When the label plus the flow panel is wider than the primary screen, the label
                // falls back to the text saved before the phone was appended.
                if (lblPatient.Width + flowLayoutPanel1.Width > width)
                {
                    if (!string.IsNullOrEmpty(patientWithoutPhone))
                    {
                        lblPatient.Text = patientWithoutPhone;
                    }
                }

                // Health alert: it needs setting 5000/AlertHelse, a non-V8 change, no health
                // registration within a year, no earlier warning and a nonzero customer number. It
                // is shown only when a Journal child is the active MDI window. Otherwise
                // _dentalRecordWaitingEventsHealth is set so it can be raised later, and a
                // registration within the year clears that flag.
                if(Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(5000, (byte)RecordSettings.AlertHelse)) == true
                    && v8CustomerChange == false)
                {
                    var isHealthRegistratedWithInAYear = OpusGlobal.Instance().DentalWebService.IsHealthRegistratedWithInAYear(OpusGlobal.Instance().ActiveCustomer.ActorID);
                    if (isHealthRegistratedWithInAYear == false)
                    {
                        if (_healthWarningExecutedForActivePatient == false && _objGlobal.ActiveCustomer.CustomerNumber != 0)
                        {
                           bool found = false;
                            foreach (System.Windows.Forms.Form frm in this.MdiChildren)
                            {
                                if (frm is OPUS.Original.Journal)
                                {
                                    if (frm.MdiParent.ActiveMdiChild == frm)
                                    {

                                        AlertHealth();
                                        found = true;
                                       
                                    }
                                    else _dentalRecordWaitingEventsHealth = true;
                                }
                            }
                            if (found == false) _dentalRecordWaitingEventsHealth = true;
                        }
                    }
                    else if (isHealthRegistratedWithInAYear == true)
                    {
                        _dentalRecordWaitingEventsHealth = false;

                    }
                }

                // Active-provider alert: it needs the setting, a non-V8 change, a responsible
                // employee other than the active employee, and no earlier alert. Unlike the health
                // and x-ray checks, it does not require the Journal to be the active window;
                // AlertActiveProvider runs once for each open Journal child. With none open, the
                // alert is left waiting.
                if (Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(5000, (byte)RecordSettings.AlertActiveProvider)) == true &&
                    v8CustomerChange == false &&
                    OpusGlobal.Instance().ActiveCustomer.RespEmployee_ID != OpusGlobal.Instance().ActiveEmployee.ActorID &&
                    _AlertActiveProviderExecutedForActivePatient==false)
                {
                     bool found = false;
                    foreach (System.Windows.Forms.Form frm in this.MdiChildren)
                    {
                        if (frm is OPUS.Original.Journal)
                        {
                            
                            AlertActiveProvider();
                            found= true;
                        }
                    }
                    if (found== false) _dentalRecordWaitingAlertActiveProvider = true;
                }

                //Close alert if a new patient is active
                var frmNotepad = GetOpenedForm(ClassicServiceObject.GetNotepadForm().GetType());
                if (frmNotepad != null)
                    frmNotepad.Close();

                if (Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(5000, (byte)RecordSettings.AlertXray)) == true
                    && v8CustomerChange == false)
                {
                    // The number-of-weeks setting is passed to TimeToAlertRegardingXray. The rest
                    // follows the health alert's pattern: show it when the Journal is active,
                    // otherwise set _dentalRecordWaitingEventsXray, and clear that flag when no
                    // alert is due.
                    int settingXraySetting = (int)OpusGlobal.Instance().Setting.GetSetting(5000, (byte)RecordSettings.AlertXrayNumberOfWeeks);
                    bool CheckXrayPeriod = new BusinessLogic.Controllers.PatientController().TimeToAlertRegardingXray(OpusGlobal.Instance().ActiveCustomer.ActorID, settingXraySetting);
                    if (CheckXrayPeriod == true)
                    {
                        if (_xrayWarningExecutedForActivePatient == false && _objGlobal.ActiveCustomer.CustomerNumber != 0)
                        {
                            bool found = false;
                            foreach (System.Windows.Forms.Form frm in this.MdiChildren)
                            {
                                if (frm is OPUS.Original.Journal)
                                {
                                    if (frm.MdiParent.ActiveMdiChild == frm)
                                    {

                                        AlertXray();
                                        found = true;

                                    }
                                    else _dentalRecordWaitingEventsXray = true;
                                }
                            }
                            if (found == false) _dentalRecordWaitingEventsXray = true;
                        }
                    }
                    else if (CheckXrayPeriod == false)
                    {
                        _dentalRecordWaitingEventsXray = false;

                    }
                }

                cmdHelfoInfo.Visible = true;
                var checkDate = cusPatient.FreeCardCheckDate;
                // The Helfo button is always visible for patients. It is disabled only when
                // FreeCardCheckDate is today; with no date, or an earlier one, it stays enabled.
                cmdHelfoInfo.Enabled = !checkDate.HasValue || !DateIsToday(checkDate.Value);
            }
            #endregion

            // Dental forms are rebuilt only when a Journal child is the active MDI window, and
            // since one window is active that happens at most once.
            foreach (System.Windows.Forms.Form frm in this.MdiChildren)
            {
                if (frm is OPUS.Original.Journal)
                {
                    if (((OPUS.Original.Journal)frm).MdiParent.ActiveMdiChild == frm)
                    {
                        CreateTeeth(activeCustomerChanged);
                    }
                }
            }

            // Non-patients hide the FK and Helfo buttons; for patients, Helfo visibility was set
            // above.
            if (_objGlobal.ActiveCustomer.ActorType != OPUS.Data.Main.ActorType.Patient)
            {
                cmdFKPatientInfo.Visible = false;
                cmdHelfoInfo.Visible = false;
            }
            SetCustomerHasInvoice();
        }

        private bool OpusGlobal_LockPatient()
        {
            try
            {
                // Locking is allowed only with the Unlock permission on IEPatient; without it the
                // method returns false and shows nothing.
                if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                {
                    if (OpusGlobal.Instance().ActiveCustomer.Locked == true)
                    {
                        UserMessage.ShowInformation("This patient is already locked.");
                        return false;
                    }
                    var actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;

                    if (UserMessage.ShowWarningQuestion(string.Format(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientDentalRecord, OpusGlobal.Instance().ActiveCustomer.CustomerNumber, OpusGlobal.Instance().ActiveCustomer.FirstName, OpusGlobal.Instance().ActiveCustomer.LastName)) == System.Windows.Forms.DialogResult.Yes)
                    {
                        var frm = new OPUS.UI.Main.frmActivateCustomerLock(actorId) as System.Windows.Forms.Form;
                        frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
                        // Returns true only when the user confirmed, frmActivateCustomerLock
                        // closed with OK, and the server accepted the locked state.
                        if (frm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                        {
                            return HandleLockPatient(true, actorId);
                        }
                    }
                }
                return false;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        private bool OpusGlobal_UnLockPatient(int patientId)
        {
            try
            {
                // The early check reads the active customer's Locked flag, not the patient given
                // by patientId.
                if (OpusGlobal.Instance().ActiveCustomer.Locked == false)
                {
                    UserMessage.ShowInformation("This patient is already unlocked.");
                    return false;
                }
                int customerNumber;
                string firstName;
                string lastName;
                bool locked;
                GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);
                if (UserMessage.ShowWarningQuestion(string.Format(OPUS.Main.Properties.Resources.frmOpus_LockPatientDentalRecordInformation, customerNumber, firstName, lastName)) == System.Windows.Forms.DialogResult.Yes)
                {
                    // After the first confirmation the current user is logged out. The permission
                    // below is then checked for whoever is logged in, and the patient is re-read,
                    // because the lock may have changed meanwhile.
                    Logout(false, true, false);
                    if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                    {
                        GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);
                        if (!locked)
                        {
                            // If the patient is no longer locked, false is returned without asking
                            // anything more.
                            return false;
                        }
                        if (UserMessage.ShowWarningQuestion(string.Format(OPUS.Main.Properties.Resources.frmOpus_UnLockPatientDentalRecord, customerNumber, firstName, lastName)) == System.Windows.Forms.DialogResult.Yes)
                        {
                            var frm = new OPUS.UI.Main.frmActivateCustomerLock(patientId, false) as System.Windows.Forms.Form;
                            frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
                            if (frm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
                            {
                                return HandleLockPatient(false, patientId);
                            }
                        }
                        else
                        {
                            // Declining the second question deselects the patient.
                            DeselectPatient();
                        }
                    }
                    else
                    {
                        UserMessage.ShowError(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientNoAccess);
                        // A user without the Unlock permission after re-login gets an error, and
                        // OPUS is closed and reset.
                        this.CloseAndResetOpus(true);
                    }
                }
                else
                {
                    DeselectPatient();
                }
                return false;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        private bool HandleLockPatient(bool locked, int patientId)
        {
            var oi = global::OPUS.Global.OpusGlobal.Instance();
            // Everything below depends on the server update. On failure false is returned and no
            // refresh or audit record happens.
            var ret = oi.MainWebService.UpdateCustomerLocked(patientId, locked);
            if (ret == true)
            {
                oi.RefreshActiveCustomer(this);
                oi.DoRefreshDentalForms(this);

                // Locking is audited as CustomerEdited and unlocking as CustomerUnLocked. The text
                // reads, for example, "LoginID 12 Unlocked PatientID 345" for user 12 unlocking
                // patient 345.
                var ae = AuditEvent.CustomerEdited;
                var txt = "Locked";
                if (!locked)
                {
                    ae = AuditEvent.CustomerUnLocked;
                    txt = "Unlocked";
                }

                oi.AuditAddRecord(null, new OpusAuditEventArgs(oi.ActiveEmployee.ActorID, oi.ActiveBusiness.ActorID, patientId, AuditTable.Master, default(byte), default(short), AuditType.Light, ae, AuditSeverity.Hard, "LoginID " + oi.ActiveUser.UserID.ToString() + " " + txt + " PatientID " + patientId.ToString()));
            }

            return ret;
        }

        private void OpusGlobal_OpenPivotReport(object sender, EventArgs e)
        {
            try
            {
                OpenPrivotReport();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpusGlobal_OpenInfoChannel(object sender, EventArgs e)
        {
            try
            {
                OpenInfoChannel();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagement(long ID)
        {
            try
            {
                return OpenFileManagement(ID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // Cancel is returned when opening file management throws.
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagementSpecificFile(OPUS.BusinessLogic.Entities.FileData fileData)
        {
            try
            {
                // OK is returned as soon as ShowFile, called in EDIT mode through IFileViewer,
                // returns without throwing; Cancel is returned when it throws.
                OPUS.UI.Dental.frmFileManagement frmFileManagement = new OPUS.UI.Dental.frmFileManagement();
                (frmFileManagement as OPUS.BusinessLogic.Interfaces.IFileViewer).ShowFile(fileData, OPUS.BusinessLogic.Enums.FileViewModeEnum.EDIT);
                return System.Windows.Forms.DialogResult.OK;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        private System.Collections.Generic.List<Guid> OpusGlobal_AddFileManagement(System.Collections.Generic.List<Guid> Files)
        {
            try
            {
                return AddFileManagement(Files);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                // An empty list, never null, is returned when adding files throws.
                return new System.Collections.Generic.List<Guid>();
            }
        }

        private void OpusGlobal_OpenTreatmentPlan(System.Collections.Generic.List<int> ints)
        {
            try
            {
                // The list of ints is passed to OpenTreatmentPlan unchanged; errors go to
                // HandleError.
                OpenTreatmentPlan(ints);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}

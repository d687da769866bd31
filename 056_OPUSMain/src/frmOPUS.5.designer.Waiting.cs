// Members of frmOPUS.5.designer.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {

        // waits for: The name 'OpenInfoChannel' does not exist in the current context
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

        // waits for: The name 'OpenFileManagement' does not exist in the current context
        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagement(long ID)
        {
            try
            {
                return OpenFileManagement(ID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        // waits for: The type or namespace name 'frmFileManagement' does not exist in the namespace 'OPUS.UI.Dental'
        private System.Windows.Forms.DialogResult OpusGlobal_OpenFileManagementSpecificFile(OPUS.BusinessLogic.Entities.FileData fileData)
        {
            try
            {
                OPUS.UI.Dental.frmFileManagement frmFileManagement = new OPUS.UI.Dental.frmFileManagement();
                (frmFileManagement as OPUS.BusinessLogic.Interfaces.IFileViewer).ShowFile(fileData, OPUS.BusinessLogic.Enums.FileViewModeEnum.Edit);
                return System.Windows.Forms.DialogResult.OK;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return System.Windows.Forms.DialogResult.Cancel;
            }
        }

        // waits for: The name 'AddFileManagement' does not exist in the current context
        private System.Collections.Generic.List<Guid> OpusGlobal_AddFileManagement(System.Collections.Generic.List<Guid> Files)
        {
            try
            {
                return AddFileManagement(Files);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return new System.Collections.Generic.List<Guid>();
            }
        }

        // waits for: 'Permission' does not contain a definition for 'Unlock'
        private bool OpusGlobal_LockPatient()
        {
            try
            {
                if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                {
                    if (OpusGlobal.Instance().ActiveCustomer.Locked == true)
                    {
                        UserMessage.ShowInformation("This patient is already locked.");
                        return false;
                    }
                    var actorId = OpusGlobal.Instance().ActiveCustomer.ActorID;

                    if (UserMessage.ShowWarningQuestion(string.Format(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientDentalRecord, OpusGlobal.Instance().ActiveCustomer.CustomerNumber, (OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.MainActor).FirstName, (OpusGlobal.Instance().ActiveCustomer as OPUS.Data.Main.MainActor).LastName)) == System.Windows.Forms.DialogResult.Yes)
                    {
                        var frm = new OPUS.UI.Main.frmActivateCustomerLock(actorId) as System.Windows.Forms.Form;
                        frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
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

        // waits for: 'Permission' does not contain a definition for 'Unlock'
        private bool OpusGlobal_UnLockPatient(int patientId)
        {
            try
            {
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
                    Logout(false, true, false);
                    if (OpusGlobal.Instance().Permission.HasAccess(Entity.IEPatient, Permission.Unlock))
                    {
                        GetPatientInfoForUnLock(patientId, out customerNumber, out firstName, out lastName, out locked);
                        if (!locked)
                        {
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
                            DeselectPatient();
                        }
                    }
                    else
                    {
                        UserMessage.ShowError(global::OPUS.Main.Properties.Resources.frmOpus_LockPatientNoAccess);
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

        // waits for: The name 'ClearCustomerData' does not exist in the current context
        public void DeselectPatient()
        {
            lblPatient.Text = global::OPUS.Main.Properties.Resources.OPUS_lblPatient_Text;
            SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
            if (ClearActiveCustomer())
            {
                ClearCustomerData();
            }
        }

        // waits for: The type or namespace name 'AuditEvent' does not exist in the namespace 'OPUS.Data.Main'
        private bool HandleLockPatient(bool locked, int patientId)
        {
            var oi = global::OPUS.Global.OpusGlobal.Instance();
            var ret = oi.MainWebService.UpdateCustomerLocked(patientId, locked);
            if (ret == true)
            {
                oi.RefreshActiveCustomer(this);
                oi.DoRefreshDentalForms(this);

                var ae = global::OPUS.Data.Main.AuditEvent.CustomerEdited;
                var txt = "Locked";
                if (!locked)
                {
                    ae = global::OPUS.Data.Main.AuditEvent.CustomerUnLocked;
                    txt = "Unlocked";
                }

                oi.AuditAddRecord(null, new OpusAuditEventArgs(oi.ActiveEmployee.ActorID, oi.ActiveBusiness.ActorID, patientId, OpusGlobal.AuditTable.Master, default(byte), default(short), OpusGlobal.AuditType.Light, ae, OpusGlobal.AuditSeverity.Hard, "LoginID " + oi.ActiveUser.UserID.ToString() + " " + txt + " PatientID " + patientId.ToString()));
            }

            return ret;
        }

        // waits for: The name 'OpenPrivotReport' does not exist in the current context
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

        // waits for: The name 'OpenTreatmentPlan' does not exist in the current context
        private void OpusGlobal_OpenTreatmentPlan(System.Collections.Generic.List<int> ints)
        {
            try
            {
                OpenTreatmentPlan(ints);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: 'OpusGlobal' does not contain a definition for 'MinorApplicationType'
        private void AlertHealth()
        {
            //Alert if first visit in 1Year regarding health.
            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                if (_cmdHealth.Enabled)
                {
                    string text = "";
                    if (OpusGlobal.Instance().App.MinorType == OpusGlobal.MinorApplicationType.SeldeRa)
                    {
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
                    _healthWarningExecutedForActivePatient = true;
                }
                else
                    UserMessage.ShowInformation("Du har ikke nødvendig tilgang til helseskjema. Ta kontakt med autorisert personell for å utføre dette!");
            }
        }

        // waits for: 'OpusGlobal' does not contain a definition for 'DentalSetting'
        private void AlertXray()
        {
            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                string xraySettingMonth = (OpusGlobal.Instance().Setting.GetSetting(OpusGlobal.SettingType.Dental, (byte)OpusGlobal.DentalSetting.AlertXRayMonthPeriod)).ToString();
                UserMessage.ShowInformation(string.Format(global::OPUS.Main.Properties.Resources.frmOPUSGlobalEventsXrayWarningMessage, xraySettingMonth, (_objGlobal.ActiveCustomer as OPUS.Data.Main.MainActor).DisplayedName));
                _xrayWarningExecutedForActivePatient = true;
            }
        }

        // waits for: The type or namespace name 'CustomerMenuObject' could not be found
        private void mnuLastCustomer_Click(object sender, EventArgs e)
        {
            // Trap exceptions
            try
            {
                if (sender is System.Windows.Forms.ToolStripMenuItem)
                {
                    System.Windows.Forms.ToolStripMenuItem mn = (System.Windows.Forms.ToolStripMenuItem)sender;
                    if (mn.Tag is CustomerMenuObject)
                    {
                        OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureStarted("SelectPatient_RecentPatients");
                        this.Refresh();
                        CustomerMenuObject cmo = (CustomerMenuObject)mn.Tag;
                        bool NPatientInfoVisible = Convert.ToBoolean(new OpusSetting(false).GetSetting(OpusGlobal.SettingType.Customer, (byte)OpusGlobal.CustomerSetting.PatientInfoVisible));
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

        // waits for: 'OpusSetting' does not contain a definition for 'SettingType'
        private void mnuEmptyLastCustomer_Click(object sender, EventArgs e)
        {
            // Trap exceptions
            try
            {
                OpusSetting setting = new OpusSetting(false);
                General.GroupSetting gs = setting.GetSettingGroup(OpusSetting.SettingType.Interface);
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

        // waits for: 'OpusGlobal' does not contain a definition for 'GlobalSetting'
        private void RefreshActiveCustomerData(bool v8CustomerChange = false, bool activeCustomerChanged = false)
        {
            OPUS.Data.Main.Customer passiveCus = _objGlobal.ActiveCustomer;
            string patientWithoutPhone = null;
            if (passiveCus.CustomerNumber != 0)
            {
                int passiveCustomerInt = passiveCus.CustomerNumber;
                string passiveCustomerString = passiveCustomerInt.ToString();
                if ((passiveCus as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.TPFK)
                    passiveCustomerString = passiveCustomerString + " FOLKETRYGDEN -";

                string passiveCustomerName = passiveCustomerString + " " + (passiveCus as OPUS.Data.Main.MainActor).DisplayedName;

                if ((passiveCus as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.Patient)
                {
                    #region Show date of birth or personal number

                    if ((passiveCus as OPUS.Data.Main.MainActor).BirthDate > DateTime.MinValue)
                    {
                        if (Convert.ToBoolean((passiveCus as OPUS.Data.Main.Actor).drActor["HasTestNumber"]))
                        {

                            string num = (passiveCus as OPUS.Data.Main.MainActor).BirthDate.ToShortDateString();

                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                if (int.TryParse(num.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    num = num.Remove(0, 1);
                                    num = num.Insert(0, isNumber.ToString());
                                }
                            }
                            int isNumber3 = 0;
                            if (int.TryParse(num.Substring(3, 1), out isNumber3))
                            {
                                isNumber3 = isNumber3 + 8;
                                num = num.Remove(3, 1);
                                num = num.Insert(3, isNumber3.ToString());
                            }
                            passiveCustomerName = passiveCustomerName + " " + num;

                            if ((passiveCus as OPUS.Data.Main.MainActor).PersonalNo != "")
                            {
                                passiveCustomerName = passiveCustomerName + "-" + (passiveCus as OPUS.Data.Main.MainActor).PersonalNo;
                            }
                        }
                        else if (Convert.ToBoolean((passiveCus as OPUS.Data.Main.Actor).drActor["HasTestNumber65"]))
                        {

                            string num = (passiveCus as OPUS.Data.Main.MainActor).BirthDate.ToShortDateString();

                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                if (int.TryParse(num.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    num = num.Remove(0, 1);
                                    num = num.Insert(0, isNumber.ToString());
                                }
                            }
                            int isNumber3 = 0;
                            if (int.TryParse(num.Substring(3, 2), out isNumber3))
                            {
                                isNumber3 = isNumber3 + 65;
                                num = num.Remove(3, 2);
                                num = num.Insert(3, isNumber3.ToString());
                            }
                            passiveCustomerName = passiveCustomerName + " " + num;

                            if ((passiveCus as OPUS.Data.Main.MainActor).PersonalNo != "")
                            {
                                passiveCustomerName = passiveCustomerName + "-" + (passiveCus as OPUS.Data.Main.MainActor).PersonalNo;
                            }
                        }
                        else
                        {
                            if ((passiveCus as OPUS.Data.Main.Patient).HasDNumber)
                            {
                                int isNumber = 0;
                                string num = (passiveCus as OPUS.Data.Main.MainActor).BirthDate.ToShortDateString();
                                if (int.TryParse(num.Substring(0, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    num = num.Remove(0, 1);
                                    num = num.Insert(0, isNumber.ToString());
                                }
                                passiveCustomerName = passiveCustomerName + " " + num;

                                if ((passiveCus as OPUS.Data.Main.MainActor).PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + (passiveCus as OPUS.Data.Main.MainActor).PersonalNo;
                                }
                            }
                            else if ((passiveCus as OPUS.Data.Main.Patient).HasHNumber)
                            {
                                int isNumber = 0;
                                string num = (passiveCus as OPUS.Data.Main.MainActor).BirthDate.ToShortDateString();
                                if (int.TryParse(num.Substring(3, 1), out isNumber))
                                {
                                    isNumber = isNumber + 4;
                                    num = num.Remove(3, 1);
                                    num = num.Insert(3, isNumber.ToString());
                                }
                                passiveCustomerName = passiveCustomerName + " " + num;

                                if ((passiveCus as OPUS.Data.Main.MainActor).PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + (passiveCus as OPUS.Data.Main.MainActor).PersonalNo;
                                }
                            }
                            else
                            {
                                passiveCustomerName = passiveCustomerName + " " + (passiveCus as OPUS.Data.Main.MainActor).BirthDate.ToShortDateString();
                                if ((passiveCus as OPUS.Data.Main.MainActor).PersonalNo != "")
                                {
                                    passiveCustomerName = passiveCustomerName + "-" + (passiveCus as OPUS.Data.Main.MainActor).PersonalNo;
                                }
                            }
                        }
                    }
                    else if ((passiveCus as OPUS.Data.Main.Patient).HasFHNumber)
                    {
                        var dNumber = (passiveCus as OPUS.Data.Main.MainActor).DisplayedPersonalNo;
                        passiveCustomerName = passiveCustomerName + " " + dNumber;
                    }
                    OPUS.Data.Main.Patient cusPatient = passiveCus as OPUS.Data.Main.Patient;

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
                    CheckForGuardianAccessUpdate(cPatient);
                }
                else
                {
                    SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
                }

                if (Convert.ToBoolean(_objGlobal.Setting.GetSetting(OpusGlobal.SettingType.Global, (byte)OpusGlobal.GlobalSetting.UseAgeGroup)))
                {
                    if (_objGlobal.App.MajorType == OPUS.Global.MajorApplicationType.Receptionist)
                    {
                        int age = -1;
                        age = OPUS.General.Functions.CalculateAgeGroup((passiveCus as OPUS.Data.Main.MainActor).BirthDate);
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
                        age = OPUS.General.Functions.CalculateAge((passiveCus as OPUS.Data.Main.MainActor).BirthDate);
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
                patientWithoutPhone = passiveCustomerName;
                passiveCustomerName = passiveCustomerName + _objGlobal.ActiveCustomerHandler.DisplayedPhoneInCustomerList;
                lblPatient.Text = passiveCustomerName;
            }
            else
            {
                SetPatientLabelStyle(lblPatient, System.Drawing.Color.Blue);
                lblPatient.Text = global::OPUS.Main.Properties.Resources.OPUS_lblPatient_Text;
            }

            ClearCustomerData();

            if (passiveCus.HaveNBActor == true)
            {
                NBActorVisible = true;
                toolTip.SetToolTip(_cmdPatient, (passiveCus as OPUS.Data.Main.Actor).Notes);
            }

            #region Customer is Patient
            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType == OPUS.Data.Main.ActorType.Patient)
            {
                if (_objGlobal.App.Country == OPUS.Global.OpusCountry.FINLAND && activeCustomerChanged == false)
                {
                    SFMRefresh();
                }
                OPUS.Data.Main.Patient cusPatient = (OPUS.Data.Main.Patient)_objGlobal.ActiveCustomer;


                if ((cusPatient as OPUS.Data.Main.PatientBase).NBHealth == true)
                {
                    this.NBHealthVisible = true;
                }
                if ((cusPatient as OPUS.Data.Main.PatientBase).AnaesthesiaWanted == true)
                {
                    cmdNBAnaesthesiaWanted.Visible = true;
                }
                if ((cusPatient as OPUS.Data.Main.Customer).HasDeceased == true)
                {
                    cmdNBDeceased.Visible = true;
                    toolTip.SetToolTip(cmdNBDeceased, (cusPatient as OPUS.Data.Main.Customer).RegDeceased.ToString());
                }
                if ((cusPatient as OPUS.Data.Main.Customer).HasRememberNotes == true)
                {
                    cmdNBNote.Visible = true;
                }
                if ((cusPatient as OPUS.Data.Main.Customer).HasTextRecord == true)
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
                if (lblPatient.Width + flowLayoutPanel1.Width > width)
                {
                    if (!string.IsNullOrEmpty(patientWithoutPhone))
                    {
                        lblPatient.Text = patientWithoutPhone;
                    }
                }

                if(Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(OpusGlobal.SettingType.Dental, (byte)OpusGlobal.DentalSetting.AlertHealth)) == true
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

                if (Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(OpusGlobal.SettingType.Dental, (byte)OpusGlobal.DentalSetting.AlertActiveProvider)) == true &&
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

                if (Convert.ToBoolean(OpusGlobal.Instance().Setting.GetSetting(OpusGlobal.SettingType.Dental, (byte)OpusGlobal.DentalSetting.AlertXRay)) == true
                    && v8CustomerChange == false)
                {
                    int settingXraySetting = (int)OpusGlobal.Instance().Setting.GetSetting(OpusGlobal.SettingType.Dental, (byte)OpusGlobal.DentalSetting.AlertXRayMonthPeriod);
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
                cmdHelfoInfo.Enabled = !checkDate.HasValue || !DateIsToday(checkDate.Value);
            }
            #endregion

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

            if ((_objGlobal.ActiveCustomer as OPUS.Data.Main.Actor).ActorType != OPUS.Data.Main.ActorType.Patient)
            {
                cmdFKPatientInfo.Visible = false;
                cmdHelfoInfo.Visible = false;
            }
            SetCustomerHasInvoice();
        }



    }
}

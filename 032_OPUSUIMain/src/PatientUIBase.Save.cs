/*
 * Validates and saves the patient card, and keeps its bound controls in step with the actor
 * dataset. Save pushes pending edits into the current row, calls OKToSave, sends the dataset's
 * changes through the main web service, and merges the answer back. It then writes audit records,
 * saves country, discount and SMS data, and rebinds from the database. The methods share the form,
 * the dsActor dataset, the bmActor position and the _dirty, _phoneChanged, _smsInfoHasChanged and
 * _patientFromPRIVILIX flags. GetGuardianPreviewData combines imported guardian rows with the
 * stored ones into a two-slot preview.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using System.Web.Services;
using System.Web.Services.Description;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Main;
using System.Text.RegularExpressions;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;
using System.Data.Common;
using System.ServiceModel;

using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        /// <summary>
        /// Runs the base class checks first and then this class's checks in a fixed order. The
        /// first failed check shows its warning and returns Cancel, so the user sees only one
        /// problem per attempt. Save only proceeds when this returns OK.
        /// </summary>
        public override DialogResult OKToSave()
        {

            OpusGlobal opusGlobal = OpusGlobal.Instance();
            // A non-OK answer from the base checks skips every check below and is returned
            // unchanged at the end.
            DialogResult ok = base.OKToSave();
            if (ok == DialogResult.OK)
            {
                if (frmPatient.cboEmployee.SelectedIndex < 0)
                {
                    UserMessage.ShowWarning(frmPatient, Resources.frmChangeProvider_msgSelectProvider_Text);
                    return DialogResult.Cancel;
                }
                if (frmPatient.txtLastName.TextLength == 0)
                {
                    UserMessage.ShowWarning(frmPatient, Resources.ResText_Warn_NoLastName);
                    return DialogResult.Cancel;
                }

                // If should be numbers, check for numbers:..
                if (frmPatient.txtFirmBaseNo.TextLength > 0)
                {
                    try
                    {
                        // int.Parse rejects letters, and also rejects values outside the Int32
                        // range. For example "12a" fails, and so does "99999999999".
                        int.Parse(frmPatient.txtFirmBaseNo.Text);
                    }
                    catch
                    {
                        UserMessage.ShowWarning(frmPatient, Resources.ResText_Warn_PatNoNotNumeric);
                        return DialogResult.Cancel;
                    }
                }
                // The mobile checks read the row under the binding manager, so they are skipped
                // when there is no current row.
                if (bmActor.Position >= 0)
                {
                    var rowView = (DataRowView)bmActor.Current;
                    bool checkMobile = false;
                    // Spaces are stripped and written back to the row and the phone control before
                    // any check runs. A cancelled save therefore still leaves the normalised
                    // number in place.
                    string mobile = rowView["mobile"].NotDBNullString().Replace(" ", "").Trim();
                    rowView.Row["Mobile"] = mobile;
                    frmPatient.opusPhone1.SetMobilePhone(mobile);
                    // Ticking SMS forces the mobile checks even when the number is empty. An empty
                    // number fails IsMobileNumberNumeric, so SMS without a mobile blocks the save.
                    if (!string.IsNullOrEmpty(mobile) || frmPatient.chkSMS.Checked)
                    {
                        checkMobile = true;
                    }
                    if (frmPatient.chkAcceptsSMSSalesOffers.Checked)
                    {
                        checkMobile = true;
                    }

                    if (checkMobile)
                    {
                        if (!IsMobileNumberNumeric(mobile))
                        {
                            UserMessage.ShowWarning(frmPatient, Resources.frmPatient_errMsg_NoValidMobileNo.Replace("\\n", "\n"));
                            return DialogResult.Cancel;
                        }
                        string result = "";
                        SMS sms = new SMS();
                        // CheckMobile can rewrite mobile by reference. Any text it leaves in
                        // result counts as a rejection, and so does an empty rewritten number.
                        sms.CheckMobile(ref mobile, ref result);

                        if (!string.IsNullOrEmpty(result) || !checkValidMobileNo(mobile))
                        {
                            UserMessage.ShowWarning(frmPatient, Resources.frmPatient_errMsg_NoValidMobileNo.Replace("\\n", "\n"));
                            return DialogResult.Cancel;
                        }
                    }
                }

                // Email is optional; only a non-empty address is checked for validity.
                if (!string.IsNullOrEmpty(frmPatient.txtEmail.Text) && !frmPatient.txtEmail.Text.IsValidEmail())
                {
                    UserMessage.ShowWarning(frmPatient, Resources.frmPatientBase_Invalid_EmailAddress);
                    return DialogResult.Cancel;
                }

                OpusCountry country = opusGlobal.App.Country;
                if (bmActor.Position >= 0)
                {
                    // The duplicate check runs only for these two countries, and only when a
                    // personal number has been entered.
                    if (country == OpusCountry.Norway || country == OpusCountry.Finland)
                    {
                        #region If both PersonalNo and BirthDate is allready in use, and the AddressProt is not on, warn user

                        var rowView = (DataRowView)bmActor.Current;
                        String personalNo = Convert.ToString(rowView["PersonalNo"]);
                        if (!string.IsNullOrEmpty(personalNo))
                        {
                            DateTime birthDate = Convert.ToDateTime(rowView["BirthDate"]);

                            DataSet existingPatient = opusGlobal.MainWebService.GetPatientBySSN(birthDate, personalNo);
                            if (existingPatient.Tables["Patient"].Rows.Count > 0)
                            {
                                DataRow row = existingPatient.Tables["Patient"].Rows[0];
                                // A match that is the same actor as the card is the record being
                                // edited, so it is not a duplicate. Any other actor with the same
                                // birth date and personal number cancels the save.
                                if ((int)rowView["ActorId"] != (int)row["ActorId"])
                                {
                                    byte addressProtection = OpusConvertDBNull.NullToByte(row["AddressProtection"]);
                                    // The warning text comes from the address protection helper,
                                    // which is given the stored protection byte, so what the
                                    // warning reveals about the other patient depends on that
                                    // flag.
                                    var info = BusinessLogic.Helpers.AddressProtection.GetPatientInfo(Convert.ToString(row["CustomerNo"]), Convert.ToString(row["DisplayedName"]),
                                        Convert.ToString(row["DisplayedPersonalNo"]), addressProtection);
                                    UserMessage.ShowWarning(string.Format(Resources.frmPatientBase_PatientAlreadyExists, info));
                                    return DialogResult.Cancel;
                                }
                            }
                        }

                        #endregion
                    }
                }

                return DialogResult.OK;
            }
            return ok;
        }
        #region Methods

        #region Public

        /// <summary>
        /// Fills the four date boxes from the date and then lets the remittance number type
        /// override one of them. For 5 March 1987 the boxes get "19", "87", "03" and "05". The "00"
        /// format pads single digits.
        /// </summary>
        public virtual void UpdatePatientSSNFromKITHXml(DateTime ssn, RemittanceInfo remInfo)
        {
            this.frmPatient.opusSSN.txtSSNCentury.Text = ssn.Year.ToString().Substring(0, 2);
            this.frmPatient.opusSSN.txtSSNYear.Text = ssn.Year.ToString().Substring(2, 2);
            this.frmPatient.opusSSN.txtSSNMonth.Text = ssn.Month.ToString(string.Format("00"));
            this.frmPatient.opusSSN.txtSSNDay.Text = ssn.Day.ToString(string.Format("00"));

            switch (remInfo.PatientNumberType)
            {
                // For HNR, characters 2–3 of PatientNumber replace the month. A number beginning
                // "4103" gives month "03".
                case "HNR":
                    this.frmPatient.opusSSN.txtSSNMonth.Text = remInfo.PatientNumber.Substring(2, 2);
                    break;

                // For DNR, characters 0–1 of PatientNumber replace the day.
                case "DNR":
                    this.frmPatient.opusSSN.txtSSNDay.Text = remInfo.PatientNumber.Substring(0, 2);
                    break;
            }
        }

        /// <summary>
        /// Loads the card with actor id -1, adds a Patient row through the form's binding context,
        /// and commits it with EndCurrentUpdate so the new row becomes current before the defaults
        /// below are applied.
        /// </summary>
        public virtual void AddNewPatient()
        {
            GetActor(-1);
            EndCurrentUpdate();
            frmPatient.BindingContext[dsActor, "Patient"].AddNew();

            EndCurrentUpdate();
            frmPatient.PermissionProvider.SetState(frmPatient.buttonPanel1.New_Button, false);
            frmPatient.opusPhone1.Refresh();
            if (OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist)
            {
                // Setting Checked in code does not raise Click, so the click handler is called
                // directly to apply what ticking the box does.
                frmPatient.chkOrthoRecord.Checked = true;
                chkOrthoRecord_Click(frmPatient.chkOrthoRecord, new EventArgs());
            }
            frmPatient.cmdChangeLastName.Enabled = false;
            SetFocus();
            // Marks the fresh row as unsaved, and makes the personal number boxes editable for the
            // new patient.
            dirty = true;
            SetSSNReadOnly(false);
        }

        #endregion

        #region Protected

        #region Overrides of CustomerUIBase

        protected override void ClearControls()
        {
            base.ClearControls();
            // _loadingData is held true while the controls are reset, so code reading it treats
            // these changes as loading rather than as user edits. It is cleared again at the end.
            _loadingData = true;
            frmPatient.txtBoxNo.Text = "";
            frmPatient.chkQuitted.Checked = false;
            frmPatient.chkRegDeceased.Checked = false;
            frmPatient.chkRegMoved.Checked = false;
            frmPatient.chkAnestesia.Checked = false;
            frmPatient.chkProtected.Checked = false;
            frmPatient.chkSMS.Checked = false;
            frmPatient.chkOrthoRecord.Checked = false;
            frmPatient.chkOrthoRetention.Checked = false;
            frmPatient.txtFormerLastName2.Text = "";
            frmPatient.txtAge.Text = "";
            frmPatient.cboEmployee.Text = "";
            frmPatient.txtForesatt1.Text = "";
            frmPatient.txtForesatt2.Text = "";
            frmPatient.txtForesattPhoneH1.Text = "";
            frmPatient.txtForesattPhoneH2.Text = "";
            frmPatient.txtForesattPhoneW1.Text = "";
            frmPatient.txtForesattPhoneW2.Text = "";
            frmPatient.txtPassportNo.Text = "";
            frmPatient.txtEUcertificateNo.Text = "";
            frmPatient.chkInvoice1.Checked = false;
            frmPatient.chkInvoice2.Checked = false;
            frmPatient.chkPhone1.Checked = false;
            frmPatient.chkPhone2.Checked = false;

            frmPatient.cboDiscountGroups.Text = "";
            _loadingData = false;
        }

        /// <summary>
        /// Rebinds the patient-specific text boxes to columns of the Patient table. It then
        /// refreshes the guardian check boxes and the discount group, and resets _smsInfoHasChanged
        /// last so that setting the boxes is not counted as a user change.
        /// </summary>
        protected override void SetDataBoundControls()
        {
            base.SetDataBoundControls();
            // Each binding is cleared before it is added, because WinForms refuses a second
            // binding to the same control property. This lets the method run again for each loaded
            // actor.
            frmPatient.txtBoxNo.DataBindings.Clear();
            frmPatient.txtBoxNo.DataBindings.Add("Text", dsActor, "Patient.BoxNo");
            frmPatient.txtPreLastName.DataBindings.Clear();
            frmPatient.txtPreLastName.DataBindings.Add("Text", dsActor, "Patient.preLastName");

            frmPatient.txtPassportNo.DataBindings.Clear();
            frmPatient.txtPassportNo.DataBindings.Add("Text", dsActor, "Patient.PassportNo");

            frmPatient.txtEUcertificateNo.DataBindings.Clear();
            frmPatient.txtEUcertificateNo.DataBindings.Add("Text", dsActor, "Patient.EUCertificateNo");

            frmPatient.txtOrderReference.DataBindings.Clear();
            frmPatient.txtOrderReference.DataBindings.Add("Text", dsActor, "Patient.EHFReference");

            frmPatient.txtSSONo.DataBindings.Clear();
            frmPatient.txtSSONo.DataBindings.Add("Text", dsActor, "Patient.SocialSecurityOfficeNo");

            // A column of the Swedish patient table only.
            frmPatient.txtPreliminaryAssessmentNr.DataBindings.Clear();
            // Binding to a column that the table lacks would throw, so the binding is added only
            // when the column exists.
            if (dsActor.Tables["Patient"].Columns.Contains("PreliminaryAssessmentNr"))
                frmPatient.txtPreliminaryAssessmentNr.DataBindings.Add("Text", dsActor, "Patient.PreliminaryAssessmentNr");

            //binding the patient's groups into the new lstPatientGroups
            frmPatient.lstPatientGroups.DataSource = dsActor;
            // The display member follows the lnkActorGroup relation from the bound dataset, so the
            // list shows the group names of the current patient.
            frmPatient.lstPatientGroups.DisplayMember = "lnkActorGroup.GroupName";

            this.SetTxtPreLastNameVisability();

            SetGuardianAccess();
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
                SetGuardianSMS();

            _smsInfoHasChanged = false;

            SelectDiscountGroup();
        }

        /// <summary>
        /// Uses the first Guardian row of each type. A slot with no row is shown unchecked and
        /// disabled, so access can only be granted to an existing guardian.
        /// </summary>
        private void SetGuardianAccess()
        {
            DataRow guardian1 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<int>("GuardianType") == (int)eGuardianType.First);
            DataRow guardian2 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<int>("GuardianType") == (int)eGuardianType.Second);

            frmPatient.chkGuardianAccess1.Checked = guardian1 != null ? (bool)guardian1["GuardianAccess"] : false;
            frmPatient.chkGuardianAccess2.Checked = guardian2 != null ? (bool)guardian2["GuardianAccess"] : false;

            frmPatient.chkGuardianAccess1.Enabled = guardian1 != null;
            frmPatient.chkGuardianAccess2.Enabled = guardian2 != null;
        }

        /// <summary>
        /// Like SetGuardianAccess, but a guardian whose Mobile is empty is treated as absent. For
        /// example, a second guardian with GuardianSMS true and no mobile gets an unchecked,
        /// disabled box.
        /// </summary>
        private void SetGuardianSMS()
        {
            DataRow guardian1 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<eGuardianType>("GuardianType") == eGuardianType.First);
            DataRow guardian2 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<eGuardianType>("GuardianType") == eGuardianType.Second);

            bool guardian1SMS = guardian1 != null ? (bool)guardian1["GuardianSMS"] : false;
            bool guardian2SMS = guardian2 != null ? (bool)guardian2["GuardianSMS"] : false;

            bool guardian1HasMobile = guardian1 != null && !string.IsNullOrEmpty(guardian1["Mobile"].ToString());
            bool guardian2HasMobile = guardian2 != null && !string.IsNullOrEmpty(guardian2["Mobile"].ToString());

            if (!guardian1HasMobile)
            {
                guardian1 = null;
                guardian1SMS = false;
            }

            if (!guardian2HasMobile)
            {
                guardian2 = null;
                guardian2SMS = false;
            }

            frmPatient.chkGuardianSMS1.Checked = guardian1SMS;
            frmPatient.chkGuardianSMS2.Checked = guardian2SMS;

            frmPatient.chkGuardianSMS1.Enabled = guardian1 != null;
            frmPatient.chkGuardianSMS2.Enabled = guardian2 != null;
        }

        private void SetTxtPreLastNameVisability()
        {
            // Visibility changes only when a current row exists. With no row, the boxes keep their
            // previous state.
            if (bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;

                if (rowView != null)
                {
                    if (rowView["PreLastName"] == DBNull.Value)
                    {
                        frmPatient.txtPreLastName.Visible = true;
                        frmPatient.lblPreLastName.Visible = true;
                    }
                    else
                    {
                        frmPatient.txtPreLastName.Visible = true;
                        frmPatient.lblPreLastName.Visible = true;
                    }
                }
            }
        }
        #endregion

        #endregion

        #region Private

        #endregion
        /// <summary>
        /// Any non-empty number passes here. Because the method is virtual, a derived class can
        /// apply stricter rules to the number after CheckMobile has run.
        /// </summary>
        public virtual bool checkValidMobileNo(string no)
        {
            if ( no.Length > 0 )
                return true;
            return false;
        }


        /// <summary>
        /// Leading or trailing dashes or spaces fail at once. Otherwise one leading plus sign is
        /// dropped and the inner spaces and dashes are removed, and the rest must be one or more
        /// digits. "+47 123-456" becomes "47123456" and passes; "-123" and "" fail.
        /// </summary>
        private bool IsMobileNumberNumeric(string mobileNo)
        {
            if (mobileNo.StartsWith("-") || mobileNo.EndsWith("-") || mobileNo.StartsWith(" ") || mobileNo.EndsWith(" "))
            {
                return false;
            }
            if (mobileNo.StartsWith("+"))
            {
                mobileNo = mobileNo.Remove(0, 1);
            }
            mobileNo = mobileNo.Replace(" ", "");
            mobileNo = mobileNo.Replace("-", "");
            return Regex.IsMatch(mobileNo, "^\\d+$");
        }

        /// <summary>
        /// Saves the contents of the dataset to the database
        /// </summary>
        ///

        public DialogResult Save()
        {
            // Every exception from the save is passed to HandleError and turned into Cancel, so
            // callers only ever see a DialogResult.
            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                // Pushes pending control edits into the row before validation, so OKToSave checks
                // what the user actually typed.
                EndCurrentUpdate();

                DialogResult dResult = OKToSave();
                if (dResult == DialogResult.OK)
                {
                    // RevDate is stamped only when something changed, so saving an untouched card
                    // does not create a change by itself.
                    if (dsActor.HasChanges() && bmActor.Position >= 0)
                    {
                        ((DataRowView)bmActor.Current).Row["RevDate"] = DateTime.Now;
                    }
                    // The selected discount group is read before the web service round trip and
                    // the rebind, both of which can reset the combo box.
                    ComboBoxItem cboChangedDiscountGroups = (ComboBoxItem)frmPatient.cboDiscountGroups.SelectedItem;
                    // The key in the first column of the first row decides the path below: zero or
                    // less means a new patient, and a positive value means an existing one.
                    int patientId = (int)dsActor.Tables[0].Rows[0][0];

                    DataSet dChanges;

                    // The card's row before the common save, whose answer is the stored patient: SaveCountrySpecificData
                    // takes the country fields the card changed from it.
                    _patientAsEntered = dsActor.Tables["Patient"].Clone();
                    _patientAsEntered.ImportRow(((DataRowView)bmActor.Current).Row);

                    // GetChanges returns null when nothing changed. In that case the web save, the
                    // audit records and the active-customer refresh are all skipped, but the steps
                    // after this block still run.
                    dChanges = dsActor.GetChanges();
                    if (dChanges != null)
                    {
                        #region Save changes to patient and address, and get appropriate error
                        if (patientId > 0)
                        {
                            // The stored record is sent to the history store before it is
                            // overwritten. A new patient has no stored record, so this step is
                            // skipped for it.
                            opusGlobal.MainWebService.SaveCustomerHistoryOriginalData(patientId, opusGlobal.ActiveUser.UserID);
                        }

                        dChanges = opusGlobal.MainWebService.SavePatientDynamic(dChanges, _setCustomerNo, OpusGlobal.Instance().ActiveUser.UserID);

                        if (dChanges.Tables[0].Rows != null && dChanges.Tables[0].Rows.Count > 0)
                        {
                            // Copies the key the server returned into the local row, so a newly
                            // inserted patient gets its real id before the audit records read it.
                            dsActor.Tables[0].Rows[0][0] = dChanges.Tables[0].Rows[0][0];
                        }

                        DeleteAddedRows();
                        // The locally added rows are removed before the server's answer is merged.
                        // AcceptChanges then marks everything unchanged, so the next GetChanges
                        // starts empty.
                        MergeUpdatedData(dChanges);
                        _dsActor.AcceptChanges();

                        EndCurrentUpdate();
                        var currentActorId = (int)((DataRowView)bmActor.Current)["ActorID"];

                        _dirty = false;

                        // In activate mode, saving a different actor makes it the active customer.
                        // Saving the active actor refreshes it instead.
                        if (activateMode || _phoneChanged)
                        {
                            if (activateMode)
                            {
                                if (currentActorId != opusGlobal.ActiveCustomer.ActorID)
                                {
                                    opusGlobal.ChangeActiveCustomer(this, ActorType.Patient, currentActorId, false, false, false, false);
                                }
                                else
                                {
                                    opusGlobal.RefreshActiveCustomer(this);
                                }
                            }
                        }

                        opusGlobal.PatientIsCreated(this, new OpusActorEventArgs(currentActorId, ActorType.Patient, _setCustomerNo, _setCustomerNo, -1, -1));

                        // Determining whether is new record or edition of existing record
                        if (patientId <= 0)
                        {
                            opusGlobal.AuditAddRecord(frmPatient, new OpusAuditEventArgs(opusGlobal.ActiveEmployee.ActorID, opusGlobal.ActiveBusiness.ActorID, (int)dsActor.Tables[0].Rows[0][0], AuditTable.Patient, (int)dsActor.Tables[0].Rows[0][0], 0,
                                AuditType.Update, AuditEvent.InsertPatient, AuditSeverity.Information, "Insert PatientID " + dsActor.Tables[0].Rows[0][0].ToString(), false));
                        }
                        else
                        {
                            opusGlobal.AuditAddRecord(frmPatient, new OpusAuditEventArgs(opusGlobal.ActiveEmployee.ActorID, opusGlobal.ActiveBusiness.ActorID, (int)dsActor.Tables[0].Rows[0][0], AuditTable.Patient, (int)dsActor.Tables[0].Rows[0][0], 0,
                                AuditType.Update, AuditEvent.UpdatePatient, AuditSeverity.Information, "Update PatientID " + dsActor.Tables[0].Rows[0][0].ToString(), false));

                            // Only updates of an existing patient can trigger this outgoing
                            // message; inserts never do.
                            if (CanSendSectraMessage())
                            {
                                SendSectraMessage();
                            }
                        }

                        if (frmPatient.KRR_PatientUpdate)
                        {
                            opusGlobal.AuditAddRecord(frmPatient, new OpusAuditEventArgs(opusGlobal.ActiveEmployee.ActorID, opusGlobal.ActiveBusiness.ActorID, (int)dsActor.Tables[0].Rows[0][0], AuditTable.Patient, (int)dsActor.Tables[0].Rows[0][0], 0,
                                AuditType.Update, AuditEvent.KRRpatientUpdated, AuditSeverity.Information, "Update PatientID " + dsActor.Tables[0].Rows[0][0].ToString(), false));

                            // The flag is reset after its audit record, so the same update is
                            // logged once.
                            frmPatient.KRR_PatientUpdate = false;
                        }

                        if (_patientFromPRIVILIX)
                        {
                            PrivilixPatientSaved = true;

                            // Guardians are saved when the import brought guardian rows, or when
                            // stored guardians are due for removal.
                            if (_dsPatientFromPRIVILIX.Tables["Guardian"].Rows.Count > 0 || GetGuardiansToRemove(_dsPatientFromPRIVILIX, dsActor.Tables["Guardian"]).Any())
                            {
                                SaveGuardianFromPRIVILIX(_dsPatientFromPRIVILIX, dsActor.Tables["Guardian"], currentActorId);
                            }

                            opusGlobal.AuditAddRecord(frmPatient, new OpusAuditEventArgs(opusGlobal.ActiveEmployee.ActorID, opusGlobal.ActiveBusiness.ActorID, (int)dsActor.Tables[0].Rows[0][0], AuditTable.Patient, (int)dsActor.Tables[0].Rows[0][0], 0,
                                AuditType.Update, AuditEvent.PatientUpdatedFromKith, AuditSeverity.Information, "Update PatientID " + dsActor.Tables[0].Rows[0][0].ToString(), false));
                        }

                        #endregion
                    }

                    // These steps run whenever validation passed, including when the dataset had
                    // no changes. This is because the discount group and the country fields are
                    // compared separately.
                    ManageDiscountGroup(cboChangedDiscountGroups);
                    SaveCountrySpecificData((Int32)((DataRowView)bmActor.Current)["ActorID"]);

                    if (_smsInfoHasChanged)
                        SMS.UpdateSMS(patientId, false);

                    _phoneChanged = false;
                    _smsInfoHasChanged = false;
                    _dirty = false;

                    // Refill dataset with data from DB
                    RebindDataSets();

                    // The reload above replaces the bound data, so the employee display and
                    // guardian selection are worked out again from the saved state.
                    ConfigureEmployeeDisplayForRevision();
                    frmPatient.EnableGuardianSelection = IsGuardianSelectionEnabled();

                    int empId = -1;
                    if (int.TryParse(frmPatient.cboEmployee.SelectedValue.ToString(), out empId))
                    {
                        // The polling change event is raised only when the saved provider differs
                        // from the last one recorded. The new id is then stored, so a later
                        // unchanged save stays silent.
                        if (empId != frmPatient.SavedEmployeeID)
                        {
                            frmPatient.RaiseEprescriptionNorwayPollingInfoChanged();
                            frmPatient.SavedEmployeeID = empId;
                        }
                    }
                }

                // Update parent's name textbox
                if (_patientFromPRIVILIX && _dsPatientFromPRIVILIX.Tables["Guardian"].Rows.Count > 0)
                {
                    // This block runs whatever OKToSave returned. It copies the first two imported
                    // guardian names into the guardian boxes, skipping blank names.
                    if (!string.IsNullOrWhiteSpace(_dsPatientFromPRIVILIX.Tables["Guardian"].Rows[0]["GuardianName"].ToString()))
                    {
                        frmPatient.txtForesatt1.Text = _dsPatientFromPRIVILIX.Tables["Guardian"].Rows[0]["GuardianName"].ToString();
                    }
                    if (_dsPatientFromPRIVILIX.Tables["Guardian"].Rows.Count > 1)
                    {
                        if (!string.IsNullOrWhiteSpace(_dsPatientFromPRIVILIX.Tables["Guardian"].Rows[1]["GuardianName"].ToString()))
                        {
                            frmPatient.txtForesatt2.Text = _dsPatientFromPRIVILIX.Tables["Guardian"].Rows[1]["GuardianName"].ToString();
                        }
                    }
                }

                return dResult;
            }
            catch (DBConcurrencyException exConc)
            {
                // On a concurrency conflict pending changes are kept, the error is shown and the
                // save is cancelled.
                base.HandleError(exConc);
                return DialogResult.Cancel;
            }
            catch (SqlException exSql)
            {
                // Database errors are shown through HandleError and leave the pending changes
                // unsaved.
                base.HandleError(exSql);
                return DialogResult.Cancel;
            }
            catch (Exception exMain)
            {
                base.HandleError(exMain);
                return DialogResult.Cancel;
            }
        }

        /// <summary>
        /// Builds the preview for the two guardian slots after an import, as an array of first and
        /// second. Matched guardians take their data from the import, unmatched imported guardians
        /// fill free slots, and any slot still empty falls back to the stored guardian unless that
        /// guardian is being removed.
        /// </summary>
        private GuardianPreview[] GetGuardianPreviewData(DataSet privilixPatientData, DataTable existingGuardians)
        {
            var existingGuardianEnumerable = existingGuardians.AsEnumerable();

            var mapping = new Dictionary<DataRow, DataRow>();  // Guardian from PRIVILIX -> Existing Guardian
            var rowsWithoutExistingGuardian = new List<DataRow>();

            GuardianPreview firstGuardianInfo = null;
            GuardianPreview secondGuardianInfo = null;

            // Each imported row is paired with at most one stored guardian, the first that
            // IsSameGuardianEntity accepts. A pairing marked GuardianToRemove gives that slot an
            // empty preview.
            foreach (var guardian in privilixPatientData.Tables[0].Rows.Cast<DataRow>())
            {
                foreach (var existingGuardian in existingGuardianEnumerable)
                {
                    if (IsSameGuardianEntity(existingGuardian, guardian))
                    {
                        if ((eGuardianType)existingGuardian["GuardianType"] == eGuardianType.First)
                        {
                            firstGuardianInfo = OpusConvertDBNull.NullToBool(guardian["GuardianToRemove"])
                                ? new GuardianPreview()
                                : GetGuardianDisplayInfoPRIVILIX(existingGuardian, guardian);
                        }
                        else
                        {
                            secondGuardianInfo = OpusConvertDBNull.NullToBool(guardian["GuardianToRemove"])
                                ? new GuardianPreview()
                                : GetGuardianDisplayInfoPRIVILIX(existingGuardian, guardian);
                        }
                        mapping.Add(guardian, existingGuardian);
                        break;
                    }
                }
            }

            // Imported rows with no stored match, and not marked for removal, are new guardians
            // that still need a slot.
            foreach (var guardian in privilixPatientData.Tables[0].Rows.Cast<DataRow>())
            {
                if (mapping.Keys.Contains(guardian))
                {
                    continue;
                }
                if (!OpusConvertDBNull.NullToBool(guardian["GuardianToRemove"]))
                {
                    rowsWithoutExistingGuardian.Add(guardian);
                }
            }

            var guardiansToRemove = GetGuardiansToRemove(privilixPatientData, existingGuardians);
            // The free slots, in order First then Second, are those without a stored guardian that
            // survives removal. If the stored First is kept and there is no stored Second, the
            // queue holds only Second.
            var roles = new Queue<eGuardianType>(new[] { eGuardianType.First, eGuardianType.Second }.
                Where(slot => !existingGuardianEnumerable.Any(row => (eGuardianType)row["GuardianType"] == slot && !guardiansToRemove.Contains(row))));

            foreach (var row in rowsWithoutExistingGuardian)
            {
                // New rows take free slots in queue order. Once the queue is empty, a row goes to
                // Second if that slot is still empty, and otherwise to First, replacing what was
                // there. With the queue holding Second and two new rows, the first row takes
                // Second and the second row overwrites First.
                if ((roles.Any() ? roles.Dequeue() : (secondGuardianInfo == null ? eGuardianType.Second : eGuardianType.First)) ==
                    eGuardianType.First)
                {
                    firstGuardianInfo = GetNewGuardianDisplayInfoPRIVILIX(row);
                }
                else
                {
                    secondGuardianInfo = GetNewGuardianDisplayInfoPRIVILIX(row);
                }
            }

            // An unfilled slot shows the stored guardian of that type unless that guardian is
            // among those to remove, in which case the preview is empty.
            if (firstGuardianInfo == null)
            {
                var row = existingGuardianEnumerable.FirstOrDefault(r => (eGuardianType)r["GuardianType"] == eGuardianType.First);
                firstGuardianInfo = row != null && !guardiansToRemove.Contains(row)
                    ? GetGuardianDisplayInfoOpus(row)
                    : new GuardianPreview();
            }

            if (secondGuardianInfo == null)
            {
                var row = existingGuardianEnumerable.FirstOrDefault(r => (eGuardianType)r["GuardianType"] == eGuardianType.Second);
                secondGuardianInfo = row != null && !guardiansToRemove.Contains(row)
                    ? GetGuardianDisplayInfoOpus(row)
                    : new GuardianPreview();
            }

            return new[] { firstGuardianInfo, secondGuardianInfo };
        }

        /// <summary>
        /// The name and parent role come from the imported row. The mobile comes from the import
        /// only when it carries contact information; home, work and fax always come from the stored
        /// guardian.
        /// </summary>
        private GuardianPreview GetGuardianDisplayInfoPRIVILIX(DataRow currentGuardian, DataRow guardianFromPRIVILIX)
        {
            string name = String.Format("{0} {1}", guardianFromPRIVILIX["GuardianFirstName"].ToString(), guardianFromPRIVILIX["GuardianLastName"].ToString());
            string mobile = HasPrivilixContactInformation(guardianFromPRIVILIX)
                ? guardianFromPRIVILIX["GuardianMobile"].ToString()
                : currentGuardian["Mobile"].ToString();

            return GetGuardianDisplayInfo(name, currentGuardian["Home"].ToString(),
                currentGuardian["Work"].ToString(), mobile, currentGuardian["Fax"].ToString(), GetPrivilixParentRole(guardianFromPRIVILIX));
        }

        /// <summary>
        /// A new guardian has no stored phones, so only the imported mobile can appear as a phone
        /// number.
        /// </summary>
        private GuardianPreview GetNewGuardianDisplayInfoPRIVILIX(DataRow guardianFromPRIVILIX)
        {
            return GetGuardianDisplayInfo(String.Format("{0} {1}", guardianFromPRIVILIX["GuardianFirstName"].ToString(), guardianFromPRIVILIX["GuardianLastName"].ToString()),
                "", "", guardianFromPRIVILIX["GuardianMobile"].ToString(), "", GetPrivilixParentRole(guardianFromPRIVILIX));
        }

        /// <summary>
        /// Every field is read from the stored row, with the parent role taken from its ParentRole
        /// column.
        /// </summary>
        private GuardianPreview GetGuardianDisplayInfoOpus(DataRow currentGuardian)
        {
            return GetGuardianDisplayInfo(String.Format("{0} {1}", currentGuardian["FirstName"].ToString(), currentGuardian["LastName"].ToString()), currentGuardian["Home"].ToString(),
                currentGuardian["Work"].ToString(), currentGuardian["Mobile"].ToString(), currentGuardian["Fax"].ToString(), GetParentRole(currentGuardian, "ParentRole"));
        }

        private static GuardianPreview GetGuardianDisplayInfo(string name, string home, string work, string mobile, string fax, int? parentRole)
        {
            // The preview keeps the first two non-empty numbers, in the order home, work, mobile,
            // fax. With home "", work "22", mobile "90" and fax "11", Phone1 is "22" and Phone2 is
            // "90". DBNull values become "" through ToString and are skipped.
            var phoneNumbers = new Queue<string>(new[] { home, work, mobile, fax }.Where(phone => !string.IsNullOrEmpty(phone)));

            return new GuardianPreview
            {
                Name = name,
                Phone1 = phoneNumbers.Any() ? phoneNumbers.Dequeue() : "",
                Phone2 = phoneNumbers.Any() ? phoneNumbers.Dequeue() : "",
                ParentRole = parentRole
            };
        }
    }

    #endregion
}

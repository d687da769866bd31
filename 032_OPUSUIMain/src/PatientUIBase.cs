/*
 * Drives the patient card: it creates a frmPatient form, binds it to the actor dataset and copies
 * the current patient row into the form's checkboxes, captions and combo boxes. Each constructor
 * calls Init first and then adds a new patient or loads an existing one, and Position_Changed
 * refreshes the form whenever the current row moves. The shared _loadingData flag is raised while
 * controls are filled by code, so the checkbox and combo handlers, which return early when it is
 * set, do not write back into the rows. SetEmployee rebinds the employee combo to the selected
 * business and, for a new patient, follows customer number range redirects to choose the default
 * employee.
 */
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.UI.Main.Properties;
using OPUS.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Const;
using System.Threading;
using System.Linq;
using OPUS.UI.General;
using static OPUS.DataAccess.DBManager;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        /// <summary>
        /// Position has been changed inside the datatable
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        protected override void Position_Changed(object sender, EventArgs e)
        {
            // The base handling runs first; the patient-specific controls below are then filled
            // from the same current row.
            base.Position_Changed(sender, e);

            // A negative position means there is no current row, so only the dirty flag is reset
            // at the end.
            if (this.bmActor.Position >= 0)
            {
                DataRowView oActor = (DataRowView)this.bmActor.Current;

                // Raised so that the guardian checkbox handlers, cboBusiness_SelectedIndexChanged
                // and SetEmployee return early while the controls below are set by code.
                _loadingData = true;

                // The last name is only typed in directly for a record without a positive ActorID
                // (DBNull, 0 or negative); saved patients have it read-only.
                if (oActor.Row["ActorID"] == DBNull.Value || (int)oActor.Row["ActorID"] <= 0)
                    this.frmPatient.txtLastName.ReadOnly = false;
                else
                    this.frmPatient.txtLastName.ReadOnly = true;
                
                // Each nullable flag column treats DBNull as false, so only a stored true checks
                // the box.
                if (oActor.Row["HaveNBActor"] != DBNull.Value && (Boolean)oActor.Row["HaveNBActor"] == true)
                    this.frmPatient.chkOBS.Checked = true;
                else
                    this.frmPatient.chkOBS.Checked = false;

                if (oActor.Row["AnaesthesiaWanted"] != DBNull.Value && (Boolean)oActor.Row["AnaesthesiaWanted"] == true)
                    this.frmPatient.chkAnestesia.Checked = true;
                else
                    this.frmPatient.chkAnestesia.Checked = false;

                if (oActor.Row["SMS"] != DBNull.Value && (Boolean)oActor.Row["SMS"] == true)
                    this.frmPatient.chkSMS.Checked = true;
                else
                    this.frmPatient.chkSMS.Checked = false;

                if (oActor.Row["Protected"] != DBNull.Value && (Boolean)oActor.Row["Protected"] == true)
                    this.frmPatient.chkProtected.Checked = true;
                else
                    this.frmPatient.chkProtected.Checked = false;

                if (oActor.Row["PRIVILIXImport"] != DBNull.Value && (Boolean)oActor.Row["PRIVILIXImport"] == true)
                    this.frmPatient.chkNhnpatient.Checked = true;
                else
                    this.frmPatient.chkNhnpatient.Checked = false;

                if (oActor.Row["ReservedFromDataExport"] != DBNull.Value && (bool)oActor.Row["ReservedFromDataExport"])
                    this.frmPatient.chkReservedFromDataExport.Checked = true;
                else
                    this.frmPatient.chkReservedFromDataExport.Checked = false;

                // For the registration date columns, a stored date checks the box and appends the
                // short date in parentheses to the resource caption; DBNull clears the box and
                // restores the plain caption.
                if (oActor.Row["RegDeceased"] == DBNull.Value)
                {
                    this.frmPatient.chkRegDeceased.Checked = false;
                    this.frmPatient.chkRegDeceased.Text = Resources.frmPatientBase_chkRegDeceased_Text;
                }
                else
                {
                    this.frmPatient.chkRegDeceased.Checked = true;
                    DateTime deceased = (DateTime) oActor.Row["RegDeceased"];
                    this.frmPatient.chkRegDeceased.Text = Resources.frmPatientBase_chkRegDeceased_Text + " (" + deceased.ToShortDateString() + ")";
                }

                if (oActor.Row["RegMoved"] == DBNull.Value)
                {
                    this.frmPatient.chkRegMoved.Checked = false;
                    this.frmPatient.chkRegMoved.Text = Resources.frmPatientBase_chkRegMoved_Text;
                }
                else
                {
                    this.frmPatient.chkRegMoved.Checked = true;
                    DateTime moved = (DateTime) oActor.Row["RegMoved"];
                    this.frmPatient.chkRegMoved.Text = Resources.frmPatientBase_chkRegMoved_Text + " (" + moved.ToShortDateString() + ")";
                }

                if (oActor.Row["RegQuitted"] == DBNull.Value)
                {
                    this.frmPatient.chkQuitted.Checked = false;
                    this.frmPatient.chkQuitted.Text = Resources.frmPatientBase_chkQuitted_Text;
                }
                else
                {
                    this.frmPatient.chkQuitted.Checked = true;
                    DateTime quitted = (DateTime) oActor.Row["RegQuitted"];
                    this.frmPatient.chkQuitted.Text = Resources.frmPatientBase_chkQuitted_Text + " (" + quitted.ToShortDateString() + ")";
                }

                if (oActor.Row["RegMerged"] == DBNull.Value)
                {
                    this.frmPatient.chkMerged.Checked = false;
                    this.frmPatient.chkMerged.Text = Resources.frmPatientBase_chkMerged_Text;
                }
                else
                {
                    this.frmPatient.chkMerged.Checked = true;
                    DateTime merged = (DateTime) oActor.Row["RegMerged"];

                    // The full caption with the date is built here before the culture decides
                    // which text is shown.
                    string text = Resources.frmPatientBase_chkMerged_Text + " (" + merged.ToShortDateString() + ")";

                    // Ændrer checkboks så den er kortere
                    string txt = "";
                    // An English UI shows the full text; any other language shows the caption plus
                    // "..." and stores "short|full" in Tag, e.g. Tag = "Merged...|Merged (date)",
                    // so a tooltip can still show the date.
                    if (Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("en"))
                    {
                        txt = text;
                    }
                    else
                    {
                        txt = Resources.frmPatientBase_chkMerged_Text + "...";

                        // Indsætter information i Tag - brugt til tooltip for at vise dato
                        this.frmPatient.chkMerged.Tag = txt + "|" + text;
                    }

                    this.frmPatient.chkMerged.Text = txt;
                }

                if (oActor.Row["OrthoRecord"] != DBNull.Value && (Boolean)oActor.Row["OrthoRecord"] == true)
                    this.frmPatient.chkOrthoRecord.Checked = true;
                else
                    this.frmPatient.chkOrthoRecord.Checked = false;

                // Retention and active are kept exclusive on screen: a checked retention flag
                // disables the active box, and a checked active flag disables the retention box.
                if (oActor.Row["OrthoRetention"] != DBNull.Value && (Boolean)oActor.Row["OrthoRetention"] == true)
                {
                    this.frmPatient.chkOrthoRetention.Checked = true;
                    this.frmPatient.chkOrthoActive.Enabled = false;
                }
                else
                    this.frmPatient.chkOrthoRetention.Checked = false;

                if (oActor.Row["OrthoActive"] != DBNull.Value && (Boolean)oActor.Row["OrthoActive"] == true)
                {
                    this.frmPatient.chkOrthoActive.Checked = true;
                    this.frmPatient.chkOrthoRetention.Enabled = false;
                }
                else
                    this.frmPatient.chkOrthoActive.Checked = false;

                // Home and section are only filled when Home_ID is set; a missing Section_ID is
                // passed as 0.
                if (oActor.Row["Home_ID"] != DBNull.Value)
                {
                    if (oActor.Row["Section_ID"] != DBNull.Value)
                        this.FillHomeSection((int) oActor.Row["Home_ID"], (int) oActor.Row["Section_ID"]);
                    else
                        this.FillHomeSection((int) oActor.Row["Home_ID"], 0);
                }

                // Three cases pick the responsible business: no responsible employee, an employee
                // without a business, or both already stored.
                OpusGlobal oG = OpusGlobal.Instance();
                if (oActor.Row["RespEmployee_ID"] == DBNull.Value)
                {
                    // With no responsible employee, the active business is selected and, if it is
                    // in the list, written back into RespBusiness_ID.
                    LoadComboBox.LoadCboBusiness(ref this.frmPatient.cboBusiness, false, false);
                    this.frmPatient.cboBusiness.SelectedValue = oG.ActiveBusiness.ActorID;
                    // SelectedValue stays null when the active business is not among the combo
                    // items, and then the row is left unchanged.
                    if (this.frmPatient.cboBusiness.SelectedValue != null)
                    {
                        oActor.Row["RespBusiness_ID"] = (int) this.frmPatient.cboBusiness.SelectedValue;
                    }
                }
                else if (oActor.Row["RespBusiness_ID"] == DBNull.Value)
                {
                    // Starts from the active business, prefers the active business if the employee
                    // is linked to it, otherwise takes the first business linked to the employee.
                    // Example: active business 3, employee 12 linked only to business 5; the Find
                    // for (3, 12) returns null, the Select returns the row for 5, so 5 is selected
                    // and stored.
                    int businessID = oG.ActiveBusiness.ActorID;
                    DSControlFiller.BusinessEmployeeRow row =
                        oG.DSControlFiller.BusinessEmployee.FindByBusiness_IDEmployee_ID(oG.ActiveBusiness.ActorID,
                                                                                         (int)
                                                                                         oActor.Row["RespEmployee_ID"]);
                    if (row != null)
                    {
                        businessID = row.Business_ID;
                    }
                    else
                    {
                        DSControlFiller.BusinessEmployeeRow[] rows =
                            (DSControlFiller.BusinessEmployeeRow[])
                            oG.DSControlFiller.BusinessEmployee.Select("Employee_ID = " +
                                                                       oActor.Row["RespEmployee_ID"].ToString());
                        if (rows.Length > 0)
                        {
                            businessID = rows[0].Business_ID;
                        }
                    }
                    LoadComboBox.LoadCboBusiness(ref this.frmPatient.cboBusiness, false, false);
                    this.frmPatient.cboBusiness.SelectedValue = businessID;
                    oActor.Row["RespBusiness_ID"] = businessID;
                }
                else
                {
                    // Both IDs stored: the stored business is selected as it is, without writing
                    // to the row.
                    LoadComboBox.LoadCboBusiness(ref this.frmPatient.cboBusiness, false, false);
                    this.frmPatient.cboBusiness.SelectedValue = oActor.Row["RespBusiness_ID"];
                }

                // The former last name comes only from PreLastName child rows whose ChangeType is
                // null or 1; sorting by RegDate and then PreLastNameID descending puts the newest
                // change first, and only that row is shown.
                if (dsActor.Tables.Contains("PreLastName"))
                {
                    DataView preLastName = oActor.CreateChildView("PreLastName");
                    preLastName.RowFilter = "ChangeType IS NULL OR ChangeType = 1";
                    if (preLastName.Count > 0)
                    {
                        preLastName.Sort = "RegDate DESC, PreLastNameID DESC"; 
                        DataRowView priorLastName = preLastName[0];
                        if (priorLastName["LastName"] != DBNull.Value)
                            this.frmPatient.txtFormerLastName2.Text = priorLastName["LastName"].ToString();
                    }
                }

                // frmPatient's own fields (the Miscellaneous group and the consent box).
                SetMiscellaneousFields(oActor.Row);

                // Disabled first and enabled only for a record with a non-null, non-zero ActorID.
                this.frmPatient.cmdChangeLastName.Enabled = false;
                if (oActor.Row["ActorID"] != DBNull.Value && (int)oActor.Row["ActorID"] != 0)
                {
                    this.frmPatient.cmdChangeLastName.Enabled = true;
                }

                //Checks if active employee is orthodontist and if there are any guardians to be seen
                SetGuardian();
                // SetAdultGuardianship runs only when General.IsRelease is false.
                if (!OPUS.BusinessLogic.Const.General.IsRelease)
                    SetAdultGuardianship();
                // Cleared before SetEmployee, which does nothing while the flag is set.
                _loadingData = false;

                SetEmployee();
            }
            // Reset after every move, also with no current row, so the card starts unchanged even
            // though RespBusiness_ID may have been written above.
            _dirty = false;
        }

        /// <summary>
        /// Creates a card for a person record from PRIVILIX: Init runs with activate false, then
        /// activateMode is set to true before AddNewPatientFromPRIVILIX fills the new patient from
        /// the given dataset.
        /// </summary>
        public PatientUIBase(DataSet ds)
        {
            _setCustomerNo = true;
            Init(false);
            // Marks this card as created from an PRIVILIX person record.
            _patientFromPRIVILIX = true;
            activateMode = true;
            AddNewPatientFromPRIVILIX(ds);  
        }
        #region Control helpers

        /// <summary>
        /// Exposes the form
        /// </summary>
        /// <value></value>
        /// <returns></returns>
        /// <remarks></remarks>
        internal frmPatient frmPatient
        {
            // Typed view of the form held by the base class; Init stores a new frmPatient through
            // the setter, which the getter then casts back.
            get { return (frmPatient) frm; }
            set { frm = value; }
        }
        #endregion

        #region Privates

        /// <summary>
        /// Passed in by the constructors to control whether a customer number is set for the card.
        /// </summary>
        public bool _setCustomerNo = true;
        protected DataSet _dsActorGroups;
        bool _phoneChanged;
        private DataSet _dsCNR;
        /// <summary>
        /// BusinessID and EmployeeID hold the optional constructor arguments; -1 means none, and
        /// only positive values are applied to the combos after loading.
        /// </summary>
        private int BusinessID;
        private int EmployeeID;
        private DateTime _orthoRetentionDate = DateTime.MinValue;
        private DateTime _orthoActiveDate = DateTime.MinValue;
        /// <summary>
        /// Set only by the guardian SMS handlers when they write GuardianSMS into a guardian row;
        /// Init resets it.
        /// </summary>
        bool _smsInfoHasChanged = false;
        private bool _patientFromPRIVILIX = false;
        protected DataSet _dsPatientFromPRIVILIX;
        protected DataSet _dsUpdatePasient = null;
        /// <summary>
        /// Public flag giving the saved state of a patient taken from PRIVILIX.
        /// </summary>
        public bool PrivilixPatientSaved;
        private PersonService _privilixSearchService;
        /// <summary>
        /// Starts at 18.
        /// </summary>
        private int _ageLimitForGuardianQuestion = 18;
        private bool _hasPermissionToUpdateFromPRIVILIX;
        const String RemoveGuardiansWithoutParentalResponsibility = "RemoveGuardiansWithoutParentalResponsibility";

        #endregion Privates

        /// <summary>
        /// Used when adding new Patient
        /// </summary>
        /// <remarks>
        /// </remarks>
        public PatientUIBase(bool activate, bool setCustomerNo)
        {
            // New patient: after Init and AddNewPatient, PRIVILIXSearchService runs last because
            // it reads the form's PermissionProvider, which exists only once Init has created the
            // form.
            _setCustomerNo = setCustomerNo;
            Init(activate);
            AddNewPatient();
            this.PRIVILIXSearchService();

        }

        /// <summary>
        /// Used when showing an exisiting patient
        /// </summary>
        /// <param name="PatientID">PatietID to show</param>
        /// <param name="activate">Whether to activate the form or not</param>
        /// <remarks>
        /// </remarks>
        public PatientUIBase(int patientID, bool activate, bool setCustomerNo, int businessID = -1, int employeeID = -1)
        {
            // Existing patient: a patientID below 1 falls back to adding a new patient; otherwise
            // the actor is loaded, a low-severity view audit record is written, and today's code
            // is shown.
            _setCustomerNo = setCustomerNo;
            BusinessID = businessID;
            EmployeeID = employeeID;
            Init(activate);

            if (patientID < 1)
            {
                AddNewPatient();
            }
            else
            {
                GetActor(patientID);
                OpusGlobal.Instance().AuditAddRecord(frmPatient, new OpusAuditEventArgs(
                                                                     OpusGlobal.Instance().ActiveEmployee.ActorID,
                                                                     OpusGlobal.Instance().ActiveBusiness.ActorID,
                                                                     patientID,
                                                                     AuditTable.Actor,
                                                                     patientID,
                                                                     0,
                                                                     AuditType.View,
                                                                     AuditEvent.ViewData,
                                                                     AuditSeverity.Low,
                                                                     "View Card PatientID " + patientID,
                                                                     false));

                ShowTodaysCode();
            }

            // Positive IDs passed in are selected after loading, so they replace the business and
            // employee chosen from the patient row.
            if (BusinessID > 0)
            {
                this.frmPatient.cboBusiness.SelectedValue = this.BusinessID;
            }
            if (EmployeeID > 0)
            {
                this.frmPatient.cboEmployee.SelectedValue = this.EmployeeID;
            }
            this.PRIVILIXSearchService();
        }

        private void PRIVILIXSearchService()
        {
            // Creates the lookup service and records once whether the active permissions allow
            // updating actors, for use in the PRIVILIX update path.
            _privilixSearchService = new PersonService();
            _hasPermissionToUpdateFromPRIVILIX = this.frmPatient.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission,Entity.Actor, Permission.Update);
        }
        
        /// <summary>
        /// Used when adding a new patient with a given SSN
        /// </summary>
        /// <param name="PatientID">PatietID to show</param>
        /// <param name="activate">Whether to activate the form or not</param>
        /// <remarks>
        /// </remarks>
        public PatientUIBase(int patientID, bool activate, bool setCustomerNo, DateTime ssn, string ssnNo,
                             bool hasDNumber, bool hasTestNumber)
        {
            // Always adds a new patient prefilled with the given birth date, number, D-number flag
            // and test-number flag.
            _setCustomerNo = setCustomerNo;
            Init(activate);
            AddNewPatient(ssn, ssnNo, hasDNumber, hasTestNumber);
        }

        public PatientUIBase(int patientID, bool activate, bool setCustomerNo, DateTime ssn, string ssnNo,
                             RemittanceInfo remInfo)
        {
            _setCustomerNo = setCustomerNo;
            Init(activate);
            // A patientID of 0 creates a new patient from the KITH XML data; any other value loads
            // that patient and updates its SSN from the same data.
            if (patientID == 0)
                AddNewPatientFromKITHXml(ssn, ssnNo, remInfo);
            else
            {
                GetActor(patientID);
                UpdatePatientSSNFromKITHXml(ssn, remInfo);
            }
        }


       

        /// <summary>
        /// Initializes form
        /// </summary>
        /// <remarks>
        /// </remarks>
        private void Init(bool activate)
        {
            // activateMode is stored and the form created before InitActor and before the handlers
            // are attached, because both use the form.
            this.activateMode = activate;
            this.frmPatient = new frmPatient();

            this.InitActor();

            this.frmPatient.chkGuardianAccess1.CheckedChanged += ChkGuardianAccess1_CheckedChanged;
            this.frmPatient.chkGuardianAccess2.CheckedChanged += ChkGuardianAccess2_CheckedChanged;
            // Only if SMS to guardian is enabled
            if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
            {
                // The guardian SMS boxes are shown and wired only when SMS to guardians is
                // enabled; otherwise their handlers are never attached.
                this.frmPatient.chkGuardianSMS1.Visible = true;
                this.frmPatient.chkGuardianSMS2.Visible = true;
                this.frmPatient.chkGuardianSMS1.CheckedChanged += ChkGuardianSMS1_CheckedChanged;
                this.frmPatient.chkGuardianSMS2.CheckedChanged += ChkGuardianSMS2_CheckedChanged;
            }
            // Reset last, so that nothing done during Init counts as an SMS change.
            _smsInfoHasChanged = false;
        }


        void ChkGuardianAccess2_CheckedChanged(object sender, EventArgs e)
        {
            
            // Ignored while the card is filled by code.
            if (_loadingData)
                return;
            // Writes the checkbox state into GuardianAccess of the Guardian row of the second
            // guardian type; with no such row, nothing happens.
            DataRow oGuardian2 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<int>("GuardianType") == (int)eGuardianType.Guardian_2);
            if (oGuardian2 != null)
                oGuardian2["GuardianAccess"] = this.frmPatient.chkGuardianAccess2.Checked;
        }

        void ChkGuardianAccess1_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingData)
                return;
            // Same as for the second guardian, for the Guardian_1 row.
            DataRow oGuardian1 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<int>("GuardianType") == (int)eGuardianType.Guardian_1);
            if (oGuardian1 != null)
                oGuardian1["GuardianAccess"] = this.frmPatient.chkGuardianAccess1.Checked;
        }

        void ChkGuardianSMS1_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingData)
                return;
            // Matches the guardian row by reading GuardianType as the enum, writes GuardianSMS,
            // and marks the SMS info as changed only when a row was found.
            DataRow oGuardian1 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<eGuardianType>("GuardianType") == eGuardianType.Guardian_1);
            if (oGuardian1 != null) {
                oGuardian1["GuardianSMS"] = this.frmPatient.chkGuardianSMS1.Checked;
                _smsInfoHasChanged = true;
            }
        }

        void ChkGuardianSMS2_CheckedChanged(object sender, EventArgs e)
        {
            if (_loadingData)
                return;
            // Same as for the first guardian, for the Guardian_2 row.
            DataRow oGuardian2 = dsActor.Tables["Guardian"].AsEnumerable().FirstOrDefault(g => g.Field<eGuardianType>("GuardianType") == eGuardianType.Guardian_2);
            if (oGuardian2 != null) {
                oGuardian2["GuardianSMS"] = this.frmPatient.chkGuardianSMS2.Checked;
                _smsInfoHasChanged = true;
            }
        }


        /// <summary>
        /// Rebuilds the discount list: an empty first item allows no group, then one item per group
        /// with Text "Name Discount%", e.g. "Staff 10%", and Code holding the group ID as a string.
        /// </summary>
        private void FillDiscountGroups()
        {
            //Füllt Comboboxf
            this.frmPatient.cboDiscountGroups.Items.Clear();

            //Erste Item immmer leer
            this.frmPatient.cboDiscountGroups.Items.Add(new ComboBoxItem());

            foreach (DiscountGroup oDG in new DiscountGroupController().GetDiscountGroups())
            {
                ComboBoxItem oCB = new ComboBoxItem();
                oCB.Text = oDG.Name + " " + oDG.Discount + "%";
                oCB.Code = oDG.ID.ToString();
                this.frmPatient.cboDiscountGroups.Items.Add(oCB);
            }
        }

        /// <summary>
        /// Needs a row in the Patient table; its ActorId gives the group, and the item whose Code
        /// equals the group ID string is selected, so FillDiscountGroups must have filled the list
        /// first. With no group or no match the selection is unchanged.
        /// </summary>
        private void SelectDiscountGroup()
        {
            if (dsActor.Tables["Patient"].Rows.Count == 0)
                return;

            int nPatientID = (int) dsActor.Tables["Patient"].Rows[0]["ActorId"];
            DiscountGroup oDG = new DiscountGroupController().GetDiscountGroupByPatientID(nPatientID);

            if (oDG == null)
                return;

            foreach (ComboBoxItem oCB2 in this.frmPatient.cboDiscountGroups.Items)
            {
                if (oCB2.Code == oDG.ID.ToString())
                {
                    this.frmPatient.cboDiscountGroups.SelectedItem = oCB2;
                    break;
                }
            }
        }

        public override void SetFocus()
        {
            // Select and Focus put the cursor in the last name field.
            this.frmPatient.txtLastName.Select();
            this.frmPatient.txtLastName.Focus();
        }

        /// <summary>
        /// Name of the CustomerTable that links to the dsActor
        /// </summary>
        /// <value></value>
        /// <returns>Returns the name of the CustomerTable</returns>
        /// <remarks>
        /// </remarks>
        protected override string tableName
        {
            // The customer table of dsActor that this card edits.
            get { return "Patient"; }
        }


        /// <summary>
        /// Adds an untyped EmployeeDisplay column to PatientRevision and fills it; must run once
        /// per loaded dataset, since adding the column a second time throws a
        /// DuplicateNameException.
        /// </summary>
        private void ConfigureRevisions()
        {
            dsActor.Tables["PatientRevision"].Columns.Add("EmployeeDisplay");
            ConfigureEmployeeDisplayForRevision();
        }

        /// <summary>
        /// Opsaetter etattributten EmployeeDisplay der viser navnet i stedet for EmployeeActor_ID.
        /// Hvis EmployeeActor_ID ikke er over nul vises FR-IMPORT.
        /// </summary>
        private void ConfigureEmployeeDisplayForRevision()
        {
            // Each revision with a positive EmployeeActor_ID shows that employee's DisplayedName
            // from the cached Employee table; zero or negative IDs show "FR-IMPORT".
            foreach (DataRow row in dsActor.Tables["PatientRevision"].Rows)
            {
                string employeeName;
                int employeeActorID = (int) row["EmployeeActor_ID"];
                if (employeeActorID > 0)
                {
                    employeeName =
                        OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employeeActorID).DisplayedName;
                }
                else
                {
                    employeeName = "FR-IMPORT";
                }
                row["EmployeeDisplay"] = employeeName;
            }
        }

        /// <summary>
        /// Runs the base setup, shows the picture and toolbox controls, attaches the form events
        /// and the global ActiveCustomerChanged event to this card's handlers, and sets the
        /// orthodontics controls. Both branches make the same controls visible; a non-orthodontist
        /// only gets the three ortho checkboxes disabled, so the flags can be seen but not changed.
        /// </summary>
        protected override void InitializeComponent()
        {
            base.InitializeComponent();
            OpusGlobal _glob = OpusGlobal.Instance();

            this.frmPatient.cmdChangePicture.Visible = true;
            this.frmPatient.cmdRemovePicture.Visible = true;
            this.frmPatient.opusPictureBox1.Visible = true;

            // Visible for all patients
            this.frmPatient.buttonPanel1.ToolBox_Button.Visible = true;
            
            //BUTTONS
            this.frmPatient.History_Click += cmdHistory_Click;   
            this.frmPatient.PrivilixUpdate_Click += cmdPrivilixUpdate_Click;

            //CHECK BOXES
            this.frmPatient.PrivilixPatient_Click += chkPrivilixPatient_Click;
            this.frmPatient.FormShown += FormShown_CheckGuardians;
            this.frmPatient.EmployeeText_Changed += txtEmployee_Changed;
            this.frmPatient.ProtectedBox_Click += chkProtected_Click;
            this.frmPatient.InvoicingRefNo_Click += cmdInvoicingRefNo_Click;
            this.frmPatient.RegQuittedBox_Click += chkQuitted_Click;
            this.frmPatient.RegMovedBox_Click += chkMoved_Click;
            this.frmPatient.RegDeceasedBox_Click += chkDeceased_Click;
            this.frmPatient.RegMergedBox_Click += chkMerged_Click;
            this.frmPatient.SMS_Click += chkSMS_Click;
            this.frmPatient.OBS_Click += chkOBS_Click;

            this.frmPatient.AnastesiaBox_Click += frmPatient_AnastesiaBox_Click;
            //BUTTONS
            this.frmPatient.WaitingList_Click += cmdWaitingList_Click;

            //COMBOS
            this.frmPatient.Business_SelectedIndexChanged += cboBusiness_SelectedIndexChanged;
            this.frmPatient.PatientClass_Click += cboPatientClass_SelectedIndexChanged;
            this.frmPatient.CountryCode_Click += cboCountryCode_SelectedIndexChanged;
            this.frmPatient.County_SelectedIndexChanged += cboCounty_SelectedIndexChanged;
            this.frmPatient.CareModel_SelectedIndexChanged += cboCareModel_SelectedIndexChanged;
            this.frmPatient.PatientCategory_Click += cboPatientCategory_SelectedIndexChanged;
            this.frmPatient.PatientGroupSTB_SelectedIndexChanged += cboSTBPatientGroup_SelectedIndexChanged;
            this.frmPatient.Subscription_Click += chkSubscription_Click;
            this.frmPatient.NotInSkaPa_CheckedChanged += chkNotInSkaPa_CheckedChanged;
            this.frmPatient.ConsentToMarketingSe_CheckedChanged += chkConsentToMarketingSe_CheckedChanged;
            this.frmPatient.FreeCard_Leave += FreeCard_Leave;
            this.frmPatient.CertificateNr_Leave += txtCertificateNr_Leave;

            this.frmPatient.OrthoRecord_Click += chkOrthoRecord_Click;
            this.frmPatient.OrthoRetention_Click += chkOrthoRetention_Click;
            this.frmPatient.OthoActive_Click += chkOthoActive_Click;
            this.frmPatient.Invoice1_CheckedChanged += chkInvoice1_CheckedChanged;
            this.frmPatient.Invoice2_CheckedChanged += chkInvoice2_CheckedChanged;
            this.frmPatient.PhoneChanged += PhoneChanged;
            this.frmPatient.Phone1_CheckedChanged += chkPhone1_CheckedChanged;
            this.frmPatient.Phone2_CheckedChanged += chkPhone2_CheckedChanged;
            this.frmPatient.cmdChangeLastName.Click += cmdChangeLastName_Click;

            this.frmPatient.DeletePatientGroup_Click += frmPatient_DeletePatientGroup_Click;
            this.frmPatient.NewPatientGroup_Click += frmPatient_NewPatientGroup_Click;
            this.frmPatient.RegisterGuardian_Click += frmPatient_RegisterGuardian_Click;
            this.frmPatient.RegisterSecondGuardian_Click += frmPatient_RegisterSecondGuardian_Click;
            this.frmPatient.FormClosing += frmPatient_FormClosing;
            _glob.ActiveCustomerChanged += PatientUIBase_ActiveCustomerChanged;
            this.frmPatient.cmdChangeSSN_Clicked += frmPatientBase_cmdChangeSSN_Click;

            this.frmPatient.HomeSection_Click += btnHomeSection_Click;
            this.frmPatient.HomeSection_MouseClick += txtHomeSection_MouseClick;
            this.frmPatient.AddressSelection_Click += btnAddressSelection_Click;

            if (_glob.ActiveEmployeeHandler.Orthodontist)
            {
                this.frmPatient.txtBoxNo.Visible = true;
                this.frmPatient.lblBoxNo.Visible = true;
                this.frmPatient.chkOrthoRecord.Visible = true;
                this.frmPatient.chkOrthoRetention.Visible = true;
                this.frmPatient.chkOrthoActive.Visible = true;
                this.frmPatient.grpOrthodontics.Visible = true;
            }
            else
            {
                this.frmPatient.txtBoxNo.Visible = true;
                this.frmPatient.lblBoxNo.Visible = true;
                this.frmPatient.chkOrthoRecord.Visible = true;
                this.frmPatient.chkOrthoRecord.Enabled = false;
                this.frmPatient.chkOrthoRetention.Visible = true;
                this.frmPatient.chkOrthoRetention.Enabled = false;
                this.frmPatient.chkOrthoActive.Visible = true;
                this.frmPatient.chkOrthoActive.Enabled = false;
                this.frmPatient.grpOrthodontics.Visible = true;
            }
        }



        /// <summary>
        /// A busines has been selected from cboBusiness. Or within a child or parent form. We use this method to update values automaticly,  
        /// But we only update if the business (and thereby the employee) has been selected in the current form and not if it's been done 
        /// by another form.
        /// </summary>
        void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Ignored while the card is filled by code, so changes made by code never reach the
            // row here.
            if (_loadingData)
                return;

            if (this.bmActor.Position >= 0)
            {
                DataRowView main = (DataRowView)this.bmActor.Current;
                // Only an Int32 selection is written, and only into a row that already has a
                // RespBusiness_ID; a DBNull business is left as it is.
                if (this.frmPatient.cboBusiness.SelectedValue != null && this.frmPatient.cboBusiness.SelectedValue.GetType() == typeof(Int32))
                {
                    if (main.Row["RespBusiness_ID"] != System.DBNull.Value)
                    {
                        if (this.frmPatient.cboBusiness.SelectedValue != null)
                            main.Row["RespBusiness_ID"] = (int)this.frmPatient.cboBusiness.SelectedValue;
                    }
                }
            }
            // The employee list is refreshed after every user change of business, whether or not
            // the row was updated.
            SetEmployee();
        }

        private void SetEmployee()
        {
            // Does nothing while loading, with an empty business list or with no business
            // selected.
            if (!_loadingData && this.frmPatient.cboBusiness.Items.Count != 0 &&
                this.frmPatient.cboBusiness.SelectedValue != null)
            {
                // Held while the employee combo is rebound, so the selection changes this causes
                // are ignored by the handlers.
                _loadingData = true;
                OpusGlobal oG = OpusGlobal.Instance();
                // The employee combo lists only the employees of the selected business, and its
                // selection is cleared before the employee is chosen.
                this.frmPatient.cboEmployee.DataSource = oG.FilterEmployeeBusiness((int) this.frmPatient.cboBusiness.SelectedValue, false);
                this.frmPatient.cboEmployee.DisplayMember = "DisplayedName";
                this.frmPatient.cboEmployee.ValueMember = "Employee_ID";
                this.frmPatient.cboEmployee.SelectedIndex = -1;
                Boolean newPatient = true;
                int employeeID = oG.ActiveEmployee.ActorID;
                // A stored RespEmployee_ID marks an existing patient and is used as is; otherwise
                // the active employee is the starting point.
                if (this.bmActor.Position >= 0)
                {
                    DataRowView main = (DataRowView) this.bmActor.Current;
                    if (main.Row["RespEmployee_ID"] != DBNull.Value)
                    {
                        employeeID = (int) main.Row["RespEmployee_ID"];
                        newPatient = false;
                    }
                }
                if (newPatient)
                {
                    // For a new patient the range table is fetched from the web service, and each
                    // range row whose UseEmployee_ID points to another employee is followed.
                    // Example: rows 7 to 9 and 9 to 9 turn a start of 7 into 9, then stop at the
                    // self-reference.
                    _dsCNR = OpusGlobal.Instance().MainWebService.GetCustomerNoRange();
                    Boolean done = false;
                    while (!done)
                    {
                        DataRow[] rows = _dsCNR.Tables["CustomerNoRange"].Select("Employee_ID = " + employeeID.ToString());
                        if (rows == null || rows.Length == 0)
                            done = true;
                        else if (rows[0]["UseEmployee_ID"] == DBNull.Value || (int) rows[0]["UseEmployee_ID"] == (int) rows[0]["Employee_ID"])
                            done = true;
                        else
                            employeeID = (int) rows[0]["UseEmployee_ID"];
                    }
                    // A non-positive result falls back to the active employee.
                    if (employeeID <= 0)
                        employeeID = oG.ActiveEmployee.ActorID;
                }

                // For a new patient the flag is cleared before the employee is selected and
                // txtEmployee_Changed runs; for a stored patient it stays set until after, so code
                // that checks _loadingData during that call sees the two cases differently.
                if (newPatient)
                {
                    //kunden er ny
                    _loadingData = false;
                    this.frmPatient.cboEmployee.SelectedValue = employeeID;
                    txtEmployee_Changed(this, new EventArgs());
                }
                else
                {
                    //Kunde genfundet
                    //nu sættes værdien til den aktuelle rep.
                    this.frmPatient.cboEmployee.SelectedValue = employeeID;
                    txtEmployee_Changed(this, new EventArgs());
                    _loadingData = false;
                }
            }
        }
    }
}

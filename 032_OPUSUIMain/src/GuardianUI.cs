/*
 * Edits one guardian record tied to a patient through a bound form. It loads the record from the
 * main web service, or creates a new row when the given ID is below 1. The constructor stores the
 * patient ID and guardian type before any data is created, because EndCurrentUpdate stamps both
 * onto a new row together with defaults that depend on whether the patient is an adult. Saving
 * commits the pending edit, sends only the changed rows to the service, copies the returned first
 * value back, merges, and accepts. When a patient is known, the save is wrapped in
 * customer-history snapshots. OK and Save run validation first, while New first goes through the
 * save-changes prompt in OKToContinue, driven by the dirty flag and the dataset's pending changes.
 */
using System;
using System.Data;
using System.Windows.Forms;

using OPUS.Main;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data;
using OPUS.Global;

namespace OPUS.UI.Main
{
    public class GuardianUI : MainActorUI
    {
        /// <summary>
        /// Written only onto new rows in EndCurrentUpdate; an existing guardian keeps its stored
        /// type.
        /// </summary>
        private OPUS.Main.eGuardianType  _guardianType;
        /// <summary>
        /// Goes into Patient_ID of new rows and selects the patient whose address is copied and
        /// whose age sets the access defaults; when above 0 it also triggers the history snapshots
        /// around a save.
        /// </summary>
        private int                 _patientID;

        #region Constructors and Destructors

        protected GuardianUI()
            : base()
        {
        }

        /// <summary>
        /// Both fields are assigned before anything else because AddNewGuardian reaches
        /// EndCurrentUpdate, which reads them while filling the new row.
        /// </summary>
        public GuardianUI(int actorID, OPUS.Main.eGuardianType guardianType, int patientID)
        {
            _patientID = patientID;
            _guardianType = guardianType;
            
            frmGuardian = new frmGuardian();

            // init
            InitInternal();
            InitActor();

            // Any ID below 1, such as 0 or -1, creates a guardian with the patient's address
            // copied in; other IDs are fetched from the service.
            if (actorID < 1)
            {
                AddNewGuardian(true);
            }
            else
            {
                GetActor(actorID);
            }
        }

        #endregion

        #region Private methods

        private void InitInternal()
        {
        }

        #endregion

        #region ActorUI members

        public override void SetFocus()
        {
            frmGuardian.txtFirstName.Focus();
        }

        #endregion

        #region BaseUI Members

        /// <summary>
        /// The getter casts the base form, so it throws InvalidCastException if the base holds a
        /// different form type.
        /// </summary>
        public frmGuardian frmGuardian
        {
            get { return (frmGuardian)base.frm; }
            set { base.frm = value; }
        }

        #endregion

        /// <summary>
        /// Shows the form modally, then returns through ds whatever dataset the UI holds at close;
        /// after a save that includes the merged server values.
        /// </summary>
        public DialogResult ShowDialog(ref DataSet ds)
        {
            DialogResult res = DisplayDialog();
            ds = dsActor;
            return res;
        }

        #region MainActorUI properties

        /// <summary>
        /// Used as the data member for BindingContext lookups on dsActor.
        /// </summary>
        protected override string tableName
        {
            get { return "Guardian"; }
        }

        #endregion

        #region Interface

        /// <summary>
        /// Replaces the dataset with the one fetched for ID -1, then adds a row through the binding
        /// manager so bound controls move onto it. The second EndCurrentUpdate sees that row as new
        /// and fills its defaults. dirty is set because the row exists only locally.
        /// </summary>
        private void AddNewGuardian()
        {
            GetActor(-1);
            EndCurrentUpdate();

            frmGuardian.BindingContext[dsActor, tableName].AddNew();
            EndCurrentUpdate();

            // refresh the forms telephonenumber fill values to avoid empty old records
            frmGuardian.opusPhone1.Refresh();
            SetFocus();
            dirty = true;
        }

        /// <summary>
        /// The constructor passes true and the New button passes false, so only a guardian created
        /// on opening gets the patient's address.
        /// </summary>
        private void AddNewGuardian(bool copyAddressDetails)
        {
            AddNewGuardian();

            if (copyAddressDetails)
            {
                // Only the first Patient row is copied. With no rows the form fields keep the new
                // row's values and the phone control keeps its previous source.
                DataSet ds = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.Address, _patientID);

                if (ds.Tables["Patient"].Rows.Count > 0)
                {
                    this.frmGuardian.txtAddress1.Text = ds.Tables["Patient"].Rows[0]["Address1"].ToString();
                    this.frmGuardian.txtAddress2.Text = ds.Tables["Patient"].Rows[0]["Address2"].ToString();
                    this.frmGuardian.txtCity.Text = ds.Tables["Patient"].Rows[0]["City"].ToString();
                    this.frmGuardian.txtPostalCode.Text = ds.Tables["Patient"].Rows[0]["PostalCode"].ToString();
                    // Commits the typed address values into the new row before the phone control
                    // is pointed at another source.
                    bmActor.EndCurrentEdit();

                    // The phone control is bound to the patient data here, after the new row
                    // exists.
                    this.frmGuardian.opusPhone1.DataSource = ds;
                    this.frmGuardian.opusPhone1.DataMember = "Patient";
                    this.frmGuardian.opusPhone1.Refresh();
                }
            }
        }
        
        public override void GetActor(int actorID)
        {
            // Replaces the whole dataset instance, so a rebind is needed for bound controls to
            // follow it.
            dsActor = OpusGlobal.Instance().MainWebService.GetGuardianByID(actorID);
            RebindDataSets();
        }

        private bool IsPatientAdult(int patientId)
        {
            PatientHandler patientHandler = new PatientHandler(_patientID);
            MainActor p = patientHandler.Data;

            // Adulthood is judged from the birth date together with the application's country, so
            // the threshold can differ per country.
            return OPUS.General.Functions.IsAdult(p.BirthDate, OpusGlobal.Instance().App.Country);
        }

        public void SaveGuardian(object sender, System.EventArgs e)
        {
            try
            {
                EndCurrentUpdate();
                // GetChanges returns null when nothing changed; then no service call or history
                // entry is made, but dirty is still cleared below.
                DataSet tmpDataSet = dsActor.GetChanges();

                if (tmpDataSet != null)
                {
                    if (_patientID > 0)
                        OpusGlobal.Instance().MainWebService.SaveCustomerHistoryOriginalData(_patientID, OpusGlobal.Instance().ActiveUser.UserID);

                    tmpDataSet = OpusGlobal.Instance().MainWebService.SaveGuardianDynamic(tmpDataSet);
                    
                    if (tmpDataSet.Tables[0].Rows != null && tmpDataSet.Tables[0].Rows.Count > 0)
                    {
                        // Copies the first column of the first returned row into the local first
                        // row, so the local record matches the saved one before the merge.
                        dsActor.Tables[0].Rows[0][0] = tmpDataSet.Tables[0].Rows[0][0];
                    }
                    MergeUpdatedData(tmpDataSet);
                    // Accepting after the merge leaves no pending changes, so OKToContinue will
                    // not prompt again for the same edits.
                    dsActor.AcceptChanges();

                    if (_patientID > 0)
                        OpusGlobal.Instance().MainWebService.SaveCustomerHistoryModifiedData(_patientID, OpusGlobal.Instance().ActiveUser.UserID);
                }

                dirty = false;
                RebindDataSets();
            }
            catch (Exception ex)
            {
                // dirty stays true on any failure, and OKToContinue reads that as a save that did
                // not go through.
                HandleError(ex);
            }
        }

        protected virtual void MergeUpdatedData(DataSet _dsUpdatedRows)
        {
            if (_dsUpdatedRows != null)
            {
                // With preserveChanges false, incoming values overwrite local ones in matching
                // rows.
                dsActor.Merge(_dsUpdatedRows, false);
            }
            // Turning constraints on re-checks the data and throws ConstraintException if it is
            // violated; inside SaveGuardian that is caught by HandleError.
            dsActor.EnforceConstraints = true;
        }

        public void Print()
        {
        }

        #endregion

        #region ConfirmSave message box management

        /// <summary>
        /// Returns OK to let the caller proceed, Cancel to stay on the record, and No when the base
        /// check refuses.
        /// </summary>
        public override DialogResult OKToContinue()
        {
            if (base.OKToContinue() == DialogResult.OK)
            {
                if (!dirty)
                {
                    // Edits still in progress show up in HasChanges only after they are committed,
                    // so they are ended first.
                    EndCurrentUpdate();
                    if (dsActor.HasChanges()) dirty = true;
                }
                if (dirty)
                {
                    DialogResult dr = UserMessage.ShowWarningQuestionCancel(frmGuardian,
                        OPUS.UI.General.Properties.Resources.ResText_SaveChanges);

                    if (dr == DialogResult.Yes)
                    {
                        if (OKToSaveGuardian() == false) return DialogResult.Cancel;
                        SaveGuardian(this, new System.EventArgs());
                        // SaveGuardian reports errors itself and clears dirty only on success, so a
                        // record still dirty means the save did not go through.
                        return dirty ? DialogResult.Cancel : DialogResult.OK;
                    }
                    else if (dr == DialogResult.No)
                    {
                        // #read: must REJECT before ACCEPT
                        dsActor.RejectChanges();
                        // RejectChanges removes rows added since the last accept, such as an
                        // unsaved new guardian, and restores edited rows; accepting afterwards
                        // leaves nothing pending.
                        dsActor.AcceptChanges();

                        return DialogResult.OK;
                    }
                    else if (dr == DialogResult.Cancel)
                    {
                        return DialogResult.Cancel;
                    }
                }
                return DialogResult.OK;
            }
            else
            {
                return DialogResult.No;
            }
        }

        #endregion

        #region OK button, Save button
        protected override void cmdOKButton_Click(object sender, EventArgs e)
        {
            // A failed validation returns before both the save and the base handler.
            if (OKToSaveGuardian() == false) return;
            SaveGuardian(sender, e);
            base.cmdOKButton_Click(sender, e);
        }

        protected override void cmdSaveButton_Click(object sender, EventArgs e)
        {
            if (OKToSaveGuardian() == false) return;
            SaveGuardian(sender, e);
            base.cmdSaveButton_Click(sender, e);
        }
        #endregion

        #region Other button clicks

        // Delete button
        protected override void cmdDeleteButton_Click(object sender, System.EventArgs e)
        {
            DeleteActor(sender, e);

            base.cmdDeleteButton_Click(sender, e);
        }

        // Print button
        protected override void cmdPrintButton_Click(object sender, System.EventArgs e)
        {
            Print();

            base.cmdPrintButton_Click(sender, e);
        }


        // New button
        protected override void cmdNewButton_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                // Ask a question, in the below function, if save should be done for the current user
                if (OKToContinue() == System.Windows.Forms.DialogResult.OK)
                {
                    AddNewGuardian(false);
                }
                // The base handler runs whatever the user answered.
                base.cmdNewButton_Click(sender, e);

            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }

        #endregion

        /// <summary>
        /// Acts only on the current row, and only when it is new or being edited. A new row first
        /// gets fixed defaults, the guardian type and access flags. Example: for an adult patient
        /// GuardianAccess becomes false and HasBeenSet true; for a minor it is the reverse.
        /// </summary>
        protected override void EndCurrentUpdate()
        {
            // Position is -1 when the binding manager has no rows, and then nothing is committed.
            if (bmActor.Position >= 0)
            {
                DataRowView d = (DataRowView)bmActor.Current;
                if (d.IsNew)
                {
                    d.Row["ActorType"] = ActorType.Guardian;
                    d.Row["Patient_ID"] = _patientID;
                    d.Row["Sex"] = 0;
                    d.Row["Active"] = 1;
                    d.Row["CreationType"] = ActorCreationType.GuardianUI;
                    d.Row["HaveNBActor"] = 0;

                    // insert guardian type (aware of guardian is new)
                    d.Row["GuardianType"] = (int)_guardianType;

                    bool isPatientAdult = IsPatientAdult(_patientID);
                    d.Row["GuardianAccess"] = !isPatientAdult;
                    d.Row["HasBeenSet"] = isPatientAdult;
                    
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
                else if (d.IsEdit)
                {
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
            }
        }
        
        /// <summary>
        /// Returns false only when SMS to guardians is enabled and a non-empty mobile number fails
        /// CheckMobile. An empty number passes, and with no current row the method returns true.
        /// </summary>
        private bool OKToSaveGuardian()
        {
            if (bmActor.Position >= 0)
            {
                DataRowView d = (DataRowView)bmActor.Current;
                if (OpusGlobal.Instance().IsSMSToGuardianEnabled())
                {
                    string mobileNumber = d.Row["Mobile"].ToString();
                    string sentNumber = "";
                    SMS sms = new SMS();
                    if (!String.IsNullOrEmpty(mobileNumber) && !sms.CheckMobile(ref mobileNumber, ref sentNumber))
                    {
                        UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSMS_ErrMsg_NoValidNumberGuardian);

                        return false;
                    }
                }

                // bugfix 3186. no null values allowed in these columns
                if (d.Row["HasDNumber"] == System.DBNull.Value)
                {
                    d.Row["HasDNumber"] = false;
                }
                // Each of the three flags is filled independently, so one that is already set
                // keeps its value.
                if(d.Row["HasTestNumber"] == System.DBNull.Value)
                {
                    d.Row["HasTestNumber"] = false;
                }
                if (d.Row["HasTestNumber65"] == System.DBNull.Value)
                {
                    d.Row["HasTestNumber65"] = false;
                }
            }

            return true;
        }
    }
}

// Members moved unchanged from PatientUIBase.cs: the constructor from a register data set (AddNewPatientFromPRIVILIX waits in
// PatientUIBase.3.Waiting.cs) and Position_Changed (another version's card control chkReservedFromDataExport, SetAdultGuardianship);
// the card shows its record through MainActorBaseUI.Position_Changed until they come back. The designer statements that wire
// handlers waiting in other pieces stand in WaitingHandlers_InitializeComponent.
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
            base.Position_Changed(sender, e);

            // A negative position means there is no current row, so nothing is filled.
            if (this.bmActor.Position >= 0)
            {
                DataRowView oActor = (DataRowView)this.bmActor.Current;

                // Holds back the checkbox and combo handlers while the controls are filled from
                // the row, so loading does not write back into dsActor.
                _loadingData = true;

                // A patient that is already saved (ActorID above zero) keeps a read-only last
                // name; cmdChangeLastName is the route for changing it.
                if (oActor.Row["ActorID"] == DBNull.Value || (int)oActor.Row["ActorID"] <= 0)
                    this.frmPatient.txtLastName.ReadOnly = false;
                else
                    this.frmPatient.txtLastName.ReadOnly = true;
                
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

                    string text = Resources.frmPatientBase_chkMerged_Text + " (" + merged.ToShortDateString() + ")";

                    // Ændrer checkboks så den er kortere
                    string txt = "";
                    // For English the full text with the date is shown. Other languages get a
                    // shortened label, and the Tag holds "short|full" for the tooltip.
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

                // Retention and active treatment exclude each other: while one is set, the other
                // checkbox is disabled.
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

                // A home without a section is passed with section 0.
                if (oActor.Row["Home_ID"] != DBNull.Value)
                {
                    if (oActor.Row["Section_ID"] != DBNull.Value)
                        this.FillHomeSection((int) oActor.Row["Home_ID"], (int) oActor.Row["Section_ID"]);
                    else
                        this.FillHomeSection((int) oActor.Row["Home_ID"], 0);
                }

                OpusGlobal oG = OpusGlobal.Instance();
                // There are three cases for the responsible business. With no responsible
                // employee, the active business is used. With an employee but no business, a
                // business of that employee is used, preferring the active one. Otherwise the
                // stored business is shown.
                if (oActor.Row["RespEmployee_ID"] == DBNull.Value)
                {
                    LoadComboBox.LoadCboBusiness(ref this.frmPatient.cboBusiness, false, false);
                    this.frmPatient.cboBusiness.SelectedValue = oG.ActiveBusiness.ActorID;
                    if (this.frmPatient.cboBusiness.SelectedValue != null)
                    {
                        oActor.Row["RespBusiness_ID"] = (int) this.frmPatient.cboBusiness.SelectedValue;
                    }
                }
                else if (oActor.Row["RespBusiness_ID"] == DBNull.Value)
                {
                    int businessID = oG.ActiveBusiness.ActorID;
                    DSControlFiller.BusinessEmployeeRow row =
                        oG.DSControlFiller.BusinessEmployee.FindByBusiness_IDEmployee_ID(oG.ActiveBusiness.ActorID,
                                                                                         (int)
                                                                                         oActor.Row["RespEmployee_ID"]);
                    // The employee is not linked to the active business, so the first business
                    // found for that employee is taken; if there is none, the active business
                    // stays.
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
                    // The resolved business is written back into the row, so later logic sees
                    // RespBusiness_ID as set.
                    oActor.Row["RespBusiness_ID"] = businessID;
                }
                else
                {
                    LoadComboBox.LoadCboBusiness(ref this.frmPatient.cboBusiness, false, false);
                    this.frmPatient.cboBusiness.SelectedValue = oActor.Row["RespBusiness_ID"];
                }

                if (dsActor.Tables.Contains("PreLastName"))
                {
                    DataView preLastName = oActor.CreateChildView("PreLastName");
                    // Only entries with a null ChangeType or ChangeType 1 count as former last
                    // names.
                    preLastName.RowFilter = "ChangeType IS NULL OR ChangeType = 1";
                    if (preLastName.Count > 0)
                    {
                        // The newest entry comes first; PreLastNameID breaks ties between entries
                        // with the same RegDate.
                        preLastName.Sort = "RegDate DESC, PreLastNameID DESC"; 
                        DataRowView priorLastName = preLastName[0];
                        if (priorLastName["LastName"] != DBNull.Value)
                            this.frmPatient.txtFormerLastName2.Text = priorLastName["LastName"].ToString();
                    }
                }

                this.frmPatient.cmdChangeLastName.Enabled = false;
                // Changing the last name is only offered for a saved actor.
                if (oActor.Row["ActorID"] != DBNull.Value && (int)oActor.Row["ActorID"] != 0)
                {
                    this.frmPatient.cmdChangeLastName.Enabled = true;
                }

                //Checks if active employee is orthodontist and if there are any guardians to be seen
                SetGuardian();
                if (!OPUS.BusinessLogic.Const.General.IsRelease)
                    SetAdultGuardianship();
                // Must be cleared before SetEmployee, which returns early while loading.
                _loadingData = false;

                SetEmployee();
            }
            // Filling the form from the row is not a user edit, so the dirty flag is reset even
            // when no row is current.
            _dirty = false;
        }

        // PatientUIBase.cs, InitializeComponent: handlers waiting in PatientUIBase.7.Waiting.cs
        private void WaitingHandlers_InitializeComponent()
        {
            this.frmPatient.PrivilixUpdate_Click += cmdPrivilixUpdate_Click;
            this.frmPatient.InvoicingRefNo_Click += cmdInvoicingRefNo_Click;
            this.frmPatient.cmdChangeLastName.Click += cmdChangeLastName_Click;
        }

        public PatientUIBase(DataSet ds)
        {
            _setCustomerNo = true;
            Init(false);
            // Marks this card as created from an PRIVILIX person record.
            _patientFromPRIVILIX = true;
            activateMode = true;
            AddNewPatientFromPRIVILIX(ds);  
        }
    }
}

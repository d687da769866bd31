// Members moved unchanged from PatientUIBase.7.cs; they wait for what stands nowhere: LastNameChangeType (cmdChangeLastName_Click),
// frmInvoicingReferenceNumber (cmdInvoicingRefNo_Click), the register update UpdatePatientFromPRIVILIX (cmdPrivilixUpdate_Click,
// PatientUIBase.2.Waiting.cs).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using Rallavik.EPrescription.Finnish;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Components;
using OPUS.UI.General;
using OPUS.UI.Components;
using System.Linq;

namespace OPUS.UI.Main
{
	public partial class PatientUIBase : CustomerUIBase
    {
        private void cmdInvoicingRefNo_Click(object sender, EventArgs e)
        {
            bool newValsPresenet = true;
            string birthDate = "";
            string custNbr = "";

            if (frmPatient.opusSSN.DateIsValid())
            {
                DateTime dt = frmPatient.opusSSN.GetBirthDate();
                if (dt > DateTime.MinValue)
                    birthDate = dt.Year.ToString().Substring(2, 2) + dt.Month.ToString("00") + dt.Day.ToString("00");
            }
            if (birthDate.Length == 0)
            {
                newValsPresenet = false;
                UserMessage.ShowError(Properties.Resources.ResText_Warn_NoDateOfBirth);
                return;
            }

            #region Check customer number
            if (this.frmPatient.txtFirmBaseNo.TextLength > 0)
            {
                try
                {
                    int.Parse(this.frmPatient.txtFirmBaseNo.Text);
                }
                catch
                {
                    newValsPresenet = false;
                    UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_PatNoNotNumeric);
                    return;
                }

                custNbr = "00000000" + this.frmPatient.txtFirmBaseNo.Text;
                if (custNbr.Length > 8)
                {
                    custNbr = custNbr.Substring(custNbr.Length - 8, 8);
                }
            }
            else
            {
                newValsPresenet = false;
                UserMessage.ShowError(OPUS.UI.Main.Properties.Resources.ResText_Warn_NoCustomerNbr);
                return;
            }

            #endregion

            if (newValsPresenet)
            {
                frmInvoicingReferenceNumber frm = new frmInvoicingReferenceNumber(birthDate, custNbr);
                if ((!frm.IsDisposed) && (DialogResult.OK == frm.ShowDialog()))
                {
                    if (bmActor.Position >= 0)
                    {
                        DataRowView rv = (DataRowView)bmActor.Current;

                        if (rv.Row["InvoicingRefNo"] == DBNull.Value)
                        {
                            rv.Row["InvoicingRefNo"] = frm._refNo;
                            _dirty = true;
                        }
                    }
                }
            }
        }

		private void cmdChangeLastName_Click(object sender,EventArgs e)
		{
			if (!OkToChangeLastName())
			{
				return;
			}
            string actorNbr = "";
            string lastName = frmPatient.txtLastName.Text.Trim();
            short changeType = 0;
            OpusGlobal global = OpusGlobal.Instance();
            frmChangeLastName frm = new frmChangeLastName();
			try
			{
				if ((int)((DataRowView)bmActor.Current)["ActorID"] > 0 && frmPatient.txtPreLastName.Text.Trim() != "")
				{
                    foreach ( Control c in frm.Controls)
					{
						if (c is  FirstLetterUpperCaseTextBox)
						{
                            (c as  FirstLetterUpperCaseTextBox).UppercaseOff = true;
						}
					}
				}
			}
			catch(Exception ex)
			{
				// do nothing
			}
            if (frm.ShowDialog(ref actorNbr, ref changeType) == DialogResult.OK && dsActor.Tables.Contains("PreLastName"))
            {
                LastNameChangeType cType;
                if (changeType == 1)
                {
                    cType = LastNameChangeType.MarriedAnnual;
                }
                else
                {
                    cType = LastNameChangeType.MarriedAlways;
                }

                DataRow dr = dsActor.Tables["PreLastName"].NewRow();
                dr["Actor_ID"] = ((DataRowView)bmActor.Current)["ActorID"];
                dr["LastName"] = lastName;
                dr["ChangeType"] = (short)cType;
                dsActor.Tables["PreLastName"].Rows.Add(dr);

                DataSet dsm = global.MainWebService.SavePreLastName(dsActor.GetChanges());
                dsActor.Tables["PreLastName"].Merge(dsm.Tables["PreLastName"]);
                ((DataRowView)bmActor.Current)["LastName"] = actorNbr;
                dsActor.Tables["PreLastName"].AcceptChanges();

                Save();
            }
		}

		private void cmdPrivilixUpdate_Click(object sender,EventArgs e)
		{
			if (!_loadingData)
			{
				_dirty = true;
				if (bmActor.Position >= 0)
				{
					if(Convert.ToBoolean(((DataRowView)bmActor.Current)["PRIVILIXImport"])==false)
					{
						UpdatePatientFromPRIVILIX(_dsUpdatePasient);
					}
					else
					{
						UserMessage.ShowInformation("Pasient satt inaktiv til å oppdatere fra Folkeregisteret!");
					}
				}
			}
		}
    }
}

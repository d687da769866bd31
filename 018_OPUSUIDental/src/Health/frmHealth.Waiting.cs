// Members moved unchanged out of frmHealth's pieces: they wait for what stands nowhere. Left out of the build.
//  - GenerateNewMedication (from frmHealth.cs) and cmdAddMedication_Click (from frmHealth_CodedPartial.cs): the medicament
//    dialog frmMedicine stands nowhere.
//  - sign (from frmHealth.2.cs) and cmdSign_Click (from frmHealth_CodedPartial.cs): the signature's password check
//    032 OPUS.UI.Main.UIMain is left out of 032 (PasswordControler, frmPassword stand nowhere); OpusPWType.SignHealth
//    stands nowhere.
// Their designer wiring waits in frmHealth.Designer.Waiting.cs.
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Dental.Properties;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealth : frmBase
    {
		/// <summary>
		/// Generates a new medication
		/// </summary>
		public virtual void GenerateNewMedication()
		{
			try
			{
				var medicamentCboList = new List<CboItemOpus>();
				var removedMedicaments = new List<int>();
				var f = new frmMedicine(_dsHealth, ref medicamentCboList, ref removedMedicaments);

				if(f.ShowDialog() == DialogResult.OK)
				{
					// Add all the new Medicaments in the selectionList to the Health. (no effect on those that already
					// exist i the Health) 
					foreach(var medicament in medicamentCboList)
					{
						AddMedicamentToHealth(medicament.ID, medicament.DisplayedName);
					}

					// Removes all deleted Medicaments from the Health
					foreach(var medicament in removedMedicaments)
					{
						RemoveMedicamentFromHealth(medicament);
					}

					Fill_gridMedicaments(_selectedHealthID);

					// Save is turned on only when the DataSet holds pending changes. Confirming
					// the dialog with nothing added or removed leaves Save as it was.
					if(_dsHealth.HasChanges())
					{
						// Save buttom activated when the note changes
						buttonPanel.Save_Button.Enabled = true;
					}
				}
			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}

        /// <summary>
        /// Signs the health declaration
        /// </summary>
        private void sign(int healthID)
        {
            bool signHealthDeclaration = true;

            // In university mode only an employee who is not a student, and who is the logged-in
            // user's own employee, may sign.
            if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.University)
            {
                signHealthDeclaration = false;

                if (
                ((EmployeeBase)OpusGlobal.Instance().ActiveEmployee).EmployeeType != EmployeeType.Student
                && ((Actor)OpusGlobal.Instance().ActiveEmployee).ActorID == OpusGlobal.Instance().ActiveUser.Employee_ID)
                {
                    signHealthDeclaration = true;
                }
                else
                {
                    UserMessage.ShowInformation("Du har inte behörighet att signera");
                }
            }

            if (signHealthDeclaration)
            {
                if (GetHealthDocumentStatus(healthID) != HealthDocumentStatus.LockedSigned)
                {
                    //Ask for password
                    if (new UIMain().CheckPassword(OpusPWType.SignHealth, -1, "-1", -1, "-1"))
                    {
                        System.Data.DataRow healthRow = null;

                        //is the document existing?
                        healthRow = _dsHealth.Tables["Health"].Rows.Find(healthID);

                        if (healthRow != null)
                        {
                            //set signed and date
                            healthRow["SignDate"] = DateTime.Now;
                            healthRow["SignEmployee_ID"] = ((Actor)OpusGlobal.Instance().ActiveEmployee).ActorID;
                            healthRow["locked"] = true;

                            Save(true, true);
                        }
                        else
                        {
                            OpusGlobal.Instance().DentalWebService.SignHealth(healthID, ((Actor)OpusGlobal.Instance().ActiveEmployee).ActorID);
                            GetHealthByID(_patientID, chkShowDeleted.Checked);
                        }
                    }
                }
            }
        }

        private void cmdSign_Click(object sender, System.EventArgs e)
        {
            try
            {
                // Locked records may be signed as long as they are still unsigned. Every other
                // state only gets a warning.
                if (_state == HealthDocumentStatus.UnlockedUnsigned || _state == HealthDocumentStatus.LockedUnsigned) // allow signing of locked recores as well
                    sign(this._selectedHealthID);
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdAddMedication_Click(object sender, System.EventArgs e)
        {
            try
            {
                if (_state == HealthDocumentStatus.UnlockedUnsigned)
                {
                    GenerateNewMedication();

                    if (_dsHealth.HasChanges())
                        SetModified(true);
                }
                else
                    UserMessage.ShowWarning(Resources.frmHealth_ErrMsg2_Text.Replace("\\n", "\n"));
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}

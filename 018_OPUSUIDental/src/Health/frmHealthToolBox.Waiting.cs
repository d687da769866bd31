// Moved unchanged out of frmHealthToolBox.cs: they wait for the cave editor frmGenCave, which stands nowhere. Left out
// of the build; the wiring statement goes back into InitializeComponent as the handler joins.
using System;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental.Health
{
    public partial class frmHealthToolBox : OPUS.UI.General.frmBase
    {
        private void WaitingHandlers_InitializeComponent()
        {
            // frmHealthToolBox.cs line 186
            this.cmdEditCave.Click += new System.EventHandler(this.cmdEditCave_Click);
        }

        /// <summary>
        /// Edit the cave for a given health field (like "Diabetes")
        /// </summary>
        private void cmdEditCave_Click(object sender, System.EventArgs e)
        {
            frmGenCave frm = new frmGenCave();

            // If there are unsaved changes and the user answers No, the cave editor is not opened
            // at all.
            if (_healthDS.HasChanges()) //ask the user if he/she wishes to save the changes made before going
            {
                if (UserMessage.ShowWarningQuestion(this, Properties.Resources.frmHealth_ErrMsg4_Text.Replace("\\n", "\n")) == DialogResult.Yes)
                {
                    Save();
                    frm.ShowDialog(this);
                    // The dataset is fetched again after the cave dialog so that changes it made
                    // are picked up. The lists are not refilled here.
                    _healthDS = _opusGlb.DentalWebService.GetHealthByID(_patientID, false, false);
                }
            }
            else
            {
                frm.ShowDialog(this);
                _healthDS = _opusGlb.DentalWebService.GetHealthByID(_patientID, false, false);
            }
        }
    }
}

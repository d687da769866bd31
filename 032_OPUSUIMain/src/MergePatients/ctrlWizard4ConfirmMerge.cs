/*
 * Shows the confirm step of the merge wizard: the merged-in patients as a bulleted list, the
 * surviving patient, a warning and a confirmation check box. The wizard calls Init with the labels
 * before showing the page. The parent wizard's Next button is enabled only while the box is
 * checked, and this is rechecked on each check change and each time the page becomes visible.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using OPUS.UI.General.Wizard;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main.MergePatients
{
    public partial class ctrlWizard4ConfirmMerge : InteriorWizardPageSizable
    {
        public ctrlWizard4ConfirmMerge()
        {
            InitializeComponent();
            Translate();

            cbConfirm.CheckedChanged += (s, e) => UpdateNextButton();
            // Rechecked on becoming visible so that Next starts disabled after Init has cleared
            // the box.
            VisibleChanged += (s, e) => { if (Visible) UpdateNextButton(); };
        }

        public void Init(string primaryLabel, List<string> secondaryLabels)
        {
            var sb = new StringBuilder();
            foreach (string label in secondaryLabels)
                sb.AppendLine("• " + label);
            // TrimEnd drops the line break that AppendLine leaves after the last entry, and an
            // empty list gives an empty label.
            labelSecondaryList.Text = sb.ToString().TrimEnd();
            labelPrimaryPatient.Text = "• " + primaryLabel;
            // Clearing the box on every Init means the user has to confirm again each time the
            // page is reached.
            cbConfirm.Checked = false;
        }

        private void UpdateNextButton()
        {
            var wizardWindow = this.ParentForm as WizardFormSizable;
            // If the page is not hosted in a WizardFormSizable, the buttons are left as they are.
            if (wizardWindow == null)
                return;

            wizardWindow.SetWizardButtons(cbConfirm.Checked
                ? WizardButton.Back | WizardButton.Next | WizardButton.Cancel
                : WizardButton.Back | WizardButton.Cancel);
        }

        private void Translate()
        {
            labelTitle.Text = Resources.frmMergePatientsWizard_Page4ConfirmTitle;
            labelSubtitle.Text = Resources.frmMergePatientsWizard_Page4ConfirmSubtitle;
            labelHeader.Text = Resources.frmMergePatientsWizard_ConfirmMerge_Header;
            labelIntoPatient.Text = Resources.frmMergePatientsWizard_ConfirmMerge_IntoPatient;
            labelWarning.Text = Resources.frmMergePatientsWizard_ConfirmMerge_Warning;
            cbConfirm.Text = Resources.frmMergePatientsWizard_ConfirmMerge_Question;
        }
    }
}

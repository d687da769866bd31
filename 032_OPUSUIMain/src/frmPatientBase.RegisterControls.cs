// The card controls that PatientUIBase fills and reads (the register import and update, the save check, the record
// display, the adult guardianship view) and frmPatient's designer lacks (citizenship, residence permit, address
// protection, parental responsibility, adult guardianship, data-export reservation, SMS sales offers), in one group at the
// foot of panelOther, and the caption setters of the two guardian slots.
using System.Data;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    internal partial class frmPatientBase
    {
        /// <summary>
        /// These controls are created in InitializeRegisterControls, not by frmPatient's designer,
        /// so they stay null until that method has run.
        /// </summary>
        internal OpusCheckBox chkAcceptsSMSSalesOffers;
        internal OpusCheckBox chkReservedFromDataExport;
        internal OpusCheckBox chkCitizenship;
        internal OpusComboBox cboCountryCode2;
        internal UltraDateTimeEditor dtpCitizenshipValidFrom;
        internal UltraDateTimeEditor dtpCitizenshipValidTo;
        internal OpusCheckBox chkResidencePermit;
        internal UltraDateTimeEditor dtpResidencePermitValidFrom;
        internal UltraDateTimeEditor dtpResidencePermitValidTo;
        internal OpusComboBox cboAddressProtection;
        internal OpusTextBox txtParentalResponsibility;
        internal OpusGroupBox grpAdultGuardianship;
        internal OpusTextBox txtAdultGuardianshipReason;
        private OpusGroupBox grpRegister;
        /// <summary>
        /// SetGuardianRoleCaptions stores these so SetOmsorgspersonerCaptions can give a slot its
        /// role caption back; both stay null until SetGuardianRoleCaptions is first called.
        /// </summary>
        private string _slot1Caption, _slot2Caption;

        /// <summary>The parental responsibility code shown in txtParentalResponsibility (PatientUIBase.GetStringParentalResponsibilityType).</summary>
        internal int parentalResponsibilityType
        {
            // Reads the code the TextChanged handler stored in Tag; a Tag that is not an int, as
            // before the text first changes, gives 0.
            get { return txtParentalResponsibility.Tag is int ? (int)txtParentalResponsibility.Tag : 0; }
        }

        /// <summary>
        /// Must run after panelOther exists, since both groups are added to it. Both dock to its
        /// bottom, and docking follows reverse z-order: grpRegister, added last, takes the bottom
        /// edge, and grpAdultGuardianship, when visible, sits just above it.
        /// </summary>
        private void InitializeRegisterControls()
        {
            chkAcceptsSMSSalesOffers = new OpusCheckBox { Name = "chkAcceptsSMSSalesOffers", Text = "AcceptsSMSSalesOffers", AutoSize = true };
            chkReservedFromDataExport = new OpusCheckBox { Name = "chkReservedFromDataExport", Text = "ReservedFromDataExport", AutoSize = true };
            chkCitizenship = new OpusCheckBox { Name = "chkCitizenship", Text = "Citizenship", AutoSize = true };
            cboCountryCode2 = new OpusComboBox { Name = "cboCountryCode2", DropDownStyle = ComboBoxStyle.DropDownList };
            dtpCitizenshipValidFrom = new UltraDateTimeEditor { Name = "dtpCitizenshipValidFrom", Width = 100 };
            dtpCitizenshipValidTo = new UltraDateTimeEditor { Name = "dtpCitizenshipValidTo", Width = 100 };
            chkResidencePermit = new OpusCheckBox { Name = "chkResidencePermit", Text = OPUS.UI.General.Properties.Resources.ResText_ResidencePermit + ":", AutoSize = true };
            dtpResidencePermitValidFrom = new UltraDateTimeEditor { Name = "dtpResidencePermitValidFrom", Width = 100 };
            dtpResidencePermitValidTo = new UltraDateTimeEditor { Name = "dtpResidencePermitValidTo", Width = 100 };
            txtParentalResponsibility = new OpusTextBox { Name = "txtParentalResponsibility", ReadOnly = true, Width = 200 };
            // Keeps Tag in step with Text, so parentalResponsibilityType returns the code of the
            // text last shown, or 0 when no code's string matches; a read-only box still raises
            // TextChanged when code assigns its text.
            txtParentalResponsibility.TextChanged += (s, e) => txtParentalResponsibility.Tag = ParentalResponsibilityCode(txtParentalResponsibility.Text);

            // The protection levels of column AddressProtection (AddressProtection.HasAddressProtection: 2 and 3 protect).
            var levels = new DataTable();
            // The Value column is byte, so SelectedValue of cboAddressProtection is a boxed byte,
            // not an int.
            levels.Columns.Add("Value", typeof(byte));
            levels.Columns.Add("Text", typeof(string));
            // Four rows, levels 0 to 3: level 0 shows an empty entry, and level 2, for example,
            // shows GetAddressProtectionText() followed by " 2".
            for (byte level = 0; level <= 3; level++)
                levels.Rows.Add(level, level == 0 ? "" : OPUS.BusinessLogic.Helpers.AddressProtection.GetAddressProtectionText() + " " + level);
            // The initializer assigns in the order written, so DisplayMember and ValueMember are
            // set before DataSource binds the table.
            cboAddressProtection = new OpusComboBox { Name = "cboAddressProtection", DropDownStyle = ComboBoxStyle.DropDownList, DisplayMember = "Text", ValueMember = "Value", DataSource = levels };

            txtAdultGuardianshipReason = new OpusTextBox { Name = "txtAdultGuardianshipReason", Multiline = true, ReadOnly = true, Dock = DockStyle.Fill };
            // Hidden at start and switched by ShowAdultGuardianship; a hidden docked control takes
            // no space, so its 70 pixels go to the others.
            grpAdultGuardianship = new OpusGroupBox { Name = "grpAdultGuardianship", Text = Resources.frmPatient_AG_Section, Height = 70, Dock = DockStyle.Bottom, Visible = false };
            grpAdultGuardianship.Controls.Add(txtAdultGuardianshipReason);

            var flow = new FlowLayoutPanel { Dock = DockStyle.Fill };
            flow.Controls.AddRange(new Control[] { chkAcceptsSMSSalesOffers, chkReservedFromDataExport, chkCitizenship, cboCountryCode2,
                dtpCitizenshipValidFrom, dtpCitizenshipValidTo, chkResidencePermit, dtpResidencePermitValidFrom, dtpResidencePermitValidTo,
                cboAddressProtection, txtParentalResponsibility });
            grpRegister = new OpusGroupBox { Name = "grpRegister", Height = 110, Dock = DockStyle.Bottom };
            grpRegister.Controls.Add(flow);
            panelOther.Controls.Add(grpAdultGuardianship);
            panelOther.Controls.Add(grpRegister);
        }

        /// <summary>
        /// Tries codes 1 to 6 and returns the first whose GetStringParentalResponsibilityType text
        /// equals the given text, else 0. The length check keeps empty text at 0 even if some
        /// code's string is empty. For example, text equal to the string for code 4 gives 4.
        /// </summary>
        private static int ParentalResponsibilityCode(string text)
        {
            for (int code = 1; code <= 6; code++)
                if (text.Length > 0 && text == PatientUIBase.GetStringParentalResponsibilityType(code))
                    return code;
            return 0;
        }

        /// <summary>Captions of the two guardian slots from their parent roles (no role: the plain slot caption).</summary>
        internal void SetGuardianRoleCaptions(int? slot1ParentRole, int? slot2ParentRole)
        {
            // A role whose string is empty falls back to the slot's resource caption; either way a
            // colon is appended, and the result is also kept in _slot1Caption or _slot2Caption.
            string role1 = PatientUIBase.GetStringParentRole(slot1ParentRole), role2 = PatientUIBase.GetStringParentRole(slot2ParentRole);
            opusLabel5.Text = _slot1Caption = (role1.Length > 0 ? role1 : Resources.frmPatientBase_opusLabel5_Text) + ":";
            opusLabel6.Text = _slot2Caption = (role2.Length > 0 ? role2 : Resources.frmPatientBase_opusLabel6_Text) + ":";
        }

        /// <summary>A slot whose guardian is the patient's adult guardian is captioned so; the others keep their role caption.</summary>
        internal void SetOmsorgspersonerCaptions(bool slot1IsOmsorgsperson, bool slot2IsOmsorgsperson)
        {
            // ?? binds tighter than ?:, so an unflagged slot gets its saved role caption, or keeps
            // its current text if SetGuardianRoleCaptions has not run yet.
            opusLabel5.Text = slot1IsOmsorgsperson ? Resources.frmPatient_AG_SlotLabel + ":" : _slot1Caption ?? opusLabel5.Text;
            opusLabel6.Text = slot2IsOmsorgsperson ? Resources.frmPatient_AG_SlotLabel + ":" : _slot2Caption ?? opusLabel6.Text;
        }

        /// <summary>
        /// Only the group's visibility changes; the reason text inside it is left as it is.
        /// </summary>
        internal void ShowAdultGuardianship(bool show)
        {
            grpAdultGuardianship.Visible = show;
        }
    }
}

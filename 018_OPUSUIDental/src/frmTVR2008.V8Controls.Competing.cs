/*
 * Declares one text box and two combo boxes as private fields of the frmTVR2008 form.
 */
namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        // frmTVR2008.Designer.cs declares the same three controls.
        private OPUS.UI.General.OpusTextBox txtPreAssessmentReason;
        private OPUS.UI.General.OpusComboBox cboTreatmentLocation;
        private OPUS.UI.General.OpusComboBox cboProviderRole;
    }
}

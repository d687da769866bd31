namespace OPUS.UI.Dental
{
    public partial class frmTVR2008 : OPUS.UI.General.frmBase
    {
        // Moved unchanged out of frmTVR2008.4.2.cs ("Additions"): frmTVR2008.2.Designer.cs declares the same three controls.
        private OPUS.UI.General.OpusTextBox txtPreAssessmentReason;
        private OPUS.UI.General.OpusComboBox cboTreatmentLocation;
        private OPUS.UI.General.OpusComboBox cboProviderRole;
    }
}

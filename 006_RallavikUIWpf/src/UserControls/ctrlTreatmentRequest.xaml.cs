/*
 * Displays a treatment request in text boxes. The constructor fills the captions from localized
 * resources, DataBind binds each box's Text to a property of the request, and GUISetupReadOnly can
 * then lock all five boxes against editing.
 */
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    public partial class ctrlTreatmentRequest : Base.ctrlBase
    {
        public ctrlTreatmentRequest()
        {
            InitializeComponent();
            Translate();
        }

        private void Translate()
        {
            lblHealthHistory.Content = Properties.Resources.ctrlTreatmentRequest_lblHealthHistory;
            lblStatus.Content = Properties.Resources.ctrlTreatmentRequest_lblDiagnosis;
            lblDiagnosis.Content = Properties.Resources.ctrlTreatmentRequest_lblStatus;
            lblTreatmentNecessary.Content = Properties.Resources.ctrlTreatmentRequest_lblTreatmentNecessary;
            lblTreaterName.Content = Properties.Resources.ctrlTreatmentRequest_lblTreaterName;
            lblTreatmentRequest.Content = Properties.Resources.frmTreatmentRequest_Title;
        }

        internal void DataBind(OPUS.BusinessLogic.Entities.TreatmentRequest treatmentRequest)
        {
            // DataContext is set first so the path bindings below resolve against this request.
            // The paths are only looked up at runtime, so a path that matches no property leaves
            // its box empty instead of failing to compile.
            DataContext = treatmentRequest;
            txtHealthHistory.SetBinding(TextBox.TextProperty, "HealthHistory");
            txtStatus.SetBinding(TextBox.TextProperty, "Status");
            txtDiagnosis.SetBinding(TextBox.TextProperty, "Diagnosis");
            txtTreatmentNecessary.SetBinding(TextBox.TextProperty, "Treatment");
            txtTreaterName.SetBinding(TextBox.TextProperty, "Teacher");
        }

        /// <summary>
        /// Sets up the user controls controls to read only
        /// </summary>
        internal void GUISetupReadOnly()
        {
            // Only editing is blocked here; the bindings stay in place and the boxes still show
            // the request's values.
            txtHealthHistory.IsReadOnly = true;
            txtStatus.IsReadOnly = true;
            txtDiagnosis.IsReadOnly = true;
            txtTreatmentNecessary.IsReadOnly = true;
            txtTreaterName.IsReadOnly = true;
        }
    }

}

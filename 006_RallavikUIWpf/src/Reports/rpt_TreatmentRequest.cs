/*
 * Builds a printable ActiveReports document for a single treatment request. The constructor wraps
 * the request in a one-item list used as the data source, so the detail section prints once.
 * Sender and patient boxes read their values from bound fields, while the receiver boxes are
 * filled by hand in DataInitialize from the first original recipient. Translate runs after the
 * designer setup and replaces the designer's label texts with Swedish literals and resource
 * strings.
 */
namespace Rallavik.UI.Wpf.Reports
{
	/// <summary>
	/// Summary description for rpt_TreatmentRequest.
	/// </summary>
	public class rpt_TreatmentRequest : DataDynamics.ActiveReports.ActiveReport
	{
        /// <summary>
        /// Holds the request after the cast. DataInitialize reads the receiver details from it, not
        /// from the bound data.
        /// </summary>
        private OPUS.BusinessLogic.Entities.TreatmentRequest _tr { get; set; }
        /// <summary>
        /// A one-element list, so the bound DataField paths resolve against exactly one record.
        /// </summary>
        private System.Collections.Generic.List<OPUS.BusinessLogic.Entities.TreatmentRequest> items = new System.Collections.Generic.List<OPUS.BusinessLogic.Entities.TreatmentRequest>();

        /// <summary>
        /// Callers should pass a TreatmentRequest. For any other ExternalMessage the as-cast yields
        /// null, and that null is what goes into the list.
        /// </summary>
        public rpt_TreatmentRequest(OPUS.BusinessLogic.Entities.ExternalMessage tr)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
            this._tr = tr as OPUS.BusinessLogic.Entities.TreatmentRequest;
            this.items.Add(this._tr);
            // Binding a list rather than the bare object gives the report an enumerable source
            // with one row.
            DataSource = this.items;

            // Must follow InitializeComponent. The controls only exist after that call, and the
            // designer assigns its own English texts there, which Translate then overwrites.
            this.Translate();
		}

        private void Translate()
        {
            this.txtSenderHeader.Text = "Avsändare";
            this.txtPatientHeader.Text = "Patient";
            this.txtReceiverHeading.Text = "Mottagare";
            this.txtOrgNameDesc.Text = "Organisation";
            this.txtDepartment.Text = "Avd/företag";
            this.txtTreaterNameDesc.Text = "Behandlare";
            this.txtReceiverOrgNameDesc.Text = "Organisation";
            this.txtReceiverDept.Text = "Avd/företag";
            this.txtReceiverTreaterNameDesc.Text = "Behandlare";
            // The lines from here on take their captions from the application's resources instead
            // of Swedish literals.
            this.txtTreatmentRequest.Text = Rallavik.UI.Wpf.Properties.Resources.frmTreatmentRequest_Title;
            this.txtHealthHistory.Text = Rallavik.UI.Wpf.Properties.Resources.ctrlTreatmentRequest_lblHealthHistory;
            this.txtStatus.Text = Rallavik.UI.Wpf.Properties.Resources.ctrlTreatmentRequest_lblStatus;
            this.txtDiagnosis.Text = Rallavik.UI.Wpf.Properties.Resources.ctrlTreatmentRequest_lblDiagnosis;
            this.txtTreatment.Text = Rallavik.UI.Wpf.Properties.Resources.ctrlTreatmentRequest_lblTreatmentNecessary;
            // txtTeacher receives the treater-name label resource. Its bound partner reads the
            // "Teacher" field.
            this.txtTeacher.Text = Rallavik.UI.Wpf.Properties.Resources.ctrlTreatmentRequest_lblTreaterName;
        }

        private void rpt_TreatmentRequest_ReportStart(object sender, System.EventArgs e)
        {
            // Runs on ReportStart, before layout, so the right margin is zero for every page.
            this.PageSettings.Margins.Right = 0;
        }

        private void rpt_TreatmentRequest_DataInitialize(object sender, System.EventArgs e)
        {
            // Requires MessageOriginalRecipients to hold at least one entry. Only index 0 is
            // printed, and later recipients are ignored.
            this.txtReceiverOrganisation.Text = this._tr.MsgHeaderInfo.MessageOriginalRecipients[0].InstName;
            this.txtReceiverDepartment.Text = this._tr.MsgHeaderInfo.MessageOriginalRecipients[0].DepartmentName;
            this.txtReceiverTreater.Text = this._tr.MsgHeaderInfo.MessageOriginalRecipients[0].PersonName;
        }

        #region ActiveReports Designer generated code

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        private DataDynamics.ActiveReports.TextBox txtSenderOrganisation;
        private DataDynamics.ActiveReports.TextBox txtSenderDepartment;
        private DataDynamics.ActiveReports.TextBox txtSenderTreater;
        private DataDynamics.ActiveReports.TextBox txtPatientName;
        private DataDynamics.ActiveReports.TextBox txtOrgNameDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverHeading;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrganisation;
        private DataDynamics.ActiveReports.TextBox txtReceiverDepartment;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreater;
        private DataDynamics.ActiveReports.TextBox txtPatientSSN;
        private DataDynamics.ActiveReports.TextBox txtSenderHeader;
        private DataDynamics.ActiveReports.TextBox txtPatientHeader;
        private DataDynamics.ActiveReports.TextBox txtDepartment;
        private DataDynamics.ActiveReports.TextBox txtTreaterNameDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverDept;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreaterNameDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrgNameDesc;
        /// <summary>
        /// The *Bound boxes in the detail section print request fields. The unsuffixed boxes below
        /// are their bold captions.
        /// </summary>
        private DataDynamics.ActiveReports.TextBox txtHealthHistoryBound;
        private DataDynamics.ActiveReports.TextBox txtStatusBound;
        private DataDynamics.ActiveReports.TextBox txtDiagnosisBound;
        private DataDynamics.ActiveReports.TextBox txtTreatmentBound;
        private DataDynamics.ActiveReports.TextBox txtTeacherBound;
        private DataDynamics.ActiveReports.TextBox txtHealthHistory;
        private DataDynamics.ActiveReports.TextBox txtStatus;
        private DataDynamics.ActiveReports.TextBox txtDiagnosis;
        private DataDynamics.ActiveReports.TextBox txtTreatment;
        private DataDynamics.ActiveReports.TextBox txtTeacher;
        private DataDynamics.ActiveReports.TextBox txtTreatmentRequest;
        private DataDynamics.ActiveReports.Line line2;
        private DataDynamics.ActiveReports.Line line3;
        private DataDynamics.ActiveReports.Line line1;
        /// <summary>
        /// Creates every control, then places the header controls, the detail controls and an empty
        /// footer. It sets positions and sizes on 8.5 by 11 paper and hooks up ReportStart and
        /// DataInitialize. Each control's property setup is bracketed by BeginInit and EndInit.
        /// </summary>
        private void InitializeComponent()
        {
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rpt_TreatmentRequest));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.txtSenderOrganisation = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderDepartment = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderTreater = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientName = new DataDynamics.ActiveReports.TextBox();
            this.txtOrgNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverHeading = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrganisation = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverDepartment = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreater = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientSSN = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtDepartment = new DataDynamics.ActiveReports.TextBox();
            this.txtTreaterNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverDept = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreaterNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrgNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtHealthHistoryBound = new DataDynamics.ActiveReports.TextBox();
            this.txtStatusBound = new DataDynamics.ActiveReports.TextBox();
            this.txtDiagnosisBound = new DataDynamics.ActiveReports.TextBox();
            this.txtTreatmentBound = new DataDynamics.ActiveReports.TextBox();
            this.txtTeacherBound = new DataDynamics.ActiveReports.TextBox();
            this.txtHealthHistory = new DataDynamics.ActiveReports.TextBox();
            this.txtStatus = new DataDynamics.ActiveReports.TextBox();
            this.txtDiagnosis = new DataDynamics.ActiveReports.TextBox();
            this.txtTreatment = new DataDynamics.ActiveReports.TextBox();
            this.txtTeacher = new DataDynamics.ActiveReports.TextBox();
            this.txtTreatmentRequest = new DataDynamics.ActiveReports.TextBox();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrganisation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderDepartment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreater)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverHeading)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrganisation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverDepartment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreater)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDepartment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverDept)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHealthHistoryBound)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtStatusBound)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDiagnosisBound)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentBound)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTeacherBound)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHealthHistory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDiagnosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatment)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTeacher)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentRequest)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtSenderOrganisation,
            this.txtSenderDepartment,
            this.txtSenderTreater,
            this.txtPatientName,
            this.txtOrgNameDesc,
            this.txtReceiverHeading,
            this.txtReceiverOrganisation,
            this.txtReceiverDepartment,
            this.txtReceiverTreater,
            this.txtPatientSSN,
            this.txtSenderHeader,
            this.txtPatientHeader,
            this.txtDepartment,
            this.txtTreaterNameDesc,
            this.txtReceiverDept,
            this.txtReceiverTreaterNameDesc,
            this.txtReceiverOrgNameDesc,
            this.line2,
            this.line3});
            this.pageHeader.Height = 2.050445F;
            this.pageHeader.Name = "pageHeader";
            // 
            // txtSenderOrganisation
            // 
            this.txtSenderOrganisation.DataField = "Sender.InstName";
            this.txtSenderOrganisation.Height = 0.1875656F;
            this.txtSenderOrganisation.Left = 0.923F;
            this.txtSenderOrganisation.Name = "txtSenderOrganisation";
            this.txtSenderOrganisation.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtSenderOrganisation.Text = null;
            this.txtSenderOrganisation.Top = 0.429F;
            this.txtSenderOrganisation.Width = 2.083732F;
            // 
            // txtSenderDepartment
            // 
            this.txtSenderDepartment.DataField = "Sender.DepartmentName";
            this.txtSenderDepartment.Height = 0.1875656F;
            this.txtSenderDepartment.Left = 0.9229764F;
            this.txtSenderDepartment.Name = "txtSenderDepartment";
            this.txtSenderDepartment.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtSenderDepartment.Text = null;
            this.txtSenderDepartment.Top = 0.6167001F;
            this.txtSenderDepartment.Width = 2.083732F;
            // 
            // txtSenderTreater
            // 
            this.txtSenderTreater.DataField = "Sender.PersonName";
            this.txtSenderTreater.Height = 0.1875656F;
            this.txtSenderTreater.Left = 0.9232677F;
            this.txtSenderTreater.Name = "txtSenderTreater";
            this.txtSenderTreater.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtSenderTreater.Text = null;
            this.txtSenderTreater.Top = 0.7961656F;
            this.txtSenderTreater.Width = 2.083732F;
            // 
            // txtPatientName
            // 
            this.txtPatientName.DataField = "PatientName";
            this.txtPatientName.Height = 0.1875656F;
            this.txtPatientName.Left = 3.250268F;
            this.txtPatientName.Name = "txtPatientName";
            this.txtPatientName.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; text-align: left; ddo-char" +
    "-set: 0";
            this.txtPatientName.Text = null;
            this.txtPatientName.Top = 0.4201656F;
            this.txtPatientName.Width = 2.781F;
            // 
            // txtOrgNameDesc
            // 
            this.txtOrgNameDesc.Height = 0.1875656F;
            this.txtOrgNameDesc.Left = 0.1312676F;
            this.txtOrgNameDesc.Name = "txtOrgNameDesc";
            this.txtOrgNameDesc.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtOrgNameDesc.Text = "Organisation:";
            this.txtOrgNameDesc.Top = 0.4291656F;
            this.txtOrgNameDesc.Width = 0.7917324F;
            // 
            // txtReceiverHeading
            // 
            this.txtReceiverHeading.Height = 0.1875656F;
            this.txtReceiverHeading.Left = 0.1322676F;
            this.txtReceiverHeading.Name = "txtReceiverHeading";
            this.txtReceiverHeading.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtReceiverHeading.Text = "Receiver";
            this.txtReceiverHeading.Top = 1.143166F;
            this.txtReceiverHeading.Width = 2.876F;
            // 
            // txtReceiverOrganisation
            // 
            this.txtReceiverOrganisation.Height = 0.1875656F;
            this.txtReceiverOrganisation.Left = 0.924F;
            this.txtReceiverOrganisation.Name = "txtReceiverOrganisation";
            this.txtReceiverOrganisation.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverOrganisation.Text = null;
            this.txtReceiverOrganisation.Top = 1.383F;
            this.txtReceiverOrganisation.Width = 2.083732F;
            // 
            // txtReceiverDepartment
            // 
            this.txtReceiverDepartment.Height = 0.1875656F;
            this.txtReceiverDepartment.Left = 0.924F;
            this.txtReceiverDepartment.Name = "txtReceiverDepartment";
            this.txtReceiverDepartment.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverDepartment.Text = null;
            this.txtReceiverDepartment.Top = 1.57F;
            this.txtReceiverDepartment.Width = 2.083732F;
            // 
            // txtReceiverTreater
            // 
            this.txtReceiverTreater.Height = 0.1875656F;
            this.txtReceiverTreater.Left = 0.923945F;
            this.txtReceiverTreater.Name = "txtReceiverTreater";
            this.txtReceiverTreater.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverTreater.Text = null;
            this.txtReceiverTreater.Top = 1.757536F;
            this.txtReceiverTreater.Width = 2.083732F;
            // 
            // txtPatientSSN
            // 
            this.txtPatientSSN.DataField = "PatientSSN";
            this.txtPatientSSN.Height = 0.1875656F;
            this.txtPatientSSN.Left = 3.250268F;
            this.txtPatientSSN.Name = "txtPatientSSN";
            this.txtPatientSSN.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; text-align: left; ddo-char" +
    "-set: 0";
            this.txtPatientSSN.Text = null;
            this.txtPatientSSN.Top = 0.6081656F;
            this.txtPatientSSN.Width = 2.781212F;
            // 
            // txtSenderHeader
            // 
            this.txtSenderHeader.Height = 0.1875656F;
            this.txtSenderHeader.Left = 0.12F;
            this.txtSenderHeader.Name = "txtSenderHeader";
            this.txtSenderHeader.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtSenderHeader.Text = "Sender";
            this.txtSenderHeader.Top = 0.1722915F;
            this.txtSenderHeader.Width = 2.887F;
            // 
            // txtPatientHeader
            // 
            this.txtPatientHeader.Height = 0.1875656F;
            this.txtPatientHeader.Left = 3.25F;
            this.txtPatientHeader.Name = "txtPatientHeader";
            this.txtPatientHeader.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: bold; text-align: left; " +
    "ddo-char-set: 0";
            this.txtPatientHeader.Text = "Patient";
            this.txtPatientHeader.Top = 0.172F;
            this.txtPatientHeader.Width = 2.781F;
            // 
            // txtDepartment
            // 
            this.txtDepartment.Height = 0.1875656F;
            this.txtDepartment.Left = 0.131F;
            this.txtDepartment.Name = "txtDepartment";
            this.txtDepartment.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtDepartment.Text = "Department:";
            this.txtDepartment.Top = 0.617F;
            this.txtDepartment.Width = 0.7919764F;
            // 
            // txtTreaterNameDesc
            // 
            this.txtTreaterNameDesc.Height = 0.1875656F;
            this.txtTreaterNameDesc.Left = 0.1322676F;
            this.txtTreaterNameDesc.Name = "txtTreaterNameDesc";
            this.txtTreaterNameDesc.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTreaterNameDesc.Text = "Treater:";
            this.txtTreaterNameDesc.Top = 0.7966309F;
            this.txtTreaterNameDesc.Width = 0.7910001F;
            // 
            // txtReceiverDept
            // 
            this.txtReceiverDept.Height = 0.1875656F;
            this.txtReceiverDept.Left = 0.132055F;
            this.txtReceiverDept.Name = "txtReceiverDept";
            this.txtReceiverDept.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverDept.Text = "Department:";
            this.txtReceiverDept.Top = 1.569999F;
            this.txtReceiverDept.Width = 0.792F;
            // 
            // txtReceiverTreaterNameDesc
            // 
            this.txtReceiverTreaterNameDesc.Height = 0.1875656F;
            this.txtReceiverTreaterNameDesc.Left = 0.132F;
            this.txtReceiverTreaterNameDesc.Name = "txtReceiverTreaterNameDesc";
            this.txtReceiverTreaterNameDesc.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverTreaterNameDesc.Text = "Treater:";
            this.txtReceiverTreaterNameDesc.Top = 1.758F;
            this.txtReceiverTreaterNameDesc.Width = 0.792F;
            // 
            // txtReceiverOrgNameDesc
            // 
            this.txtReceiverOrgNameDesc.Height = 0.1875656F;
            this.txtReceiverOrgNameDesc.Left = 0.1322439F;
            this.txtReceiverOrgNameDesc.Name = "txtReceiverOrgNameDesc";
            this.txtReceiverOrgNameDesc.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtReceiverOrgNameDesc.Text = "Organisation:";
            this.txtReceiverOrgNameDesc.Top = 1.38264F;
            this.txtReceiverOrgNameDesc.Width = 0.791811F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 0.12F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0.379F;
            this.line2.Width = 6F;
            this.line2.X1 = 0.12F;
            this.line2.X2 = 6.12F;
            this.line2.Y1 = 0.379F;
            this.line2.Y2 = 0.379F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 0.12F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 1.332F;
            this.line3.Width = 6F;
            this.line3.X1 = 0.12F;
            this.line3.X2 = 6.12F;
            this.line3.Y1 = 1.332F;
            this.line3.Y2 = 1.332F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtHealthHistoryBound,
            this.txtStatusBound,
            this.txtDiagnosisBound,
            this.txtTreatmentBound,
            this.txtTeacherBound,
            this.txtHealthHistory,
            this.txtStatus,
            this.txtDiagnosis,
            this.txtTreatment,
            this.txtTeacher,
            this.txtTreatmentRequest,
            this.line1});
            this.detail.Height = 3.379566F;
            this.detail.Name = "detail";
            // 
            // txtHealthHistoryBound
            // 
            this.txtHealthHistoryBound.DataField = "HealthHistory";
            this.txtHealthHistoryBound.Height = 0.1875656F;
            this.txtHealthHistoryBound.Left = 0.131F;
            this.txtHealthHistoryBound.Name = "txtHealthHistoryBound";
            this.txtHealthHistoryBound.Text = null;
            this.txtHealthHistoryBound.Top = 0.7399995F;
            this.txtHealthHistoryBound.Width = 5.9F;
            // 
            // txtStatusBound
            // 
            this.txtStatusBound.DataField = "Status";
            this.txtStatusBound.Height = 0.1875656F;
            this.txtStatusBound.Left = 0.131F;
            this.txtStatusBound.Name = "txtStatusBound";
            this.txtStatusBound.Text = null;
            this.txtStatusBound.Top = 1.32F;
            this.txtStatusBound.Width = 5.9F;
            // 
            // txtDiagnosisBound
            // 
            this.txtDiagnosisBound.DataField = "Diagnosis";
            this.txtDiagnosisBound.Height = 0.1875656F;
            this.txtDiagnosisBound.Left = 0.131F;
            this.txtDiagnosisBound.Name = "txtDiagnosisBound";
            this.txtDiagnosisBound.Text = null;
            this.txtDiagnosisBound.Top = 1.861F;
            this.txtDiagnosisBound.Width = 5.9F;
            // 
            // txtTreatmentBound
            // 
            this.txtTreatmentBound.DataField = "Treatment";
            this.txtTreatmentBound.Height = 0.1875656F;
            this.txtTreatmentBound.Left = 0.131F;
            this.txtTreatmentBound.Name = "txtTreatmentBound";
            this.txtTreatmentBound.Text = null;
            this.txtTreatmentBound.Top = 2.421869F;
            this.txtTreatmentBound.Width = 5.9F;
            // 
            // txtTeacherBound
            // 
            this.txtTeacherBound.DataField = "Teacher";
            this.txtTeacherBound.Height = 0.1875656F;
            this.txtTeacherBound.Left = 0.131F;
            this.txtTeacherBound.Name = "txtTeacherBound";
            this.txtTeacherBound.Text = null;
            this.txtTeacherBound.Top = 2.992F;
            this.txtTeacherBound.Width = 5.9F;
            // 
            // txtHealthHistory
            // 
            this.txtHealthHistory.Height = 0.1875656F;
            this.txtHealthHistory.Left = 0.12F;
            this.txtHealthHistory.Name = "txtHealthHistory";
            this.txtHealthHistory.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtHealthHistory.Text = "Health history";
            this.txtHealthHistory.Top = 0.5099995F;
            this.txtHealthHistory.Width = 1.01F;
            // 
            // txtStatus
            // 
            this.txtStatus.Height = 0.1875656F;
            this.txtStatus.Left = 0.1309999F;
            this.txtStatus.Name = "txtStatus";
            this.txtStatus.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtStatus.Text = "Status";
            this.txtStatus.Top = 1.082F;
            this.txtStatus.Width = 1.01F;
            // 
            // txtDiagnosis
            // 
            this.txtDiagnosis.Height = 0.1875656F;
            this.txtDiagnosis.Left = 0.131F;
            this.txtDiagnosis.Name = "txtDiagnosis";
            this.txtDiagnosis.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtDiagnosis.Text = "Diagnosis";
            this.txtDiagnosis.Top = 1.633F;
            this.txtDiagnosis.Width = 1.01F;
            // 
            // txtTreatment
            // 
            this.txtTreatment.Height = 0.1875656F;
            this.txtTreatment.Left = 0.12F;
            this.txtTreatment.Name = "txtTreatment";
            this.txtTreatment.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtTreatment.Text = "Treatment";
            this.txtTreatment.Top = 2.184F;
            this.txtTreatment.Width = 1.01F;
            // 
            // txtTeacher
            // 
            this.txtTeacher.Height = 0.1875656F;
            this.txtTeacher.Left = 0.131F;
            this.txtTeacher.Name = "txtTeacher";
            this.txtTeacher.Style = "font-size: 9pt; font-weight: bold; ddo-char-set: 0";
            this.txtTeacher.Text = "Teacher";
            this.txtTeacher.Top = 2.754F;
            this.txtTeacher.Width = 1.01F;
            // 
            // txtTreatmentRequest
            // 
            this.txtTreatmentRequest.Height = 0.1875656F;
            this.txtTreatmentRequest.Left = 0.12F;
            this.txtTreatmentRequest.Name = "txtTreatmentRequest";
            this.txtTreatmentRequest.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtTreatmentRequest.Text = "Treatment Request";
            this.txtTreatmentRequest.Top = 0.129F;
            this.txtTreatmentRequest.Width = 1.875F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 0.12F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 0.352F;
            this.line1.Width = 6F;
            this.line1.X1 = 0.12F;
            this.line1.X2 = 6.12F;
            this.line1.Y1 = 0.352F;
            this.line1.Y2 = 0.352F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // rpt_TreatmentRequest
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 6.460451F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" +
            "nt-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: it" +
            "alic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rpt_TreatmentRequest_ReportStart);
            this.DataInitialize += new System.EventHandler(rpt_TreatmentRequest_DataInitialize);
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrganisation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderDepartment)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreater)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverHeading)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrganisation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverDepartment)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreater)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDepartment)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverDept)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHealthHistoryBound)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtStatusBound)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDiagnosisBound)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentBound)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTeacherBound)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHealthHistory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDiagnosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatment)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTeacher)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentRequest)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion
    }
}

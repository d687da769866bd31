/*
 * Lays out a landscape ActiveReports report of deviation statistics for individual patients, with
 * rows taken from the patient data table of a DeviationStatistics object. Each constructor calls
 * InitializeComponent first, then stores the statistics object, then calls Init. Init binds the
 * data source, fills the captions through Translate and sets page orientation and margins.
 * Translate reads both the stored statistics and the designer labels, so it can only run once both
 * exist. Most captions come from localized resource strings, but the date range and the filter
 * text come from the statistics object.
 */
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
namespace Rallavik.UI.Wpf.Reports
{
	public partial class rptDeviationStatisticsIndividual : ActiveReport
	{
		/// <summary>
		/// The statistics object that Init and Translate read. Each constructor assigns it once
		/// before Init, and a null value would make Init throw when it reads PatientDataTable.
		/// </summary>
		private OPUS.BusinessLogic.Entities.DeviationStatistics devPat { get; set; }

        /// <summary>
        /// Takes statistics the caller has already built, so no reload happens here and the report
        /// shows exactly the state of the passed object.
        /// </summary>
        public rptDeviationStatisticsIndividual(OPUS.BusinessLogic.Entities.DeviationStatistics pdevPat)
		{
			// Runs before Init because Translate sets text on the labels this designer call sets
			// up, and setting them earlier would touch unassigned fields.
			InitializeComponent();
            // Must be assigned before Init, which dereferences it straight away.
            devPat = pdevPat;
            Init();
        }

        /// <summary>
        /// Setup shared by both constructors, in three steps: bind the rows, set the captions, then
        /// the page layout. Putting Translate before the data binding has no effect on the result,
        /// because Translate only writes label text.
        /// </summary>
        private void Init()
        {
            // The detail section repeats once for each row of this table, so an empty table
            // produces only the header and footer.
            this.DataSource = devPat.PatientDataTable;
            Translate();
            
            // Landscape gives the long row of deviation columns the wider side of the page.
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            
            // Set Margins
            this.PageSettings.Margins.Left = .5f;
            this.PageSettings.Margins.Right = .5f;
            this.PageSettings.Margins.Top = .5f;
            this.PageSettings.Margins.Bottom = .5f;
        }

        /// <summary>
        /// Builds the statistics from an export id instead of taking a ready object. Any exception
        /// thrown by that constructor leaves this report unfinished, because Init never runs.
        /// </summary>
        public rptDeviationStatisticsIndividual(int DeviationExportID)
        {
            InitializeComponent();
            // The loaded object is kept only in devPat. Init and Translate read it from there,
            // just as they do in the other constructor.
            devPat = new OPUS.BusinessLogic.Entities.DeviationStatistics(DeviationExportID);
            Init();
        }

        /// <summary>
        /// Sets every caption in one pass. The category headers use resource strings, so they
        /// follow the current UI culture, while the date range and filter label are filled from the
        /// data.
        /// </summary>
        private void Translate()
        {
            lblDeviationReport.Text = Properties.Resources.Deviation_HeaderIndividualData;
            lblDateIntervall.Text = Properties.Resources.Deviation_lblDateIntervall;
            lblPatientCustomerNo.Text = Properties.Resources.Deviation_lblCustomerNo;
            lblPatientPersonalNo.Text = Properties.Resources.Deviation_lblBirthDate;
            lblPatientName.Text = Properties.Resources.Deviation_lblPatientName;
            // Shows the day before ToDate as the end, so an end bound stored as the day after the
            // period prints as the period's last day. ToShortDateString formats both dates by the
            // current culture.
            txtDateIntervall.Text = devPat.FromDate.ToShortDateString() + " - " + devPat.ToDate.AddDays(-1).ToShortDateString();
            // This label holds the filter text taken from the data, not a resource caption. The
            // txtEmployeeBusinessEnterprise field is left as the designer set it.
            lblEmployeeBusinessEnterprise.Text = devPat.SelectedFilter;
            // Sets lblFillingDroppedFracture, the label declared near the end of the field list,
            // not lblFillingDroppedFractured.
            lblFillingDroppedFracture.Text = Properties.Resources.Deviation_FillingDroppedFractured;
            lblFillingHypersensibilityPercussion.Text = Properties.Resources.Deviation_FillingHypersensibilityPercussion;
            lblFillingGrinding.Text = Properties.Resources.Deviation_FillingGrinding;
            lblFillingRemake.Text = Properties.Resources.Deviation_FillingRemake;
            lblProstheticsImpression.Text = Properties.Resources.Deviation_ProstheticsImpression;
            lblProstheticsScan.Text = Properties.Resources.Deviation_ProstheticsScan;
            lblProstheticsFracture.Text = Properties.Resources.Deviation_ProstheticsFracture;
            lblProstheticsHypersensibilityPercussion.Text = Properties.Resources.Deviation_ProstheticsHypersensibilityPercussion;
            lblProstheticsDeliveryDentalLab.Text = Properties.Resources.Deviation_ProstheticsDentalLab;
            lblProstheticsFitting.Text = Properties.Resources.Deviation_ProstheticsFitting;
            lblProstheticsProvisorium.Text = Properties.Resources.Deviation_ProstheticsProvisorium;
            lblEndodonticsInstrumentFracture.Text = Properties.Resources.Deviation_EndodonticsInstrumentFracture;
            lblEndodonticsPerforation.Text = Properties.Resources.Deviation_EndodonticsPerforation;
            lblEndodonticsCrownRootFracture.Text = Properties.Resources.Deviation_EndodonticsCrownRootFracture;
            lblEndodonticsProvisoriumDislodged.Text = Properties.Resources.Deviation_EndodonticsProvisoriumDislodged;
            lblEndodonticsShortRootfilling.Text = Properties.Resources.Deviation_EndodonticsShortRootFilling;
            lblEndodonticsRootFillingExcess.Text = Properties.Resources.Deviation_EndodonticsRootFillingExcess;
            lblEndodonticsSymptomatic.Text = Properties.Resources.Deviation_EndodonticsSymptomatic;
            lblSurgeryPostOpSymptom.Text = Properties.Resources.Deviation_SurgeryPostOpSymptom;
            lblSurgeryParesthesia.Text = Properties.Resources.Deviation_SurgeryParesthesia;
            lblXrayLostRadiograph.Text = Properties.Resources.Deviation_XRayLostRadiograph;
            lblXrayIo.Text = Properties.Resources.Deviation_XRayIO;
            lblXrayOpg.Text = Properties.Resources.Deviation_XRayOPG;
            lblXrayCbct.Text = Properties.Resources.Deviation_XRayCBCT;
            lblOrthodonticsCaries.Text = Properties.Resources.Deviation_OrthodonticsCaries;
            lblOrthodonticsPulpaNecrosis.Text = Properties.Resources.Deviation_OrthodonticsPulpaNecrosis;
            lblOrthodonticsRootResorption.Text = Properties.Resources.Deviation_OrthodonticsRootResorption;
            lblPedodontics.Text = Properties.Resources.Deviation_Pedodontics;
            lblItBackUp.Text = Properties.Resources.Deviation_ITBackUp;
            lblItInfringementPrivacy.Text = Properties.Resources.Deviation_ITInfringementPrivacy;
            lblItSystemOutOfOrder.Text = Properties.Resources.Deviation_ITSystemOutOfOrder;
            lblCustomercareNew.Text = Properties.Resources.Deviation_CustomerCareNew;
            lblCustomercareAudit.Text = Properties.Resources.Deviation_CustomerCareAudit;
            lblCustomercareCalculations.Text = Properties.Resources.Deviation_CustomerCareCalculations;
            lblCustomercareDissatisfaction.Text = Properties.Resources.Deviation_CustomerCareDissatisfaction;
            // The captions end with the catch-all Other category, matching the order of the label
            // fields below.
            lblOther.Text = Properties.Resources.Deviation_lblOther;          
        }

		#region ActiveReports Designer generated code

		#region ActiveReports Designer generated fields
		/// <summary>
		/// Header and footer sections each appear once per report, around the repeated detail rows.
		/// </summary>
		private ReportHeader reportHeader;
		private ReportFooter reportFooter;
		/// <summary>
		/// The lbl fields hold fixed captions. Translate sets most of them, but the lblSum fields
		/// are not touched here.
		/// </summary>
		private Label lblDeviationReport;
		private Label lblDateIntervall;
		private Label txtDateIntervall;
		private Label lblEmployeeBusinessEnterprise;
		private Label txtEmployeeBusinessEnterprise;
		private Label lblPatientCustomerNo;
		private Label lblPatientPersonalNo;
		private Label lblPatientName;
		private Label lblFillingDroppedFractured;
		private Label lblFillingHypersensibilityPercussion;
		private Label lblFillingGrinding;
		private Label lblFillingRemake;
		private Label lblProstheticsImpression;
		private Label lblProstheticsScan;
		private Label lblProstheticsFracture;
		private Label lblProstheticsHypersensibilityPercussion;
		private Label lblProstheticsDeliveryDentalLab;
		private Label lblProstheticsFitting;
		private Label lblProstheticsProvisorium;
		private Label lblEndodonticsInstrumentFracture;
		private Label lblEndodonticsPerforation;
		private Label lblEndodonticsCrownRootFracture;
		private Label lblEndodonticsProvisoriumDislodged;
		private Label lblEndodonticsShortRootfilling;
		private Label lblEndodonticsRootFillingExcess;
		private Label lblEndodonticsSymptomatic;
		private Label lblSurgeryPostOpSymptom;
		private Label lblSurgeryParesthesia;
		private Label lblXrayLostRadiograph;
		private Label lblXrayIo;
		private Label lblXrayOpg;
		private Label lblXrayCbct;
		private Label lblOrthodonticsCaries;
		private Label lblOrthodonticsPulpaNecrosis;
		private Label lblOrthodonticsRootResorption;
		private Label lblPedodontics;
		private Label lblItBackUp;
		private Label lblItInfringementPrivacy;
		private Label lblItSystemOutOfOrder;
		private Label lblCustomercareNew;
		private Label lblCustomercareAudit;
		private Label lblCustomercareCalculations;
		private Label lblCustomercareDissatisfaction;
		private Label lblOther;
	
		/// <summary>
		/// The txt fields are the per-row value cells next to the captions. Except for
		/// txtDateIntervall, no code in this class writes to them, so their content comes from the
		/// settings InitializeComponent gives them.
		/// </summary>
		private Label txtPatientCustomerNo;
		private Label txtPatientPersonalNo;
		private Label txtPatientName;
		private Label txtFillingDroppedFractured;
		private Label txtFillingHypersensibilityPercussion;
		private Label txtFillingGrinding;
		private Label txtFillingRemake;
		private Label txtProstheticsImpression;
		private Label txtProstheticsScan;
		private Label txtProstheticsFracture;
		private Label txtProstheticsHypersensibilityPercussion;
		private Label txtProstheticsDeliveryDentalLab;
		private Label txtProstheticsFitting;
		private Label txtProstheticsProvisorium;
		private Label txtEndodonticsInstrumentFracture;
		private Label txtEndodonticsPerforation;
		private Label txtEndodonticsCrownRootFracture;

		private Label txtEndodonticsShortRootfilling;
		private Label txtEndodonticsRootFillingExcess;
		private Label txtEndodonticsSymptomatic;
		private Label txtSurgeryPostOpSymptom;
		private Label txtSurgeryParesthesia;
		private Label txtXrayLostRadiograph;
		private Label txtXrayIo;
		private Label txtXrayOpg;
		private Label txtXrayCbct;
		private Label txtOrthodonticsPulpaNecrosis;
		private Label txtOrthodonticsRootResorption;
		private Label txtItBackUp;
		private Label txtItInfringementPrivacy;
		private Label txtItSystemOutOfOrder;
		private Label txtCustomercareNew;
		private Label txtCustomercareAudit;
		private Label txtCustomercareCalculations;
		private Label txtCustomercareDissatisfaction;
		private Label txtOther;

		/// <summary>
		/// Translate leaves these labels alone, so they show whatever InitializeComponent sets on
		/// them.
		/// </summary>
		private Label lblSumPatientCustomerNo;
		private Label lblSumPatientPersonalNo;
		private Label lblSumPatientName;
		private Label lblSumFillingDroppedFractured;
		private Label lblSumFillingHypersensibilityPercussion;
		private Label lblSumFillingGrinding;
		private Label lblSumFillingRemake;
		private Label lblSumProstheticsImpression;
		private Label lblSumProstheticsScan;
		private Label lblSumProstheticsFracture;
		private Label lblSumProstheticsHypersensibilityPercussion;
		private Label lblSumProstheticsDeliveryDentalLab;
		private Label lblSumProstheticsFitting;
		/// <summary>
		/// Declared among the lblSum labels but belongs to the row value cells, next to the
		/// matching lblSumEndodonticsProvisoriumDislodged.
		/// </summary>
		private Label txtEndodonticsProvisoriumDislodged;
		private Label lblSumProstheticsProvisorium;
		private Label lblSumEndodonticsInstrumentFracture;
		private Label lblSumEndodonticsPerforation;
		private Label lblSumEndodonticsCrownRootFracture;
		private Label lblSumEndodonticsProvisoriumDislodged;
		private Label lblSumEndodonticsShortRootfilling;
		private Label lblSumEndodonticsRootFillingExcess;
		private Label lblSumEndodonticsSymptomatic;
		private Label lblSumSurgeryPostOpSymptom;
		private Label lblSumSurgeryParesthesia;
		private Label lblSumXrayLostRadiograph;
		private Label lblSumXrayIo;
		private Label lblSumXrayOpg;
		private Label lblSumXrayCbct;
		private Label lblSumOrthodonticsCaries;
		private Label lblSumOrthodonticsPulpaNecrosis;
		private Label lblSumOrthodonticsRootResorption;
		private Label lblSumPedodontics;
		private Label lblSumItBackUp;
		private Label lblSumItInfringementPrivacy;
		private Label lblSumItSystemOutOfOrder;
		private Label lblSumCustomercareNew;
		private Label lblSumCustomercareAudit;
		private Label lblSumCustomercareCalculations;
		private Label lblSumCustomercareDissatisfaction;
		private Label lblSumOther;
		/// <summary>
		/// These two value cells and the caption below them sit outside their groups in the field
		/// order, but they are used like the others.
		/// </summary>
		private Label txtOrthodonticsCaries;
		private Label txtPedodontics;
		private Label lblFillingDroppedFracture;
		/// <summary>
		/// The band that ActiveReports repeats for each row of the DataSource table.
		/// </summary>
		private Detail detail;

		#endregion
	
		#region ActiveReport.Designer 

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing) 
		{
			// No resources of its own are released here, so disposal is left entirely to the
			// ActiveReport base class.
			base.Dispose(disposing);
		}
		#endregion

		#endregion
	}
}

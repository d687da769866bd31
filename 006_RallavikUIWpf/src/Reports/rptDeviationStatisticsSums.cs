/*
 * Builds a one-page printable summary of deviation counts from a single DeviationStatistics
 * entity: a header with title, date range and filter text, then a two-column table of label and
 * count per category. The constructor runs in a fixed order. InitializeComponent creates and
 * positions every Label with English design-time text. The entity is stored, Translate swaps in
 * resource strings and fills the header from the entity, and FillDetails writes each total into
 * its value cell. Translate and FillDetails both read devStat, so it must be assigned before
 * either runs. Everything is placed at fixed inch coordinates rather than bound to a data source.
 */
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using Rallavik.UI.Wpf.Properties;
using System.Collections.Generic;
using System.ComponentModel;

namespace Rallavik.UI.Wpf.Reports
{
    /// <summary>
    /// An ActiveReports report with MasterReport set to false, laid out for A4 portrait with a
    /// print width of 7.115 inches.
    /// </summary>
    public class rptDeviationStatisticsSums : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Holds the entity for the report's lifetime. Translate and FillDetails both read it, so a
        /// null argument makes Translate throw a NullReferenceException on its first FromDate
        /// access.
        /// </summary>
        private OPUS.BusinessLogic.Entities.DeviationStatistics devStat { get; set; }

        public rptDeviationStatisticsSums(OPUS.BusinessLogic.Entities.DeviationStatistics sdevStat)
            : base()
        {
            // Must run first, because it creates the Label instances that Translate and
            // FillDetails assign to; before it runs those fields are null.
            InitializeComponent();
            devStat = sdevStat;
            // Half-inch margins on each side leave 8.267716 - 1.0 = 7.27 inches of A4 width, which
            // holds the 7.115-inch PrintWidth set by the designer.
            PageSettings.Margins.Left = 0.5f;
            PageSettings.Margins.Right = 0.5f;
            PageSettings.Margins.Top = 0.5f;
            PageSettings.Margins.Bottom = 0.5f;
            PageSettings.Orientation = PageOrientation.Portrait;
            // Translate writes the lbl* controls and txtDateIntervall, while FillDetails writes
            // only the other txt* value cells. Their relative order therefore does not matter, but
            // both need devStat and the created controls.
            Translate();
            FillDetails();
        }

        /// <summary>
        /// Copies precomputed totals from the entity into the value column; nothing is summed here.
        /// Each value goes through ToString, so number formatting follows the current culture. The
        /// empty design-time Text of each of the 35 value cells is replaced.
        /// </summary>
        private void FillDetails()
        {
            txtFillingDroppedFractured.Text = devStat.TotalFillingDroppedFractured.ToString();
            txtFillingHypersensibilityPercussion.Text = devStat.TotalFillingHypersensibilityPercussion.ToString();
            txtFillingGrinding.Text = devStat.TotalFillingGrinding.ToString();
            txtFillingRemake.Text = devStat.TotalFillingRemake.ToString();

            txtProstheticsImpression.Text = devStat.TotalProstheticsImpression.ToString();
            txtProstheticsScan.Text = devStat.TotalProstheticsScan.ToString();
            txtProstheticsFracture.Text = devStat.TotalProstheticsFracture.ToString();
            txtProstheticsHypersensibilityPercussion.Text = devStat.TotalProstheticsHypersensibilityPercussion.ToString();
            txtProstheticsDeliveryDentalLab.Text = devStat.TotalProstheticsDeliveryDentalLab.ToString();
            txtProstheticsFitting.Text = devStat.TotalProstheticsFitting.ToString();
            txtProstheticsProvisorium.Text = devStat.TotalProstheticsProvisorium.ToString();

            txtEndodonticsInstrumentFracture.Text = devStat.TotalEndodonticsInstrumentFracture.ToString();
            txtEndodonticsPerforation.Text = devStat.TotalEndodonticsPerforation.ToString();
            txtEndodonticsCrownRootFracture.Text = devStat.TotalEndodonticsCrownRootFracture.ToString();
            txtEndodonticsProvisoriumDislodged.Text = devStat.TotalEndodonticsProvisoriumDislodged.ToString();
            txtEndodonticsShortRootfilling.Text = devStat.TotalEndodonticsShortRootfilling.ToString();
            txtEndodonticsRootFillingExcess.Text = devStat.TotalEndodonticsRootFillingExcess.ToString();
            txtEndodonticsSymptomatic.Text = devStat.TotalEndodonticsSymptomatic.ToString();

            txtSurgeryPostOpSymptom.Text = devStat.TotalSurgeryPostOpSymptom.ToString();
            txtSurgeryParesthesia.Text = devStat.TotalSurgeryParesthesia.ToString();

            txtXrayLostRadiograph.Text = devStat.TotalXrayLostRadiograph.ToString();
            txtXrayIo.Text = devStat.TotalXrayIo.ToString();
            txtXrayOpg.Text = devStat.TotalXrayOpg.ToString();
            txtXrayCbct.Text = devStat.TotalXrayCbct.ToString();

            txtOrthodonticsCaries.Text = devStat.TotalOrthodonticsCaries.ToString();
            txtOrthodonticsPulpaNecrosis.Text = devStat.TotalOrthodonticsPulpaNecrosis.ToString();
            txtOrthodonticsRootResorption.Text = devStat.TotalOrthodonticsRootResorption.ToString();

            // Pedodontics has a single row, so its only value cell sits beside
            // lblPedodonticsPedodontics rather than the grey section bar lblPedodontics.
            txtPedodontics.Text = devStat.TotalPedodontics.ToString();

            txtItBackUp.Text = devStat.TotalItBackUp.ToString();
            txtItInfringementPrivacy.Text = devStat.TotalItInfringementPrivacy.ToString();
            txtItSystemOutOfOrder.Text = devStat.TotalItSystemOutOfOrder.ToString();

            txtCustomercareNew.Text = devStat.TotalCustomercareNew.ToString();
            txtCustomercareAudit.Text = devStat.TotalCustomercareAudit.ToString();
            txtCustomercareCalculations.Text = devStat.TotalCustomercareCalculations.ToString();
            txtCustomercareDissatisfaction.Text = devStat.TotalCustomercareDissatisfaction.ToString();
        }

        /// <summary>
        /// Replaces the English design-time texts with Properties.Resources strings, so the report
        /// language follows whatever culture those resources resolve to. The date and filter header
        /// fields are filled here from the entity rather than from resources.
        /// </summary>
        private void Translate()
        {
            lblDeviationReport.Text = Properties.Resources.Deviation_HeaderDeviationStatisticsSums;
            lblDateIntervall.Text = Properties.Resources.Deviation_lblDateIntervall;
            // The printed end date is one day before ToDate. For example, FromDate 1 March and
            // ToDate 1 April print as 1 March to 31 March, in the current culture's short date
            // format.
            this.txtDateIntervall.Text = this.devStat.FromDate.ToShortDateString() + " - " + this.devStat.ToDate.AddDays(-1).ToShortDateString();
            // The filter text comes straight from the entity with no resource lookup. It replaces
            // the design-time text "Employee/Business/Enterprise" in a 0.324-inch-high label.
            lblEmployeeBusinessEnterprise.Text = this.devStat.SelectedFilter;
            lblFilling.Text = Properties.Resources.Deviation_lblFilling;
            lblFillingDroppedFractured.Text = Properties.Resources.Deviation_FillingDroppedFractured;
            lblFillingHypersensibilityPercussion.Text = Properties.Resources.Deviation_FillingHypersensibilityPercussion;
            lblFillingGrinding.Text = Properties.Resources.Deviation_FillingGrinding;
            lblFillingRemake.Text = Properties.Resources.Deviation_FillingRemake;

            lblProsthetics.Text = Properties.Resources.Deviation_lblProsthetics;
            lblProstheticsImpression.Text = Properties.Resources.Deviation_ProstheticsImpression;
            lblProstheticsScan.Text = Properties.Resources.Deviation_ProstheticsScan;
            lblProstheticsFracture.Text = Properties.Resources.Deviation_ProstheticsFracture;
            lblProstheticsHypersensibilityPercussion.Text = Properties.Resources.Deviation_ProstheticsHypersensibilityPercussion;
            // The resource key here is Deviation_ProstheticsDentalLab, which differs from the
            // control name's DeliveryDentalLab wording.
            lblProstheticsDeliveryDentalLab.Text = Properties.Resources.Deviation_ProstheticsDentalLab;
            lblProstheticsFitting.Text = Properties.Resources.Deviation_ProstheticsFitting;
            lblProstheticsProvisorium.Text = Properties.Resources.Deviation_ProstheticsProvisorium;

            lblEndodontics.Text = Properties.Resources.Deviation_lblEndodontics;
            lblEndodonticsInstrumentFracture.Text = Properties.Resources.Deviation_EndodonticsInstrumentFracture;
            lblEndodonticsPerforation.Text = Properties.Resources.Deviation_EndodonticsPerforation;
            lblEndodonticsCrownRootFracture.Text = Properties.Resources.Deviation_EndodonticsCrownRootFracture;
            lblEndodonticsProvisoriumDislodged.Text = Properties.Resources.Deviation_EndodonticsProvisoriumDislodged;
            lblEndodonticsShortRootfilling.Text = Properties.Resources.Deviation_EndodonticsShortRootFilling;
            lblEndodonticsRootFillingExcess.Text = Properties.Resources.Deviation_EndodonticsRootFillingExcess;
            lblEndodonticsSymptomatic.Text = Properties.Resources.Deviation_EndodonticsSymptomatic;

            lblSurgery.Text = Properties.Resources.Deviation_lblSurgery;
            lblSurgeryPostOpSymptom.Text = Properties.Resources.Deviation_SurgeryPostOpSymptom;
            lblSurgeryParesthesia.Text = Properties.Resources.Deviation_SurgeryParesthesia;

            lblXray.Text = Properties.Resources.Deviation_lblXRay;
            lblXrayLostRadiograph.Text = Properties.Resources.Deviation_XRayLostRadiograph;
            lblXrayIo.Text = Properties.Resources.Deviation_XRayIO;
            lblXrayOpg.Text = Properties.Resources.Deviation_XRayOPG;
            lblXrayCbct.Text = Properties.Resources.Deviation_XRayCBCT;

            lblOrthodontics.Text = Properties.Resources.Deviation_lblOrthodontics;
            lblOrthodonticsCaries.Text = Properties.Resources.Deviation_OrthodonticsCaries;
            lblOrthodonticsPulpaNecrosis.Text = Properties.Resources.Deviation_OrthodonticsPulpaNecrosis;
            lblOrthodonticsRootResorption.Text = Properties.Resources.Deviation_OrthodonticsRootResorption;

            lblPedodontics.Text = Properties.Resources.Deviation_lblPedodontics;
            // Row label for the single Pedodontics value; the grey bar above it is set from
            // Deviation_lblPedodontics.
            lblPedodonticsPedodontics.Text = Properties.Resources.Deviation_Pedodontics;

            lblIT.Text = Properties.Resources.Deviation_lblIT;
            lblItBackUp.Text = Properties.Resources.Deviation_ITBackUp;
            lblItInfringementPrivacy.Text = Properties.Resources.Deviation_ITInfringementPrivacy;
            lblItSystemOutOfOrder.Text = Properties.Resources.Deviation_ITSystemOutOfOrder;

            lblCustomerCare.Text = Properties.Resources.Deviation_lblCustomerCare;
            lblCustomercareNew.Text = Properties.Resources.Deviation_CustomerCareNew;
            lblCustomercareAudit.Text = Properties.Resources.Deviation_CustomerCareAudit;
            lblCustomercareCalculations.Text = Properties.Resources.Deviation_CustomerCareCalculations;
            lblCustomercareDissatisfaction.Text = Properties.Resources.Deviation_CustomerCareDissatisfaction;
        }

        /// <summary>
        /// Only forwards to the base class; this report holds no extra disposable resources of its
        /// own.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region ActiveReports Designer generated code
        /// <summary>
        /// Three sections are added in this order in InitializeComponent: the report header holds
        /// title, date and filter, the detail holds the whole table, and the footer has zero
        /// height.
        /// </summary>
        private Detail detail;
        private ReportHeader reportHeader;
        private ReportFooter reportFooter;
        private Label lblFilling;
        private Label lblProsthetics;
        private Label lblEndodontics;
        private Label lblSurgery;
        private Label lblXray;
        private Label lblOrthodontics;
        private Label lblPedodontics;
        private Label lblIT;
        private Label lblCustomerCare;
        private Label lblDeviationReport;
        private Label lblDateIntervall;
        private Label lblEmployeeBusinessEnterprise;
        /// <summary>
        /// Heading of the value column; Translate never assigns it, so it always prints its
        /// design-time text "Sum".
        /// </summary>
        private Label lblSum;
        private Label lblFillingDroppedFractured;
        /// <summary>
        /// The txt* value cells are Label controls too. Each sits at Left 3.498 with a width of 1
        /// inch, beside a 3.498-inch row label, giving the 4.498-inch width the section bars use.
        /// </summary>
        private Label txtFillingDroppedFractured;
        private Label lblFillingHypersensibilityPercussion;
        private Label txtFillingHypersensibilityPercussion;
        private Label lblFillingGrinding;
        private Label txtFillingGrinding;
        private Label lblFillingRemake;
        private Label txtFillingRemake;
        private Label lblProstheticsImpression;
        private Label txtProstheticsImpression;
        private Label lblProstheticsScan;
        private Label txtProstheticsScan;
        private Label lblProstheticsFracture;
        private Label txtProstheticsFracture;
        private Label lblProstheticsHypersensibilityPercussion;
        private Label txtProstheticsHypersensibilityPercussion;
        private Label lblProstheticsDeliveryDentalLab;
        private Label txtProstheticsDeliveryDentalLab;
        private Label lblProstheticsFitting;
        private Label txtProstheticsFitting;
        private Label lblProstheticsProvisorium;
        private Label txtProstheticsProvisorium;
        private Label lblEndodonticsInstrumentFracture;
        private Label txtEndodonticsInstrumentFracture;
        private Label lblEndodonticsPerforation;
        private Label txtEndodonticsPerforation;
        private Label lblEndodonticsCrownRootFracture;
        private Label txtEndodonticsCrownRootFracture;
        private Label lblEndodonticsProvisoriumDislodged;
        private Label txtEndodonticsProvisoriumDislodged;
        private Label lblEndodonticsShortRootfilling;
        private Label txtEndodonticsShortRootfilling;
        private Label lblEndodonticsRootFillingExcess;
        private Label txtEndodonticsRootFillingExcess;
        private Label lblEndodonticsSymptomatic;
        private Label txtEndodonticsSymptomatic;
        private Label lblSurgeryPostOpSymptom;
        private Label txtSurgeryPostOpSymptom;
        private Label lblSurgeryParesthesia;
        private Label txtSurgeryParesthesia;
        private Label lblXrayLostRadiograph;
        private Label txtXrayLostRadiograph;
        private Label lblXrayIo;
        private Label txtXrayIo;
        private Label lblXrayOpg;
        private Label txtXrayOpg;
        private Label lblXrayCbct;
        private Label txtXrayCbct;
        private Label lblOrthodonticsCaries;
        private Label txtOrthodonticsCaries;
        private Label lblOrthodonticsPulpaNecrosis;
        private Label txtOrthodonticsPulpaNecrosis;
        private Label lblOrthodonticsRootResorption;
        private Label txtOrthodonticsRootResorption;
        private Label lblPedodonticsPedodontics;
        private Label txtPedodontics;
        private Label lblItBackUp;
        private Label txtItBackUp;
        private Label lblItInfringementPrivacy;
        private Label txtItInfringementPrivacy;
        private Label lblItSystemOutOfOrder;
        private Label txtItSystemOutOfOrder;
        private Label lblCustomercareNew;
        private Label txtCustomercareNew;
        private Label lblCustomercareAudit;
        private Label txtCustomercareAudit;
        private Label lblCustomercareCalculations;
        private Label txtCustomercareCalculations;
        private Label lblCustomercareDissatisfaction;
        private Label txtCustomercareDissatisfaction;
        private Label lblDeviationStatisticsSum;
        private Label txtDateIntervall;

        /// <summary>
        /// Designer-generated layout. Every control is bracketed by ISupportInitialize BeginInit
        /// and EndInit, so property changes are applied together when EndInit runs. Rows are 0.2
        /// inches high and stacked 0.2 apart: the Filling bar at Top 0.112 and its rows at 0.312
        /// through 0.912, then the Prosthetics bar at 1.212, with a 0.1-inch gap between groups.
        /// Header height 0.588 plus detail height 9.75 gives about 10.34 inches, within the 11.69 -
        /// 1.0 = 10.69 inches of A4 height left after margins.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptDeviationStatisticsSums));
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.lblFilling = new DataDynamics.ActiveReports.Label();
            this.lblProsthetics = new DataDynamics.ActiveReports.Label();
            this.lblEndodontics = new DataDynamics.ActiveReports.Label();
            this.lblSurgery = new DataDynamics.ActiveReports.Label();
            this.lblXray = new DataDynamics.ActiveReports.Label();
            this.lblOrthodontics = new DataDynamics.ActiveReports.Label();
            this.lblPedodontics = new DataDynamics.ActiveReports.Label();
            this.lblIT = new DataDynamics.ActiveReports.Label();
            this.lblCustomerCare = new DataDynamics.ActiveReports.Label();
            this.lblSum = new DataDynamics.ActiveReports.Label();
            this.lblFillingDroppedFractured = new DataDynamics.ActiveReports.Label();
            this.txtFillingDroppedFractured = new DataDynamics.ActiveReports.Label();
            this.lblFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
            this.txtFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
            this.lblFillingGrinding = new DataDynamics.ActiveReports.Label();
            this.txtFillingGrinding = new DataDynamics.ActiveReports.Label();
            this.lblFillingRemake = new DataDynamics.ActiveReports.Label();
            this.txtFillingRemake = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsImpression = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsImpression = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsScan = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsScan = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsFracture = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsFracture = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsDeliveryDentalLab = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsDeliveryDentalLab = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsFitting = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsFitting = new DataDynamics.ActiveReports.Label();
            this.lblProstheticsProvisorium = new DataDynamics.ActiveReports.Label();
            this.txtProstheticsProvisorium = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsPerforation = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsPerforation = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsShortRootfilling = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsShortRootfilling = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.Label();
            this.lblEndodonticsSymptomatic = new DataDynamics.ActiveReports.Label();
            this.txtEndodonticsSymptomatic = new DataDynamics.ActiveReports.Label();
            this.lblSurgeryPostOpSymptom = new DataDynamics.ActiveReports.Label();
            this.txtSurgeryPostOpSymptom = new DataDynamics.ActiveReports.Label();
            this.lblSurgeryParesthesia = new DataDynamics.ActiveReports.Label();
            this.txtSurgeryParesthesia = new DataDynamics.ActiveReports.Label();
            this.lblXrayLostRadiograph = new DataDynamics.ActiveReports.Label();
            this.txtXrayLostRadiograph = new DataDynamics.ActiveReports.Label();
            this.lblXrayIo = new DataDynamics.ActiveReports.Label();
            this.txtXrayIo = new DataDynamics.ActiveReports.Label();
            this.lblXrayOpg = new DataDynamics.ActiveReports.Label();
            this.txtXrayOpg = new DataDynamics.ActiveReports.Label();
            this.lblXrayCbct = new DataDynamics.ActiveReports.Label();
            this.txtXrayCbct = new DataDynamics.ActiveReports.Label();
            this.lblOrthodonticsCaries = new DataDynamics.ActiveReports.Label();
            this.txtOrthodonticsCaries = new DataDynamics.ActiveReports.Label();
            this.lblOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.Label();
            this.txtOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.Label();
            this.lblOrthodonticsRootResorption = new DataDynamics.ActiveReports.Label();
            this.txtOrthodonticsRootResorption = new DataDynamics.ActiveReports.Label();
            this.lblPedodonticsPedodontics = new DataDynamics.ActiveReports.Label();
            this.txtPedodontics = new DataDynamics.ActiveReports.Label();
            this.lblItBackUp = new DataDynamics.ActiveReports.Label();
            this.txtItBackUp = new DataDynamics.ActiveReports.Label();
            this.lblItInfringementPrivacy = new DataDynamics.ActiveReports.Label();
            this.txtItInfringementPrivacy = new DataDynamics.ActiveReports.Label();
            this.lblItSystemOutOfOrder = new DataDynamics.ActiveReports.Label();
            this.txtItSystemOutOfOrder = new DataDynamics.ActiveReports.Label();
            this.lblCustomercareNew = new DataDynamics.ActiveReports.Label();
            this.txtCustomercareNew = new DataDynamics.ActiveReports.Label();
            this.lblCustomercareAudit = new DataDynamics.ActiveReports.Label();
            this.txtCustomercareAudit = new DataDynamics.ActiveReports.Label();
            this.lblCustomercareCalculations = new DataDynamics.ActiveReports.Label();
            this.txtCustomercareCalculations = new DataDynamics.ActiveReports.Label();
            this.lblCustomercareDissatisfaction = new DataDynamics.ActiveReports.Label();
            this.txtCustomercareDissatisfaction = new DataDynamics.ActiveReports.Label();
            this.lblDeviationReport = new DataDynamics.ActiveReports.Label();
            this.lblDateIntervall = new DataDynamics.ActiveReports.Label();
            this.txtDateIntervall = new DataDynamics.ActiveReports.Label();
            this.lblEmployeeBusinessEnterprise = new DataDynamics.ActiveReports.Label();
            this.reportHeader = new DataDynamics.ActiveReports.ReportHeader();
            this.reportFooter = new DataDynamics.ActiveReports.ReportFooter();
            ((System.ComponentModel.ISupportInitialize)(this.lblFilling)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProsthetics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgery)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXray)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblIT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerCare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSum)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingDroppedFractured)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingDroppedFractured)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingGrinding)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingGrinding)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingRemake)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingRemake)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsImpression)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsImpression)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsScan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsScan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsDeliveryDentalLab)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsDeliveryDentalLab)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFitting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFitting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsProvisorium)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsProvisorium)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsInstrumentFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsInstrumentFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsPerforation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsPerforation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsCrownRootFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsCrownRootFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsProvisoriumDislodged)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsProvisoriumDislodged)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsShortRootfilling)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsShortRootfilling)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsRootFillingExcess)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsRootFillingExcess)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsSymptomatic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsSymptomatic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgeryPostOpSymptom)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryPostOpSymptom)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgeryParesthesia)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryParesthesia)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayLostRadiograph)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayLostRadiograph)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayIo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayIo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayOpg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayOpg)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayCbct)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayCbct)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsCaries)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsCaries)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsPulpaNecrosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsPulpaNecrosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsRootResorption)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsRootResorption)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodonticsPedodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPedodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItBackUp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItBackUp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItInfringementPrivacy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItInfringementPrivacy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItSystemOutOfOrder)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItSystemOutOfOrder)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareNew)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareNew)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareAudit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareAudit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareCalculations)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareCalculations)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareDissatisfaction)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareDissatisfaction)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDateIntervall)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDateIntervall)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployeeBusinessEnterprise)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblFilling,
            this.lblProsthetics,
            this.lblEndodontics,
            this.lblSurgery,
            this.lblXray,
            this.lblOrthodontics,
            this.lblPedodontics,
            this.lblIT,
            this.lblCustomerCare,
            this.lblSum,
            this.lblFillingDroppedFractured,
            this.txtFillingDroppedFractured,
            this.lblFillingHypersensibilityPercussion,
            this.txtFillingHypersensibilityPercussion,
            this.lblFillingGrinding,
            this.txtFillingGrinding,
            this.lblFillingRemake,
            this.txtFillingRemake,
            this.lblProstheticsImpression,
            this.txtProstheticsImpression,
            this.lblProstheticsScan,
            this.txtProstheticsScan,
            this.lblProstheticsFracture,
            this.txtProstheticsFracture,
            this.lblProstheticsHypersensibilityPercussion,
            this.txtProstheticsHypersensibilityPercussion,
            this.lblProstheticsDeliveryDentalLab,
            this.txtProstheticsDeliveryDentalLab,
            this.lblProstheticsFitting,
            this.txtProstheticsFitting,
            this.lblProstheticsProvisorium,
            this.txtProstheticsProvisorium,
            this.lblEndodonticsInstrumentFracture,
            this.txtEndodonticsInstrumentFracture,
            this.lblEndodonticsPerforation,
            this.txtEndodonticsPerforation,
            this.lblEndodonticsCrownRootFracture,
            this.txtEndodonticsCrownRootFracture,
            this.lblEndodonticsProvisoriumDislodged,
            this.txtEndodonticsProvisoriumDislodged,
            this.lblEndodonticsShortRootfilling,
            this.txtEndodonticsShortRootfilling,
            this.lblEndodonticsRootFillingExcess,
            this.txtEndodonticsRootFillingExcess,
            this.lblEndodonticsSymptomatic,
            this.txtEndodonticsSymptomatic,
            this.lblSurgeryPostOpSymptom,
            this.txtSurgeryPostOpSymptom,
            this.lblSurgeryParesthesia,
            this.txtSurgeryParesthesia,
            this.lblXrayLostRadiograph,
            this.txtXrayLostRadiograph,
            this.lblXrayIo,
            this.txtXrayIo,
            this.lblXrayOpg,
            this.txtXrayOpg,
            this.lblXrayCbct,
            this.txtXrayCbct,
            this.lblOrthodonticsCaries,
            this.txtOrthodonticsCaries,
            this.lblOrthodonticsPulpaNecrosis,
            this.txtOrthodonticsPulpaNecrosis,
            this.lblOrthodonticsRootResorption,
            this.txtOrthodonticsRootResorption,
            this.lblPedodonticsPedodontics,
            this.txtPedodontics,
            this.lblItBackUp,
            this.txtItBackUp,
            this.lblItInfringementPrivacy,
            this.txtItInfringementPrivacy,
            this.lblItSystemOutOfOrder,
            this.txtItSystemOutOfOrder,
            this.lblCustomercareNew,
            this.txtCustomercareNew,
            this.lblCustomercareAudit,
            this.txtCustomercareAudit,
            this.lblCustomercareCalculations,
            this.txtCustomercareCalculations,
            this.lblCustomercareDissatisfaction,
            this.txtCustomercareDissatisfaction});
            this.detail.Height = 9.749997F;
            this.detail.Name = "detail";
            // 
            // lblFilling
            // 
            this.lblFilling.Height = 0.2F;
            this.lblFilling.HyperLink = null;
            this.lblFilling.Left = 0F;
            this.lblFilling.Name = "lblFilling";
            this.lblFilling.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld";
            this.lblFilling.Text = "Filling";
            this.lblFilling.Top = 0.112F;
            this.lblFilling.Width = 3.498F;
            // 
            // lblProsthetics
            // 
            this.lblProsthetics.Height = 0.2F;
            this.lblProsthetics.HyperLink = null;
            this.lblProsthetics.Left = 0F;
            this.lblProsthetics.Name = "lblProsthetics";
            this.lblProsthetics.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblProsthetics.Text = "Prosthetics";
            this.lblProsthetics.Top = 1.212F;
            this.lblProsthetics.Width = 4.498F;
            // 
            // lblEndodontics
            // 
            this.lblEndodontics.Height = 0.2F;
            this.lblEndodontics.HyperLink = null;
            this.lblEndodontics.Left = 0F;
            this.lblEndodontics.Name = "lblEndodontics";
            this.lblEndodontics.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblEndodontics.Text = "Endodontics";
            this.lblEndodontics.Top = 2.912F;
            this.lblEndodontics.Width = 4.498F;
            // 
            // lblSurgery
            // 
            this.lblSurgery.Height = 0.2F;
            this.lblSurgery.HyperLink = null;
            this.lblSurgery.Left = 0F;
            this.lblSurgery.Name = "lblSurgery";
            this.lblSurgery.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblSurgery.Text = "Surgery";
            this.lblSurgery.Top = 4.612007F;
            this.lblSurgery.Width = 4.498F;
            // 
            // lblXray
            // 
            this.lblXray.Height = 0.2F;
            this.lblXray.HyperLink = null;
            this.lblXray.Left = 0F;
            this.lblXray.Name = "lblXray";
            this.lblXray.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblXray.Text = "X-ray";
            this.lblXray.Top = 5.312007F;
            this.lblXray.Width = 4.498F;
            // 
            // lblOrthodontics
            // 
            this.lblOrthodontics.Height = 0.2F;
            this.lblOrthodontics.HyperLink = null;
            this.lblOrthodontics.Left = 0F;
            this.lblOrthodontics.Name = "lblOrthodontics";
            this.lblOrthodontics.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblOrthodontics.Text = "Orthodontics";
            this.lblOrthodontics.Top = 6.412008F;
            this.lblOrthodontics.Width = 4.498F;
            // 
            // lblPedodontics
            // 
            this.lblPedodontics.Height = 0.2F;
            this.lblPedodontics.HyperLink = null;
            this.lblPedodontics.Left = 0F;
            this.lblPedodontics.Name = "lblPedodontics";
            this.lblPedodontics.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblPedodontics.Text = "Pedodontics";
            this.lblPedodontics.Top = 7.312007F;
            this.lblPedodontics.Width = 4.498F;
            // 
            // lblIT
            // 
            this.lblIT.Height = 0.2F;
            this.lblIT.HyperLink = null;
            this.lblIT.Left = 0F;
            this.lblIT.Name = "lblIT";
            this.lblIT.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblIT.Text = "IT";
            this.lblIT.Top = 7.812007F;
            this.lblIT.Width = 4.498F;
            // 
            // lblCustomerCare
            // 
            this.lblCustomerCare.Height = 0.2F;
            this.lblCustomerCare.HyperLink = null;
            this.lblCustomerCare.Left = 0F;
            this.lblCustomerCare.Name = "lblCustomerCare";
            this.lblCustomerCare.Style = "background-color: LightGrey; font-family: Arial; font-size: 10pt; font-weight: bo" +
                "ld; ddo-char-set: 0";
            this.lblCustomerCare.Text = "Customer care";
            this.lblCustomerCare.Top = 8.712008F;
            this.lblCustomerCare.Width = 4.498F;
            // 
            // lblSum
            // 
            this.lblSum.Height = 0.2F;
            this.lblSum.HyperLink = null;
            this.lblSum.Left = 3.498F;
            this.lblSum.Name = "lblSum";
            this.lblSum.Style = "background-color: LightGrey; font-weight: bold";
            this.lblSum.Text = "Sum";
            this.lblSum.Top = 0.112F;
            this.lblSum.Width = 1F;
            // 
            // lblFillingDroppedFractured
            // 
            this.lblFillingDroppedFractured.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingDroppedFractured.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingDroppedFractured.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingDroppedFractured.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingDroppedFractured.Height = 0.2F;
            this.lblFillingDroppedFractured.HyperLink = null;
            this.lblFillingDroppedFractured.Left = 0F;
            this.lblFillingDroppedFractured.Name = "lblFillingDroppedFractured";
            this.lblFillingDroppedFractured.Style = "";
            this.lblFillingDroppedFractured.Text = "Dropped/fracture within 2 years";
            this.lblFillingDroppedFractured.Top = 0.3119999F;
            this.lblFillingDroppedFractured.Width = 3.498F;
            // 
            // txtFillingDroppedFractured
            // 
            this.txtFillingDroppedFractured.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingDroppedFractured.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingDroppedFractured.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingDroppedFractured.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingDroppedFractured.Height = 0.2F;
            this.txtFillingDroppedFractured.HyperLink = null;
            this.txtFillingDroppedFractured.Left = 3.498F;
            this.txtFillingDroppedFractured.Name = "txtFillingDroppedFractured";
            this.txtFillingDroppedFractured.Style = "";
            this.txtFillingDroppedFractured.Text = "";
            this.txtFillingDroppedFractured.Top = 0.3119999F;
            this.txtFillingDroppedFractured.Width = 1F;
            // 
            // lblFillingHypersensibilityPercussion
            // 
            this.lblFillingHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingHypersensibilityPercussion.Height = 0.2F;
            this.lblFillingHypersensibilityPercussion.HyperLink = null;
            this.lblFillingHypersensibilityPercussion.Left = 0F;
            this.lblFillingHypersensibilityPercussion.Name = "lblFillingHypersensibilityPercussion";
            this.lblFillingHypersensibilityPercussion.Style = "";
            this.lblFillingHypersensibilityPercussion.Text = "Hypersensibility and/or percussion";
            this.lblFillingHypersensibilityPercussion.Top = 0.5119998F;
            this.lblFillingHypersensibilityPercussion.Width = 3.498F;
            // 
            // txtFillingHypersensibilityPercussion
            // 
            this.txtFillingHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingHypersensibilityPercussion.Height = 0.2F;
            this.txtFillingHypersensibilityPercussion.HyperLink = null;
            this.txtFillingHypersensibilityPercussion.Left = 3.498F;
            this.txtFillingHypersensibilityPercussion.Name = "txtFillingHypersensibilityPercussion";
            this.txtFillingHypersensibilityPercussion.Style = "";
            this.txtFillingHypersensibilityPercussion.Text = "";
            this.txtFillingHypersensibilityPercussion.Top = 0.5119998F;
            this.txtFillingHypersensibilityPercussion.Width = 1F;
            // 
            // lblFillingGrinding
            // 
            this.lblFillingGrinding.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingGrinding.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingGrinding.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingGrinding.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingGrinding.Height = 0.2F;
            this.lblFillingGrinding.HyperLink = null;
            this.lblFillingGrinding.Left = 0F;
            this.lblFillingGrinding.Name = "lblFillingGrinding";
            this.lblFillingGrinding.Style = "";
            this.lblFillingGrinding.Text = "Grinding postoperatively";
            this.lblFillingGrinding.Top = 0.7119997F;
            this.lblFillingGrinding.Width = 3.498F;
            // 
            // txtFillingGrinding
            // 
            this.txtFillingGrinding.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingGrinding.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingGrinding.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingGrinding.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingGrinding.Height = 0.2F;
            this.txtFillingGrinding.HyperLink = null;
            this.txtFillingGrinding.Left = 3.498F;
            this.txtFillingGrinding.Name = "txtFillingGrinding";
            this.txtFillingGrinding.Style = "";
            this.txtFillingGrinding.Text = "";
            this.txtFillingGrinding.Top = 0.7119997F;
            this.txtFillingGrinding.Width = 1F;
            // 
            // lblFillingRemake
            // 
            this.lblFillingRemake.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingRemake.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingRemake.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingRemake.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFillingRemake.Height = 0.2F;
            this.lblFillingRemake.HyperLink = null;
            this.lblFillingRemake.Left = 0F;
            this.lblFillingRemake.Name = "lblFillingRemake";
            this.lblFillingRemake.Style = "";
            this.lblFillingRemake.Text = "Remake within 2 years";
            this.lblFillingRemake.Top = 0.912F;
            this.lblFillingRemake.Width = 3.498F;
            // 
            // txtFillingRemake
            // 
            this.txtFillingRemake.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingRemake.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingRemake.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingRemake.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFillingRemake.Height = 0.2F;
            this.txtFillingRemake.HyperLink = null;
            this.txtFillingRemake.Left = 3.498F;
            this.txtFillingRemake.Name = "txtFillingRemake";
            this.txtFillingRemake.Style = "";
            this.txtFillingRemake.Text = "";
            this.txtFillingRemake.Top = 0.912F;
            this.txtFillingRemake.Width = 1F;
            // 
            // lblProstheticsImpression
            // 
            this.lblProstheticsImpression.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsImpression.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsImpression.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsImpression.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsImpression.Height = 0.2F;
            this.lblProstheticsImpression.HyperLink = null;
            this.lblProstheticsImpression.Left = 0F;
            this.lblProstheticsImpression.Name = "lblProstheticsImpression";
            this.lblProstheticsImpression.Style = "";
            this.lblProstheticsImpression.Text = "Impression";
            this.lblProstheticsImpression.Top = 1.411F;
            this.lblProstheticsImpression.Width = 3.498F;
            // 
            // txtProstheticsImpression
            // 
            this.txtProstheticsImpression.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsImpression.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsImpression.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsImpression.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsImpression.Height = 0.2F;
            this.txtProstheticsImpression.HyperLink = null;
            this.txtProstheticsImpression.Left = 3.498F;
            this.txtProstheticsImpression.Name = "txtProstheticsImpression";
            this.txtProstheticsImpression.Style = "";
            this.txtProstheticsImpression.Text = "";
            this.txtProstheticsImpression.Top = 1.411F;
            this.txtProstheticsImpression.Width = 1F;
            // 
            // lblProstheticsScan
            // 
            this.lblProstheticsScan.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsScan.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsScan.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsScan.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsScan.Height = 0.2F;
            this.lblProstheticsScan.HyperLink = null;
            this.lblProstheticsScan.Left = 0F;
            this.lblProstheticsScan.Name = "lblProstheticsScan";
            this.lblProstheticsScan.Style = "";
            this.lblProstheticsScan.Text = "Scan";
            this.lblProstheticsScan.Top = 1.612F;
            this.lblProstheticsScan.Width = 3.498F;
            // 
            // txtProstheticsScan
            // 
            this.txtProstheticsScan.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsScan.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsScan.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsScan.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsScan.Height = 0.2F;
            this.txtProstheticsScan.HyperLink = null;
            this.txtProstheticsScan.Left = 3.498F;
            this.txtProstheticsScan.Name = "txtProstheticsScan";
            this.txtProstheticsScan.Style = "";
            this.txtProstheticsScan.Text = "";
            this.txtProstheticsScan.Top = 1.612F;
            this.txtProstheticsScan.Width = 1F;
            // 
            // lblProstheticsFracture
            // 
            this.lblProstheticsFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFracture.Height = 0.2F;
            this.lblProstheticsFracture.HyperLink = null;
            this.lblProstheticsFracture.Left = 0F;
            this.lblProstheticsFracture.Name = "lblProstheticsFracture";
            this.lblProstheticsFracture.Style = "";
            this.lblProstheticsFracture.Text = "Fracture";
            this.lblProstheticsFracture.Top = 1.812F;
            this.lblProstheticsFracture.Width = 3.498F;
            // 
            // txtProstheticsFracture
            // 
            this.txtProstheticsFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFracture.Height = 0.2F;
            this.txtProstheticsFracture.HyperLink = null;
            this.txtProstheticsFracture.Left = 3.498F;
            this.txtProstheticsFracture.Name = "txtProstheticsFracture";
            this.txtProstheticsFracture.Style = "";
            this.txtProstheticsFracture.Text = "";
            this.txtProstheticsFracture.Top = 1.812F;
            this.txtProstheticsFracture.Width = 1F;
            // 
            // lblProstheticsHypersensibilityPercussion
            // 
            this.lblProstheticsHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsHypersensibilityPercussion.Height = 0.2F;
            this.lblProstheticsHypersensibilityPercussion.HyperLink = null;
            this.lblProstheticsHypersensibilityPercussion.Left = 0F;
            this.lblProstheticsHypersensibilityPercussion.Name = "lblProstheticsHypersensibilityPercussion";
            this.lblProstheticsHypersensibilityPercussion.Style = "";
            this.lblProstheticsHypersensibilityPercussion.Text = "Hypersensibility and/or percussion";
            this.lblProstheticsHypersensibilityPercussion.Top = 2.012F;
            this.lblProstheticsHypersensibilityPercussion.Width = 3.498F;
            // 
            // txtProstheticsHypersensibilityPercussion
            // 
            this.txtProstheticsHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsHypersensibilityPercussion.Height = 0.2F;
            this.txtProstheticsHypersensibilityPercussion.HyperLink = null;
            this.txtProstheticsHypersensibilityPercussion.Left = 3.498F;
            this.txtProstheticsHypersensibilityPercussion.Name = "txtProstheticsHypersensibilityPercussion";
            this.txtProstheticsHypersensibilityPercussion.Style = "";
            this.txtProstheticsHypersensibilityPercussion.Text = "";
            this.txtProstheticsHypersensibilityPercussion.Top = 2.012F;
            this.txtProstheticsHypersensibilityPercussion.Width = 1F;
            // 
            // lblProstheticsDeliveryDentalLab
            // 
            this.lblProstheticsDeliveryDentalLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsDeliveryDentalLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsDeliveryDentalLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsDeliveryDentalLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsDeliveryDentalLab.Height = 0.2F;
            this.lblProstheticsDeliveryDentalLab.HyperLink = null;
            this.lblProstheticsDeliveryDentalLab.Left = 0F;
            this.lblProstheticsDeliveryDentalLab.Name = "lblProstheticsDeliveryDentalLab";
            this.lblProstheticsDeliveryDentalLab.Style = "";
            this.lblProstheticsDeliveryDentalLab.Text = "Delivery dental lab";
            this.lblProstheticsDeliveryDentalLab.Top = 2.212F;
            this.lblProstheticsDeliveryDentalLab.Width = 3.498F;
            // 
            // txtProstheticsDeliveryDentalLab
            // 
            this.txtProstheticsDeliveryDentalLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsDeliveryDentalLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsDeliveryDentalLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsDeliveryDentalLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsDeliveryDentalLab.Height = 0.2F;
            this.txtProstheticsDeliveryDentalLab.HyperLink = null;
            this.txtProstheticsDeliveryDentalLab.Left = 3.498F;
            this.txtProstheticsDeliveryDentalLab.Name = "txtProstheticsDeliveryDentalLab";
            this.txtProstheticsDeliveryDentalLab.Style = "";
            this.txtProstheticsDeliveryDentalLab.Text = "";
            this.txtProstheticsDeliveryDentalLab.Top = 2.212F;
            this.txtProstheticsDeliveryDentalLab.Width = 1F;
            // 
            // lblProstheticsFitting
            // 
            this.lblProstheticsFitting.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFitting.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFitting.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFitting.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsFitting.Height = 0.2F;
            this.lblProstheticsFitting.HyperLink = null;
            this.lblProstheticsFitting.Left = 0F;
            this.lblProstheticsFitting.Name = "lblProstheticsFitting";
            this.lblProstheticsFitting.Style = "";
            this.lblProstheticsFitting.Text = "Fitting";
            this.lblProstheticsFitting.Top = 2.412F;
            this.lblProstheticsFitting.Width = 3.498F;
            // 
            // txtProstheticsFitting
            // 
            this.txtProstheticsFitting.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFitting.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFitting.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFitting.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsFitting.Height = 0.2F;
            this.txtProstheticsFitting.HyperLink = null;
            this.txtProstheticsFitting.Left = 3.498F;
            this.txtProstheticsFitting.Name = "txtProstheticsFitting";
            this.txtProstheticsFitting.Style = "";
            this.txtProstheticsFitting.Text = "";
            this.txtProstheticsFitting.Top = 2.412F;
            this.txtProstheticsFitting.Width = 1F;
            // 
            // lblProstheticsProvisorium
            // 
            this.lblProstheticsProvisorium.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsProvisorium.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsProvisorium.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsProvisorium.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProstheticsProvisorium.Height = 0.2F;
            this.lblProstheticsProvisorium.HyperLink = null;
            this.lblProstheticsProvisorium.Left = 0F;
            this.lblProstheticsProvisorium.Name = "lblProstheticsProvisorium";
            this.lblProstheticsProvisorium.Style = "";
            this.lblProstheticsProvisorium.Text = "Provisorium";
            this.lblProstheticsProvisorium.Top = 2.612F;
            this.lblProstheticsProvisorium.Width = 3.498F;
            // 
            // txtProstheticsProvisorium
            // 
            this.txtProstheticsProvisorium.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsProvisorium.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsProvisorium.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsProvisorium.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProstheticsProvisorium.Height = 0.2F;
            this.txtProstheticsProvisorium.HyperLink = null;
            this.txtProstheticsProvisorium.Left = 3.498F;
            this.txtProstheticsProvisorium.Name = "txtProstheticsProvisorium";
            this.txtProstheticsProvisorium.Style = "";
            this.txtProstheticsProvisorium.Text = "";
            this.txtProstheticsProvisorium.Top = 2.612F;
            this.txtProstheticsProvisorium.Width = 1F;
            // 
            // lblEndodonticsInstrumentFracture
            // 
            this.lblEndodonticsInstrumentFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsInstrumentFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsInstrumentFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsInstrumentFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsInstrumentFracture.Height = 0.2F;
            this.lblEndodonticsInstrumentFracture.HyperLink = null;
            this.lblEndodonticsInstrumentFracture.Left = 0F;
            this.lblEndodonticsInstrumentFracture.Name = "lblEndodonticsInstrumentFracture";
            this.lblEndodonticsInstrumentFracture.Style = "";
            this.lblEndodonticsInstrumentFracture.Text = "Instrument fracture";
            this.lblEndodonticsInstrumentFracture.Top = 3.112F;
            this.lblEndodonticsInstrumentFracture.Width = 3.498F;
            // 
            // txtEndodonticsInstrumentFracture
            // 
            this.txtEndodonticsInstrumentFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsInstrumentFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsInstrumentFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsInstrumentFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsInstrumentFracture.Height = 0.2F;
            this.txtEndodonticsInstrumentFracture.HyperLink = null;
            this.txtEndodonticsInstrumentFracture.Left = 3.498F;
            this.txtEndodonticsInstrumentFracture.Name = "txtEndodonticsInstrumentFracture";
            this.txtEndodonticsInstrumentFracture.Style = "";
            this.txtEndodonticsInstrumentFracture.Text = "";
            this.txtEndodonticsInstrumentFracture.Top = 3.112F;
            this.txtEndodonticsInstrumentFracture.Width = 1F;
            // 
            // lblEndodonticsPerforation
            // 
            this.lblEndodonticsPerforation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsPerforation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsPerforation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsPerforation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsPerforation.Height = 0.2F;
            this.lblEndodonticsPerforation.HyperLink = null;
            this.lblEndodonticsPerforation.Left = 0F;
            this.lblEndodonticsPerforation.Name = "lblEndodonticsPerforation";
            this.lblEndodonticsPerforation.Style = "";
            this.lblEndodonticsPerforation.Text = "Perforation";
            this.lblEndodonticsPerforation.Top = 3.312F;
            this.lblEndodonticsPerforation.Width = 3.498F;
            // 
            // txtEndodonticsPerforation
            // 
            this.txtEndodonticsPerforation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsPerforation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsPerforation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsPerforation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsPerforation.Height = 0.2F;
            this.txtEndodonticsPerforation.HyperLink = null;
            this.txtEndodonticsPerforation.Left = 3.498F;
            this.txtEndodonticsPerforation.Name = "txtEndodonticsPerforation";
            this.txtEndodonticsPerforation.Style = "";
            this.txtEndodonticsPerforation.Text = "";
            this.txtEndodonticsPerforation.Top = 3.312F;
            this.txtEndodonticsPerforation.Width = 1F;
            // 
            // lblEndodonticsCrownRootFracture
            // 
            this.lblEndodonticsCrownRootFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsCrownRootFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsCrownRootFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsCrownRootFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsCrownRootFracture.Height = 0.2F;
            this.lblEndodonticsCrownRootFracture.HyperLink = null;
            this.lblEndodonticsCrownRootFracture.Left = 0F;
            this.lblEndodonticsCrownRootFracture.Name = "lblEndodonticsCrownRootFracture";
            this.lblEndodonticsCrownRootFracture.Style = "";
            this.lblEndodonticsCrownRootFracture.Text = "Crown/root fracture between visits";
            this.lblEndodonticsCrownRootFracture.Top = 3.512F;
            this.lblEndodonticsCrownRootFracture.Width = 3.498F;
            // 
            // txtEndodonticsCrownRootFracture
            // 
            this.txtEndodonticsCrownRootFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsCrownRootFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsCrownRootFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsCrownRootFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsCrownRootFracture.Height = 0.2F;
            this.txtEndodonticsCrownRootFracture.HyperLink = null;
            this.txtEndodonticsCrownRootFracture.Left = 3.498F;
            this.txtEndodonticsCrownRootFracture.Name = "txtEndodonticsCrownRootFracture";
            this.txtEndodonticsCrownRootFracture.Style = "";
            this.txtEndodonticsCrownRootFracture.Text = "";
            this.txtEndodonticsCrownRootFracture.Top = 3.512F;
            this.txtEndodonticsCrownRootFracture.Width = 1F;
            // 
            // lblEndodonticsProvisoriumDislodged
            // 
            this.lblEndodonticsProvisoriumDislodged.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsProvisoriumDislodged.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsProvisoriumDislodged.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsProvisoriumDislodged.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsProvisoriumDislodged.Height = 0.2F;
            this.lblEndodonticsProvisoriumDislodged.HyperLink = null;
            this.lblEndodonticsProvisoriumDislodged.Left = 0F;
            this.lblEndodonticsProvisoriumDislodged.Name = "lblEndodonticsProvisoriumDislodged";
            this.lblEndodonticsProvisoriumDislodged.Style = "";
            this.lblEndodonticsProvisoriumDislodged.Text = "Provisorium dislodged";
            this.lblEndodonticsProvisoriumDislodged.Top = 3.712F;
            this.lblEndodonticsProvisoriumDislodged.Width = 3.498F;
            // 
            // txtEndodonticsProvisoriumDislodged
            // 
            this.txtEndodonticsProvisoriumDislodged.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsProvisoriumDislodged.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsProvisoriumDislodged.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsProvisoriumDislodged.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsProvisoriumDislodged.Height = 0.2F;
            this.txtEndodonticsProvisoriumDislodged.HyperLink = null;
            this.txtEndodonticsProvisoriumDislodged.Left = 3.498F;
            this.txtEndodonticsProvisoriumDislodged.Name = "txtEndodonticsProvisoriumDislodged";
            this.txtEndodonticsProvisoriumDislodged.Style = "";
            this.txtEndodonticsProvisoriumDislodged.Text = "";
            this.txtEndodonticsProvisoriumDislodged.Top = 3.712F;
            this.txtEndodonticsProvisoriumDislodged.Width = 1F;
            // 
            // lblEndodonticsShortRootfilling
            // 
            this.lblEndodonticsShortRootfilling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsShortRootfilling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsShortRootfilling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsShortRootfilling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsShortRootfilling.Height = 0.2F;
            this.lblEndodonticsShortRootfilling.HyperLink = null;
            this.lblEndodonticsShortRootfilling.Left = 0F;
            this.lblEndodonticsShortRootfilling.Name = "lblEndodonticsShortRootfilling";
            this.lblEndodonticsShortRootfilling.Style = "";
            this.lblEndodonticsShortRootfilling.Text = "Short root filling";
            this.lblEndodonticsShortRootfilling.Top = 3.912002F;
            this.lblEndodonticsShortRootfilling.Width = 3.498F;
            // 
            // txtEndodonticsShortRootfilling
            // 
            this.txtEndodonticsShortRootfilling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsShortRootfilling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsShortRootfilling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsShortRootfilling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsShortRootfilling.Height = 0.2F;
            this.txtEndodonticsShortRootfilling.HyperLink = null;
            this.txtEndodonticsShortRootfilling.Left = 3.498F;
            this.txtEndodonticsShortRootfilling.Name = "txtEndodonticsShortRootfilling";
            this.txtEndodonticsShortRootfilling.Style = "";
            this.txtEndodonticsShortRootfilling.Text = "";
            this.txtEndodonticsShortRootfilling.Top = 3.912002F;
            this.txtEndodonticsShortRootfilling.Width = 1F;
            // 
            // lblEndodonticsRootFillingExcess
            // 
            this.lblEndodonticsRootFillingExcess.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsRootFillingExcess.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsRootFillingExcess.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsRootFillingExcess.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsRootFillingExcess.Height = 0.2F;
            this.lblEndodonticsRootFillingExcess.HyperLink = null;
            this.lblEndodonticsRootFillingExcess.Left = 0F;
            this.lblEndodonticsRootFillingExcess.Name = "lblEndodonticsRootFillingExcess";
            this.lblEndodonticsRootFillingExcess.Style = "";
            this.lblEndodonticsRootFillingExcess.Text = "Excess root filling";
            this.lblEndodonticsRootFillingExcess.Top = 4.112007F;
            this.lblEndodonticsRootFillingExcess.Width = 3.498F;
            // 
            // txtEndodonticsRootFillingExcess
            // 
            this.txtEndodonticsRootFillingExcess.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsRootFillingExcess.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsRootFillingExcess.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsRootFillingExcess.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsRootFillingExcess.Height = 0.2F;
            this.txtEndodonticsRootFillingExcess.HyperLink = null;
            this.txtEndodonticsRootFillingExcess.Left = 3.498F;
            this.txtEndodonticsRootFillingExcess.Name = "txtEndodonticsRootFillingExcess";
            this.txtEndodonticsRootFillingExcess.Style = "";
            this.txtEndodonticsRootFillingExcess.Text = "";
            this.txtEndodonticsRootFillingExcess.Top = 4.112007F;
            this.txtEndodonticsRootFillingExcess.Width = 1F;
            // 
            // lblEndodonticsSymptomatic
            // 
            this.lblEndodonticsSymptomatic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsSymptomatic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsSymptomatic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsSymptomatic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEndodonticsSymptomatic.Height = 0.2F;
            this.lblEndodonticsSymptomatic.HyperLink = null;
            this.lblEndodonticsSymptomatic.Left = 0F;
            this.lblEndodonticsSymptomatic.Name = "lblEndodonticsSymptomatic";
            this.lblEndodonticsSymptomatic.Style = "";
            this.lblEndodonticsSymptomatic.Text = "Not symptom free";
            this.lblEndodonticsSymptomatic.Top = 4.312007F;
            this.lblEndodonticsSymptomatic.Width = 3.498F;
            // 
            // txtEndodonticsSymptomatic
            // 
            this.txtEndodonticsSymptomatic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsSymptomatic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsSymptomatic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsSymptomatic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEndodonticsSymptomatic.Height = 0.2F;
            this.txtEndodonticsSymptomatic.HyperLink = null;
            this.txtEndodonticsSymptomatic.Left = 3.498F;
            this.txtEndodonticsSymptomatic.Name = "txtEndodonticsSymptomatic";
            this.txtEndodonticsSymptomatic.Style = "";
            this.txtEndodonticsSymptomatic.Text = "";
            this.txtEndodonticsSymptomatic.Top = 4.312007F;
            this.txtEndodonticsSymptomatic.Width = 1F;
            // 
            // lblSurgeryPostOpSymptom
            // 
            this.lblSurgeryPostOpSymptom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryPostOpSymptom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryPostOpSymptom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryPostOpSymptom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryPostOpSymptom.Height = 0.2F;
            this.lblSurgeryPostOpSymptom.HyperLink = null;
            this.lblSurgeryPostOpSymptom.Left = 0F;
            this.lblSurgeryPostOpSymptom.Name = "lblSurgeryPostOpSymptom";
            this.lblSurgeryPostOpSymptom.Style = "";
            this.lblSurgeryPostOpSymptom.Text = "Post op symptom";
            this.lblSurgeryPostOpSymptom.Top = 4.812007F;
            this.lblSurgeryPostOpSymptom.Width = 3.498F;
            // 
            // txtSurgeryPostOpSymptom
            // 
            this.txtSurgeryPostOpSymptom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryPostOpSymptom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryPostOpSymptom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryPostOpSymptom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryPostOpSymptom.Height = 0.2F;
            this.txtSurgeryPostOpSymptom.HyperLink = null;
            this.txtSurgeryPostOpSymptom.Left = 3.498F;
            this.txtSurgeryPostOpSymptom.Name = "txtSurgeryPostOpSymptom";
            this.txtSurgeryPostOpSymptom.Style = "";
            this.txtSurgeryPostOpSymptom.Text = "";
            this.txtSurgeryPostOpSymptom.Top = 4.812007F;
            this.txtSurgeryPostOpSymptom.Width = 1F;
            // 
            // lblSurgeryParesthesia
            // 
            this.lblSurgeryParesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryParesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryParesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryParesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSurgeryParesthesia.Height = 0.2F;
            this.lblSurgeryParesthesia.HyperLink = null;
            this.lblSurgeryParesthesia.Left = 0F;
            this.lblSurgeryParesthesia.Name = "lblSurgeryParesthesia";
            this.lblSurgeryParesthesia.Style = "";
            this.lblSurgeryParesthesia.Text = "Paresthesia";
            this.lblSurgeryParesthesia.Top = 5.012007F;
            this.lblSurgeryParesthesia.Width = 3.498F;
            // 
            // txtSurgeryParesthesia
            // 
            this.txtSurgeryParesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryParesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryParesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryParesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSurgeryParesthesia.Height = 0.2F;
            this.txtSurgeryParesthesia.HyperLink = null;
            this.txtSurgeryParesthesia.Left = 3.498F;
            this.txtSurgeryParesthesia.Name = "txtSurgeryParesthesia";
            this.txtSurgeryParesthesia.Style = "";
            this.txtSurgeryParesthesia.Text = "";
            this.txtSurgeryParesthesia.Top = 5.012007F;
            this.txtSurgeryParesthesia.Width = 1F;
            // 
            // lblXrayLostRadiograph
            // 
            this.lblXrayLostRadiograph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayLostRadiograph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayLostRadiograph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayLostRadiograph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayLostRadiograph.Height = 0.2F;
            this.lblXrayLostRadiograph.HyperLink = null;
            this.lblXrayLostRadiograph.Left = 0F;
            this.lblXrayLostRadiograph.Name = "lblXrayLostRadiograph";
            this.lblXrayLostRadiograph.Style = "";
            this.lblXrayLostRadiograph.Text = "Lost radiograph";
            this.lblXrayLostRadiograph.Top = 5.512007F;
            this.lblXrayLostRadiograph.Width = 3.498F;
            // 
            // txtXrayLostRadiograph
            // 
            this.txtXrayLostRadiograph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayLostRadiograph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayLostRadiograph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayLostRadiograph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayLostRadiograph.Height = 0.2F;
            this.txtXrayLostRadiograph.HyperLink = null;
            this.txtXrayLostRadiograph.Left = 3.498F;
            this.txtXrayLostRadiograph.Name = "txtXrayLostRadiograph";
            this.txtXrayLostRadiograph.Style = "";
            this.txtXrayLostRadiograph.Text = "";
            this.txtXrayLostRadiograph.Top = 5.512008F;
            this.txtXrayLostRadiograph.Width = 1F;
            // 
            // lblXrayIo
            // 
            this.lblXrayIo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayIo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayIo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayIo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayIo.Height = 0.2F;
            this.lblXrayIo.HyperLink = null;
            this.lblXrayIo.Left = 0F;
            this.lblXrayIo.Name = "lblXrayIo";
            this.lblXrayIo.Style = "";
            this.lblXrayIo.Text = "IO";
            this.lblXrayIo.Top = 5.712007F;
            this.lblXrayIo.Width = 3.498F;
            // 
            // txtXrayIo
            // 
            this.txtXrayIo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayIo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayIo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayIo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayIo.Height = 0.2F;
            this.txtXrayIo.HyperLink = null;
            this.txtXrayIo.Left = 3.498F;
            this.txtXrayIo.Name = "txtXrayIo";
            this.txtXrayIo.Style = "";
            this.txtXrayIo.Text = "";
            this.txtXrayIo.Top = 5.712008F;
            this.txtXrayIo.Width = 1F;
            // 
            // lblXrayOpg
            // 
            this.lblXrayOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayOpg.Height = 0.2F;
            this.lblXrayOpg.HyperLink = null;
            this.lblXrayOpg.Left = 0F;
            this.lblXrayOpg.Name = "lblXrayOpg";
            this.lblXrayOpg.Style = "";
            this.lblXrayOpg.Text = "OPG";
            this.lblXrayOpg.Top = 5.912008F;
            this.lblXrayOpg.Width = 3.498F;
            // 
            // txtXrayOpg
            // 
            this.txtXrayOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayOpg.Height = 0.2F;
            this.txtXrayOpg.HyperLink = null;
            this.txtXrayOpg.Left = 3.498F;
            this.txtXrayOpg.Name = "txtXrayOpg";
            this.txtXrayOpg.Style = "";
            this.txtXrayOpg.Text = "";
            this.txtXrayOpg.Top = 5.912008F;
            this.txtXrayOpg.Width = 1F;
            // 
            // lblXrayCbct
            // 
            this.lblXrayCbct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayCbct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayCbct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayCbct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblXrayCbct.Height = 0.2F;
            this.lblXrayCbct.HyperLink = null;
            this.lblXrayCbct.Left = 0F;
            this.lblXrayCbct.Name = "lblXrayCbct";
            this.lblXrayCbct.Style = "";
            this.lblXrayCbct.Text = "CBCT";
            this.lblXrayCbct.Top = 6.112007F;
            this.lblXrayCbct.Width = 3.498F;
            // 
            // txtXrayCbct
            // 
            this.txtXrayCbct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayCbct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayCbct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayCbct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtXrayCbct.Height = 0.2F;
            this.txtXrayCbct.HyperLink = null;
            this.txtXrayCbct.Left = 3.498F;
            this.txtXrayCbct.Name = "txtXrayCbct";
            this.txtXrayCbct.Style = "";
            this.txtXrayCbct.Text = "";
            this.txtXrayCbct.Top = 6.112007F;
            this.txtXrayCbct.Width = 1F;
            // 
            // lblOrthodonticsCaries
            // 
            this.lblOrthodonticsCaries.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsCaries.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsCaries.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsCaries.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsCaries.Height = 0.2F;
            this.lblOrthodonticsCaries.HyperLink = null;
            this.lblOrthodonticsCaries.Left = 0F;
            this.lblOrthodonticsCaries.Name = "lblOrthodonticsCaries";
            this.lblOrthodonticsCaries.Style = "";
            this.lblOrthodonticsCaries.Text = "Caries";
            this.lblOrthodonticsCaries.Top = 6.612007F;
            this.lblOrthodonticsCaries.Width = 3.498F;
            // 
            // txtOrthodonticsCaries
            // 
            this.txtOrthodonticsCaries.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsCaries.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsCaries.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsCaries.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsCaries.Height = 0.2F;
            this.txtOrthodonticsCaries.HyperLink = null;
            this.txtOrthodonticsCaries.Left = 3.498F;
            this.txtOrthodonticsCaries.Name = "txtOrthodonticsCaries";
            this.txtOrthodonticsCaries.Style = "";
            this.txtOrthodonticsCaries.Text = "";
            this.txtOrthodonticsCaries.Top = 6.612007F;
            this.txtOrthodonticsCaries.Width = 1F;
            // 
            // lblOrthodonticsPulpaNecrosis
            // 
            this.lblOrthodonticsPulpaNecrosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsPulpaNecrosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsPulpaNecrosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsPulpaNecrosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsPulpaNecrosis.Height = 0.2F;
            this.lblOrthodonticsPulpaNecrosis.HyperLink = null;
            this.lblOrthodonticsPulpaNecrosis.Left = 0F;
            this.lblOrthodonticsPulpaNecrosis.Name = "lblOrthodonticsPulpaNecrosis";
            this.lblOrthodonticsPulpaNecrosis.Style = "";
            this.lblOrthodonticsPulpaNecrosis.Text = "Pulpa necrosis";
            this.lblOrthodonticsPulpaNecrosis.Top = 6.812007F;
            this.lblOrthodonticsPulpaNecrosis.Width = 3.498F;
            // 
            // txtOrthodonticsPulpaNecrosis
            // 
            this.txtOrthodonticsPulpaNecrosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsPulpaNecrosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsPulpaNecrosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsPulpaNecrosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsPulpaNecrosis.Height = 0.2F;
            this.txtOrthodonticsPulpaNecrosis.HyperLink = null;
            this.txtOrthodonticsPulpaNecrosis.Left = 3.498F;
            this.txtOrthodonticsPulpaNecrosis.Name = "txtOrthodonticsPulpaNecrosis";
            this.txtOrthodonticsPulpaNecrosis.Style = "";
            this.txtOrthodonticsPulpaNecrosis.Text = "";
            this.txtOrthodonticsPulpaNecrosis.Top = 6.812007F;
            this.txtOrthodonticsPulpaNecrosis.Width = 1F;
            // 
            // lblOrthodonticsRootResorption
            // 
            this.lblOrthodonticsRootResorption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsRootResorption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsRootResorption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsRootResorption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOrthodonticsRootResorption.Height = 0.2F;
            this.lblOrthodonticsRootResorption.HyperLink = null;
            this.lblOrthodonticsRootResorption.Left = 0F;
            this.lblOrthodonticsRootResorption.Name = "lblOrthodonticsRootResorption";
            this.lblOrthodonticsRootResorption.Style = "";
            this.lblOrthodonticsRootResorption.Text = "Pulpa resorption";
            this.lblOrthodonticsRootResorption.Top = 7.012007F;
            this.lblOrthodonticsRootResorption.Width = 3.498F;
            // 
            // txtOrthodonticsRootResorption
            // 
            this.txtOrthodonticsRootResorption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsRootResorption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsRootResorption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsRootResorption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOrthodonticsRootResorption.Height = 0.2F;
            this.txtOrthodonticsRootResorption.HyperLink = null;
            this.txtOrthodonticsRootResorption.Left = 3.498F;
            this.txtOrthodonticsRootResorption.Name = "txtOrthodonticsRootResorption";
            this.txtOrthodonticsRootResorption.Style = "";
            this.txtOrthodonticsRootResorption.Text = "";
            this.txtOrthodonticsRootResorption.Top = 7.012008F;
            this.txtOrthodonticsRootResorption.Width = 1F;
            // 
            // lblPedodonticsPedodontics
            // 
            this.lblPedodonticsPedodontics.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPedodonticsPedodontics.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPedodonticsPedodontics.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPedodonticsPedodontics.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPedodonticsPedodontics.Height = 0.2F;
            this.lblPedodonticsPedodontics.HyperLink = null;
            this.lblPedodonticsPedodontics.Left = 0F;
            this.lblPedodonticsPedodontics.Name = "lblPedodonticsPedodontics";
            this.lblPedodonticsPedodontics.Style = "";
            this.lblPedodonticsPedodontics.Text = "Pedodontics";
            this.lblPedodonticsPedodontics.Top = 7.512008F;
            this.lblPedodonticsPedodontics.Width = 3.498F;
            // 
            // txtPedodontics
            // 
            this.txtPedodontics.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPedodontics.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPedodontics.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPedodontics.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPedodontics.Height = 0.2F;
            this.txtPedodontics.HyperLink = null;
            this.txtPedodontics.Left = 3.498F;
            this.txtPedodontics.Name = "txtPedodontics";
            this.txtPedodontics.Style = "";
            this.txtPedodontics.Text = "";
            this.txtPedodontics.Top = 7.512008F;
            this.txtPedodontics.Width = 1F;
            // 
            // lblItBackUp
            // 
            this.lblItBackUp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItBackUp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItBackUp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItBackUp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItBackUp.Height = 0.2F;
            this.lblItBackUp.HyperLink = null;
            this.lblItBackUp.Left = 0F;
            this.lblItBackUp.Name = "lblItBackUp";
            this.lblItBackUp.Style = "";
            this.lblItBackUp.Text = "Back up";
            this.lblItBackUp.Top = 8.012008F;
            this.lblItBackUp.Width = 3.498F;
            // 
            // txtItBackUp
            // 
            this.txtItBackUp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItBackUp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItBackUp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItBackUp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItBackUp.Height = 0.2F;
            this.txtItBackUp.HyperLink = null;
            this.txtItBackUp.Left = 3.498F;
            this.txtItBackUp.Name = "txtItBackUp";
            this.txtItBackUp.Style = "";
            this.txtItBackUp.Text = "";
            this.txtItBackUp.Top = 8.012008F;
            this.txtItBackUp.Width = 1F;
            // 
            // lblItInfringementPrivacy
            // 
            this.lblItInfringementPrivacy.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItInfringementPrivacy.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItInfringementPrivacy.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItInfringementPrivacy.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItInfringementPrivacy.Height = 0.2F;
            this.lblItInfringementPrivacy.HyperLink = null;
            this.lblItInfringementPrivacy.Left = 0F;
            this.lblItInfringementPrivacy.Name = "lblItInfringementPrivacy";
            this.lblItInfringementPrivacy.Style = "";
            this.lblItInfringementPrivacy.Text = "Infringement, privacy";
            this.lblItInfringementPrivacy.Top = 8.212008F;
            this.lblItInfringementPrivacy.Width = 3.498F;
            // 
            // txtItInfringementPrivacy
            // 
            this.txtItInfringementPrivacy.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItInfringementPrivacy.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItInfringementPrivacy.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItInfringementPrivacy.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItInfringementPrivacy.Height = 0.2F;
            this.txtItInfringementPrivacy.HyperLink = null;
            this.txtItInfringementPrivacy.Left = 3.498F;
            this.txtItInfringementPrivacy.Name = "txtItInfringementPrivacy";
            this.txtItInfringementPrivacy.Style = "";
            this.txtItInfringementPrivacy.Text = "";
            this.txtItInfringementPrivacy.Top = 8.212008F;
            this.txtItInfringementPrivacy.Width = 1F;
            // 
            // lblItSystemOutOfOrder
            // 
            this.lblItSystemOutOfOrder.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItSystemOutOfOrder.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItSystemOutOfOrder.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItSystemOutOfOrder.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblItSystemOutOfOrder.Height = 0.2F;
            this.lblItSystemOutOfOrder.HyperLink = null;
            this.lblItSystemOutOfOrder.Left = 0F;
            this.lblItSystemOutOfOrder.Name = "lblItSystemOutOfOrder";
            this.lblItSystemOutOfOrder.Style = "";
            this.lblItSystemOutOfOrder.Text = "System out of order";
            this.lblItSystemOutOfOrder.Top = 8.412008F;
            this.lblItSystemOutOfOrder.Width = 3.498F;
            // 
            // txtItSystemOutOfOrder
            // 
            this.txtItSystemOutOfOrder.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItSystemOutOfOrder.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItSystemOutOfOrder.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItSystemOutOfOrder.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtItSystemOutOfOrder.Height = 0.2F;
            this.txtItSystemOutOfOrder.HyperLink = null;
            this.txtItSystemOutOfOrder.Left = 3.498F;
            this.txtItSystemOutOfOrder.Name = "txtItSystemOutOfOrder";
            this.txtItSystemOutOfOrder.Style = "";
            this.txtItSystemOutOfOrder.Text = "";
            this.txtItSystemOutOfOrder.Top = 8.412008F;
            this.txtItSystemOutOfOrder.Width = 1F;
            // 
            // lblCustomercareNew
            // 
            this.lblCustomercareNew.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareNew.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareNew.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareNew.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareNew.Height = 0.2F;
            this.lblCustomercareNew.HyperLink = null;
            this.lblCustomercareNew.Left = 0F;
            this.lblCustomercareNew.Name = "lblCustomercareNew";
            this.lblCustomercareNew.Style = "";
            this.lblCustomercareNew.Text = "New customer";
            this.lblCustomercareNew.Top = 8.912008F;
            this.lblCustomercareNew.Width = 3.498F;
            // 
            // txtCustomercareNew
            // 
            this.txtCustomercareNew.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareNew.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareNew.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareNew.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareNew.Height = 0.2F;
            this.txtCustomercareNew.HyperLink = null;
            this.txtCustomercareNew.Left = 3.498F;
            this.txtCustomercareNew.Name = "txtCustomercareNew";
            this.txtCustomercareNew.Style = "";
            this.txtCustomercareNew.Text = "";
            this.txtCustomercareNew.Top = 8.912008F;
            this.txtCustomercareNew.Width = 1F;
            // 
            // lblCustomercareAudit
            // 
            this.lblCustomercareAudit.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareAudit.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareAudit.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareAudit.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareAudit.Height = 0.2F;
            this.lblCustomercareAudit.HyperLink = null;
            this.lblCustomercareAudit.Left = 0F;
            this.lblCustomercareAudit.Name = "lblCustomercareAudit";
            this.lblCustomercareAudit.Style = "";
            this.lblCustomercareAudit.Text = "Audit customer";
            this.lblCustomercareAudit.Top = 9.112007F;
            this.lblCustomercareAudit.Width = 3.498F;
            // 
            // txtCustomercareAudit
            // 
            this.txtCustomercareAudit.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareAudit.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareAudit.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareAudit.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareAudit.Height = 0.2F;
            this.txtCustomercareAudit.HyperLink = null;
            this.txtCustomercareAudit.Left = 3.498F;
            this.txtCustomercareAudit.Name = "txtCustomercareAudit";
            this.txtCustomercareAudit.Style = "";
            this.txtCustomercareAudit.Text = "";
            this.txtCustomercareAudit.Top = 9.112007F;
            this.txtCustomercareAudit.Width = 1F;
            // 
            // lblCustomercareCalculations
            // 
            this.lblCustomercareCalculations.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareCalculations.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareCalculations.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareCalculations.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareCalculations.Height = 0.2F;
            this.lblCustomercareCalculations.HyperLink = null;
            this.lblCustomercareCalculations.Left = 0F;
            this.lblCustomercareCalculations.Name = "lblCustomercareCalculations";
            this.lblCustomercareCalculations.Style = "";
            this.lblCustomercareCalculations.Text = "Calculation of costs";
            this.lblCustomercareCalculations.Top = 9.312008F;
            this.lblCustomercareCalculations.Width = 3.498F;
            // 
            // txtCustomercareCalculations
            // 
            this.txtCustomercareCalculations.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareCalculations.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareCalculations.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareCalculations.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareCalculations.Height = 0.2F;
            this.txtCustomercareCalculations.HyperLink = null;
            this.txtCustomercareCalculations.Left = 3.498F;
            this.txtCustomercareCalculations.Name = "txtCustomercareCalculations";
            this.txtCustomercareCalculations.Style = "";
            this.txtCustomercareCalculations.Text = "";
            this.txtCustomercareCalculations.Top = 9.312008F;
            this.txtCustomercareCalculations.Width = 1F;
            // 
            // lblCustomercareDissatisfaction
            // 
            this.lblCustomercareDissatisfaction.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareDissatisfaction.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareDissatisfaction.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareDissatisfaction.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomercareDissatisfaction.Height = 0.2F;
            this.lblCustomercareDissatisfaction.HyperLink = null;
            this.lblCustomercareDissatisfaction.Left = 0F;
            this.lblCustomercareDissatisfaction.Name = "lblCustomercareDissatisfaction";
            this.lblCustomercareDissatisfaction.Style = "";
            this.lblCustomercareDissatisfaction.Text = "Dissatisfied customer";
            this.lblCustomercareDissatisfaction.Top = 9.512008F;
            this.lblCustomercareDissatisfaction.Width = 3.498F;
            // 
            // txtCustomercareDissatisfaction
            // 
            this.txtCustomercareDissatisfaction.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareDissatisfaction.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareDissatisfaction.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareDissatisfaction.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomercareDissatisfaction.Height = 0.2F;
            this.txtCustomercareDissatisfaction.HyperLink = null;
            this.txtCustomercareDissatisfaction.Left = 3.498F;
            this.txtCustomercareDissatisfaction.Name = "txtCustomercareDissatisfaction";
            this.txtCustomercareDissatisfaction.Style = "";
            this.txtCustomercareDissatisfaction.Text = "";
            this.txtCustomercareDissatisfaction.Top = 9.512008F;
            this.txtCustomercareDissatisfaction.Width = 1F;
            // 
            // lblDeviationReport
            // 
            this.lblDeviationReport.Height = 0.29F;
            this.lblDeviationReport.HyperLink = null;
            this.lblDeviationReport.Left = 0F;
            this.lblDeviationReport.Name = "lblDeviationReport";
            this.lblDeviationReport.Style = "font-size: 18pt; font-weight: bold; white-space: inherit";
            this.lblDeviationReport.Text = "Deviation Statistics Report";
            this.lblDeviationReport.Top = 0F;
            this.lblDeviationReport.Width = 3.941F;
            // 
            // lblDateIntervall
            // 
            this.lblDateIntervall.Height = 0.2F;
            this.lblDateIntervall.HyperLink = null;
            this.lblDateIntervall.Left = 4.525F;
            this.lblDateIntervall.Name = "lblDateIntervall";
            this.lblDateIntervall.Style = "font-size: 9pt";
            this.lblDateIntervall.Text = "Date intervall";
            this.lblDateIntervall.Top = 0F;
            this.lblDateIntervall.Width = 1.092F;
            // 
            // txtDateIntervall
            // 
            this.txtDateIntervall.Height = 0.2F;
            this.txtDateIntervall.HyperLink = null;
            this.txtDateIntervall.Left = 5.617F;
            this.txtDateIntervall.Name = "txtDateIntervall";
            this.txtDateIntervall.Style = "font-size: 9pt";
            this.txtDateIntervall.Text = "";
            this.txtDateIntervall.Top = 0F;
            this.txtDateIntervall.Width = 1.446F;
            // 
            // lblEmployeeBusinessEnterprise
            // 
            this.lblEmployeeBusinessEnterprise.Height = 0.3240001F;
            this.lblEmployeeBusinessEnterprise.HyperLink = null;
            this.lblEmployeeBusinessEnterprise.Left = 4.525F;
            this.lblEmployeeBusinessEnterprise.Name = "lblEmployeeBusinessEnterprise";
            this.lblEmployeeBusinessEnterprise.Style = "font-size: 9pt";
            this.lblEmployeeBusinessEnterprise.Text = "Employee/Business/Enterprise";
            this.lblEmployeeBusinessEnterprise.Top = 0.2F;
            this.lblEmployeeBusinessEnterprise.Width = 2.538001F;
            // 
            // reportHeader
            // 
            this.reportHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblDeviationReport,
            this.lblDateIntervall,
            this.txtDateIntervall,
            this.lblEmployeeBusinessEnterprise});
            this.reportHeader.Height = 0.5879168F;
            this.reportHeader.Name = "reportHeader";
            // 
            // reportFooter
            // 
            this.reportFooter.Height = 0F;
            this.reportFooter.Name = "reportFooter";
            // 
            // rptDeviationStatisticsSums
            // 
            this.MasterReport = false;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
            this.PageSettings.PaperHeight = 11.69291F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.267716F;
            this.PrintWidth = 7.115F;
            this.Sections.Add(this.reportHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.reportFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10" +
                        "pt; color: Black; ddo-char-set: 186", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.lblFilling)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProsthetics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgery)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXray)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblIT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerCare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSum)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingDroppedFractured)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingDroppedFractured)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingGrinding)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingGrinding)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFillingRemake)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingRemake)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsImpression)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsImpression)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsScan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsScan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsDeliveryDentalLab)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsDeliveryDentalLab)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFitting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFitting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProstheticsProvisorium)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsProvisorium)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsInstrumentFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsInstrumentFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsPerforation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsPerforation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsCrownRootFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsCrownRootFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsProvisoriumDislodged)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsProvisoriumDislodged)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsShortRootfilling)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsShortRootfilling)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsRootFillingExcess)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsRootFillingExcess)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsSymptomatic)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsSymptomatic)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgeryPostOpSymptom)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryPostOpSymptom)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgeryParesthesia)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryParesthesia)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayLostRadiograph)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayLostRadiograph)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayIo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayIo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayOpg)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayOpg)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXrayCbct)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXrayCbct)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsCaries)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsCaries)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsPulpaNecrosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsPulpaNecrosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsRootResorption)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsRootResorption)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodonticsPedodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPedodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItBackUp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItBackUp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItInfringementPrivacy)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItInfringementPrivacy)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblItSystemOutOfOrder)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtItSystemOutOfOrder)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareNew)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareNew)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareAudit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareAudit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareCalculations)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareCalculations)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomercareDissatisfaction)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomercareDissatisfaction)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDateIntervall)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDateIntervall)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployeeBusinessEnterprise)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

    }
    #endregion
}

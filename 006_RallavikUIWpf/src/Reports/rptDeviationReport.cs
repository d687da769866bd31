/*
 * Builds a printable deviation form as an ActiveReports layout. A page header shows employee,
 * business, customer number and patient name, and the detail section shows category headings with
 * checkboxes, each category followed by an optional free-text line. Both constructors call
 * InitializeComponent first, because it creates every control the later steps write to. Translate
 * then replaces the designer's English texts with resource strings. Only the Guid constructor
 * builds a Deviation and copies its flags and texts into the controls. Header values come from the
 * OpusGlobal singleton's active objects, not from the Deviation.
 */
using System;
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.BusinessLogic.Entities;

namespace Rallavik.UI.Wpf.Reports
{
    /// <summary>
    /// Summary description for rptDeviationReport.
    /// </summary>
    public partial class rptDeviationReport : ActiveReport
    {
        /// <summary>
        /// Produces a blank, translated form: header value labels keep the null Text set in
        /// InitializeComponent, and the free-text boxes keep their designer sample texts, such as
        /// "textBox1".
        /// </summary>
        public rptDeviationReport()
        {
            // Must run before Translate, since Translate assigns Text on fields that are only
            // instantiated here; reversing the calls would throw a NullReferenceException.
            InitializeComponent();
            Translate();
        }

        /// <summary>
        /// Builds a filled-in report for one deviation, identified by its GUID.
        /// </summary>
        public rptDeviationReport(Guid deviationGUID)
        {
            InitializeComponent();

            // dev must be set before the fill steps below, which read every flag from it.
            // Translate does not touch dev, so its position relative to this line does not matter.
            dev = new Deviation(0, deviationGUID);
            Translate();

            //Now populate the fields with the data
            this.txtEmployee.Text = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedName;
            // Header values are read from whatever employee, business and customer are active in
            // OpusGlobal when the report is constructed, so they can differ from the deviation's
            // own context.
            this.txtBusiness.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.CompanyName;
            // CustomerNumber is turned into text with ToString because the header value controls
            // are Labels holding strings.
            this.txtCustomerNo.Text = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString();
            this.txtPatientName.Text = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.DisplayedName;

            //Now fill the fields
            this.chkboxFillingDroppedFractured.Checked = dev.FillingDroppedFractured;
            // Each checkbox is set straight from the matching bool on the Deviation, so an
            // unchecked box means the property was false.
            this.chkBoxFillingHypersensibilityPercussion.Checked = dev.FillingHypersensibilityPercussion;
            this.chkBoxFillingGrinding.Checked = dev.FillingGrinding;
            this.chkBoxFillingRemake.Checked = dev.FillingRemake;
            // Only an exact empty string hides the box. A null text compares unequal to "", so it
            // is assigned and the box stays visible. When the box is hidden, lblOther10 on the
            // same row still prints "Other".
            if (dev.FillingOtherText != "")
                this.txtFillingOther.Text = dev.FillingOtherText;
            else
                this.txtFillingOther.Visible = false;

            // The prosthetics block follows the same pattern: seven flags, then the conditional
            // free-text line beside lblOther9.
            this.chkBoxProstheticsImpression.Checked = dev.ProstheticsImpression;
            this.chkBoxProstheticsScan.Checked = dev.ProstheticsScan;
            this.chkBoxProstheticsFracture.Checked = dev.ProstheticsFracture;
            this.chkBoxProstheticsHypersensibilityPercussion.Checked = dev.ProstheticsHypersensibilityPercussion;
            // The control and the property names differ here: the DentalLab checkbox reads
            // ProstheticsDeliveryDentalLab.
            this.chkBoxProstheticsDentalLab.Checked = dev.ProstheticsDeliveryDentalLab;
            this.chkBoxProstheticsFitting.Checked = dev.ProstheticsFitting;
            this.chkBoxProstheticsProvisorium.Checked = dev.ProstheticsProvisorium;

            // Hidden on "" just as the filling text is; lblOther9 remains.
            if (dev.ProstheticsOtherText != "")
                this.txtProstheticsOther.Text = dev.ProstheticsOtherText;
            else
                this.txtProstheticsOther.Visible = false;

            // Seven endodontics flags, then its free-text box beside lblOther8.
            this.chkBoxEndodonticsInstrumentFracture.Checked = dev.EndodonticsInstrumentFracture;
            this.chkBoxEndodonticsPerforation.Checked = dev.EndodonticsPerforation;
            this.chkBoxEndodonticsCrownRootFracture.Checked = dev.EndodonticsCrownRootFracture;
            this.chkBoxEndodonticsProvisoriumDislodged.Checked = dev.EndodonticsProvisoriumDislodged;
            // The property is spelled EndodonticsShortRootfilling, with a lowercase f, unlike the
            // control name.
            this.chkBoxEndodonticsShortRootFilling.Checked = dev.EndodonticsShortRootfilling;
            this.chkBoxEndodonticsRootFillingExcess.Checked = dev.EndodonticsRootFillingExcess;
            this.chkBoxEndodonticsSymptomatic.Checked = dev.EndodonticsSymptomatic;
            // Same empty-string rule for the endodontics free text.
            if (dev.EndodonticsOtherText != "")
                this.txtEndodonticsOther.Text = dev.EndodonticsOtherText;
            else
                this.txtEndodonticsOther.Visible = false;

            // The surgery block has two flags; its free text sits beside lblOther7.
            this.chkBoxSurgeryPostOpSymptom.Checked = dev.SurgeryPostOpSymptom;
            this.chkBoxSurgeryParesthesia.Checked = dev.SurgeryParesthesia;
            // Same empty-string rule for the surgery free text.
            if (dev.SurgeryOtherText != "")
                this.txtSurgeryOther.Text = dev.SurgeryOtherText;
            else
                this.txtSurgeryOther.Visible = false;

            // Four X-ray flags; the free-text box beside lblOther6 is the lowest control in the
            // detail section, at 6.35 of its 6.84375 height.
            this.chkBoxXRayLostRadiograph.Checked = dev.XRayLostRadiograph;
            this.chkBoxXRayIO.Checked = dev.XRayIO;
            this.chkBoxXRayOPG.Checked = dev.XRayOPG;
            this.chkBoxXRayCBCT.Checked = dev.XRayCBCT;
            // Same empty-string rule for the X-ray free text.
            if (dev.XRayOtherText != "")
                this.txtXRayOther.Text = dev.XRayOtherText;
            else
                this.txtXRayOther.Visible = false;

            // The orthodontics flags are in the right-hand column at Left 5.187998; its free text
            // sits beside lblOther4.
            this.chkBoxOrthodonticsCaries.Checked = dev.OrthodonticsCaries;
            this.chkBoxOrthodonticsPulpaNecrosis.Checked = dev.OrthodonticsPulpaNecrosis;
            this.chkBoxOrthodonticsRootResorption.Checked = dev.OrthodonticsRootResorption;
            // Same empty-string rule for the orthodontics free text.
            if (dev.OrthodonticsOtherText != "")
                this.txtOrthodonticsOther.Text = dev.OrthodonticsOtherText;
            else
                this.txtOrthodonticsOther.Visible = false;

            // Pedodontics has a single checkbox plus free text beside lblOther5.
            this.chkBoxPedodontics.Checked = dev.Pedodontics;
            // Same empty-string rule for the pedodontics free text.
            if (dev.PedodonticsOtherText != "")
                this.txtPedodonticsOther.Text = dev.PedodonticsOtherText;
            else
                this.txtPedodonticsOther.Visible = false;

            // The IT free-text box is 0.4 high, twice the other boxes, so its text has room for
            // two lines.
            this.chkBoxITBackUp.Checked = dev.ITBackUp;
            this.chkBoxITInfringementPrivacy.Checked = dev.ITInfringementPrivacy;
            this.chkBoxITSystemOutOfOrder.Checked = dev.ITSystemOutOfOrder;
            // Same empty-string rule for the IT free text.
            if (dev.ITOtherText != "")
                this.txtITOther.Text = dev.ITOtherText;
            else
                this.txtITOther.Visible = false;

            // The customer care free text sits beside lblOther2 and, unlike the other boxes, is
            // 2.5 wide.
            this.chkBoxCustomerCareNew.Checked = dev.CustomerCareNew;
            this.chkBoxCustomerCareAudit.Checked = dev.CustomerCareAudit;
            this.chkBoxCustomerCareCalculations.Checked = dev.CustomerCareCalculations;
            this.chkBoxCustomerCareDissatisfaction.Checked = dev.CustomerCareDissatisfaction;
            // Same empty-string rule for the customer care free text.
            if (dev.CustomerCareOtherText != "")
                this.txtCustomerCareOther.Text = dev.CustomerCareOtherText;
            else
                this.txtCustomerCareOther.Visible = false;

            // The general Other text is assigned without the empty-string check, so this box is
            // never hidden and replaces the designer's sample text whatever its value.
            this.txtOther.Text = dev.Other;
        }

        #region Active Reports Designer generated code
        /// <summary>
        /// The report sections. InitializeComponent adds them as header, detail, then footer; the
        /// footer has zero height, so it prints nothing.
        /// </summary>
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        #endregion
        /// <summary>
        /// Bold category headings. Five sit in the left column at Left 0, and five sit in the right
        /// column at Left 3.887, each on the row of its first checkbox.
        /// </summary>
        private Label lblFilling;
        private Label lblProsthetics;
        private Label lblEndodontics;
        private Label lblSurgery;
        private Label lblXray;
        private Label lblOrthodontics;
        private Label lblPedodontics;
        private Label lblIT;
        private Label lblCustomerCare;
        private Label lblOther;
        /// <summary>
        /// One checkbox per Deviation flag, at Left 1.3 for left-column categories and near 5.188
        /// for right-column ones, in 0.2-high rows.
        /// </summary>
        private CheckBox chkboxFillingDroppedFractured;
        private CheckBox chkBoxFillingHypersensibilityPercussion;
        private CheckBox chkBoxFillingGrinding;
        private CheckBox chkBoxFillingRemake;
        private CheckBox chkBoxProstheticsImpression;
        private CheckBox chkBoxProstheticsScan;
        private CheckBox chkBoxProstheticsFracture;
        private CheckBox chkBoxProstheticsHypersensibilityPercussion;
        private CheckBox chkBoxProstheticsDentalLab;
        private CheckBox chkBoxProstheticsFitting;
        private CheckBox chkBoxProstheticsProvisorium;
        private CheckBox chkBoxEndodonticsInstrumentFracture;
        private CheckBox chkBoxEndodonticsPerforation;
        private CheckBox chkBoxEndodonticsCrownRootFracture;
        private CheckBox chkBoxEndodonticsProvisoriumDislodged;
        private CheckBox chkBoxEndodonticsShortRootFilling;
        private CheckBox chkBoxEndodonticsRootFillingExcess;
        private CheckBox chkBoxEndodonticsSymptomatic;
        private CheckBox chkBoxSurgeryPostOpSymptom;
        private CheckBox chkBoxSurgeryParesthesia;
        private CheckBox chkBoxXRayLostRadiograph;
        private CheckBox chkBoxXRayIO;
        private CheckBox chkBoxXRayOPG;
        private CheckBox chkBoxXRayCBCT;
        private CheckBox chkBoxOrthodonticsCaries;
        private CheckBox chkBoxOrthodonticsPulpaNecrosis;
        private CheckBox chkBoxOrthodonticsRootResorption;
        private CheckBox chkBoxPedodontics;
        private CheckBox chkBoxITBackUp;
        private CheckBox chkBoxITInfringementPrivacy;
        private CheckBox chkBoxITSystemOutOfOrder;
        private CheckBox chkBoxCustomerCareNew;
        private CheckBox chkBoxCustomerCareAudit;
        private CheckBox chkBoxCustomerCareCalculations;
        private CheckBox chkBoxCustomerCareDissatisfaction;
        /// <summary>
        /// The general Other text, placed on the row of the lblOther heading at Top 3.74.
        /// </summary>
        private TextBox txtOther;
        /// <summary>
        /// Static header captions; Translate overwrites their Text.
        /// </summary>
        private Label lblDeviationReport;
        private Label lblBusiness;
        private Label lblEmployee;
        private Label lblCustomerNo;
        private Label lblPatientName;
        /// <summary>
        /// The header value controls are Labels despite the txt prefix. They start with a null Text
        /// and are filled only by the Guid constructor.
        /// </summary>
        private Label txtCustomerNo;
        private Label txtPatientName;
        private Label txtEmployee;
        private Label txtBusiness;
        /// <summary>
        /// The horizontal rule at 1.135 under the header fields, spanning the full 7.6 width.
        /// </summary>
        private Line Line3;
        /// <summary>
        /// Per-category free-text boxes, hidden by the Guid constructor when their text is "".
        /// </summary>
        private TextBox txtFillingOther;
        private TextBox txtProstheticsOther;
        private TextBox txtEndodonticsOther;
        private TextBox txtSurgeryOther;
        private TextBox txtXRayOther;
        private TextBox txtOrthodonticsOther;
        private TextBox txtPedodonticsOther;
        private TextBox txtITOther;
        private TextBox txtCustomerCareOther;
        /// <summary>
        /// Small "Other" captions in front of each free-text box, matched by row. Number 2 is
        /// customer care, 3 IT, 4 orthodontics, 5 pedodontics, 6 X-ray, 7 surgery, 8 endodontics, 9
        /// prosthetics and 10 filling.
        /// </summary>
        private Label lblOther2;
        private Label lblOther3;
        private Label lblOther4;
        private Label lblOther5;
        private Label lblOther6;
        private Label lblOther7;
        private Label lblOther8;
        private Label lblOther9;
        private Label lblOther10;

        /// <summary>
        /// Adds no cleanup of its own; disposal is left entirely to the base class.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region Private properties and methods
        /// <summary>
        /// The deviation shown by the report. It stays null after the parameterless constructor and
        /// is never read there.
        /// </summary>
        private Deviation dev { get; set; }

        /// <summary>
        /// Replaces every designer-set caption with a resource string, so the printed language
        /// follows the resource lookup. Field values and free texts are not touched.
        /// </summary>
        private void Translate()
        {
            // Header captions come first, then each category heading followed by its checkbox
            // captions.
            lblDeviationReport.Text = Properties.Resources.Deviation_lblDeviationReport;
            lblEmployee.Text = Properties.Resources.Deviation_lblEmployee;
            lblBusiness.Text = Properties.Resources.Deviation_lblBusiness;
            lblCustomerNo.Text = Properties.Resources.Deviation_lblCustomerNo;
            lblPatientName.Text = Properties.Resources.Deviation_lblPatientName;
            lblFilling.Text = Properties.Resources.Deviation_lblFilling;
            this.chkboxFillingDroppedFractured.Text = Properties.Resources.Deviation_FillingDroppedFractured;
            this.chkBoxFillingHypersensibilityPercussion.Text = Properties.Resources.Deviation_FillingHypersensibilityPercussion;
            this.chkBoxFillingGrinding.Text = Properties.Resources.Deviation_FillingGrinding;
            this.chkBoxFillingRemake.Text = Properties.Resources.Deviation_FillingRemake;
            lblProsthetics.Text = Properties.Resources.Deviation_lblProsthetics;
            this.chkBoxProstheticsImpression.Text = Properties.Resources.Deviation_ProstheticsImpression;
            this.chkBoxProstheticsScan.Text = Properties.Resources.Deviation_ProstheticsScan;
            this.chkBoxProstheticsFracture.Text = Properties.Resources.Deviation_ProstheticsFracture;
            this.chkBoxProstheticsHypersensibilityPercussion.Text = Properties.Resources.Deviation_ProstheticsHypersensibilityPercussion;
            this.chkBoxProstheticsDentalLab.Text = Properties.Resources.Deviation_ProstheticsDentalLab;
            this.chkBoxProstheticsFitting.Text = Properties.Resources.Deviation_ProstheticsFitting;
            this.chkBoxProstheticsProvisorium.Text = Properties.Resources.Deviation_ProstheticsProvisorium;
            lblEndodontics.Text = Properties.Resources.Deviation_lblEndodontics;
            this.chkBoxEndodonticsInstrumentFracture.Text = Properties.Resources.Deviation_EndodonticsInstrumentFracture;
            this.chkBoxEndodonticsPerforation.Text = Properties.Resources.Deviation_EndodonticsPerforation;
            this.chkBoxEndodonticsCrownRootFracture.Text = Properties.Resources.Deviation_EndodonticsCrownRootFracture;
            this.chkBoxEndodonticsProvisoriumDislodged.Text = Properties.Resources.Deviation_EndodonticsProvisoriumDislodged;
            this.chkBoxEndodonticsShortRootFilling.Text = Properties.Resources.Deviation_EndodonticsShortRootFilling;
            this.chkBoxEndodonticsRootFillingExcess.Text = Properties.Resources.Deviation_EndodonticsRootFillingExcess;
            this.chkBoxEndodonticsSymptomatic.Text = Properties.Resources.Deviation_EndodonticsSymptomatic;
            lblSurgery.Text = Properties.Resources.Deviation_lblSurgery;
            this.chkBoxSurgeryPostOpSymptom.Text = Properties.Resources.Deviation_SurgeryPostOpSymptom;
            this.chkBoxSurgeryParesthesia.Text = Properties.Resources.Deviation_SurgeryParesthesia;
            lblXray.Text = Properties.Resources.Deviation_lblXRay;
            this.chkBoxXRayLostRadiograph.Text = Properties.Resources.Deviation_XRayLostRadiograph;
            this.chkBoxXRayIO.Text = Properties.Resources.Deviation_XRayIO;
            this.chkBoxXRayOPG.Text = Properties.Resources.Deviation_XRayOPG;
            this.chkBoxXRayCBCT.Text = Properties.Resources.Deviation_XRayCBCT;
            lblOrthodontics.Text = Properties.Resources.Deviation_lblOrthodontics;
            this.chkBoxOrthodonticsCaries.Text = Properties.Resources.Deviation_OrthodonticsCaries;
            this.chkBoxOrthodonticsPulpaNecrosis.Text = Properties.Resources.Deviation_OrthodonticsPulpaNecrosis;
            this.chkBoxOrthodonticsRootResorption.Text = Properties.Resources.Deviation_OrthodonticsRootResorption;
            lblPedodontics.Text = Properties.Resources.Deviation_lblPedodontics;
            this.chkBoxPedodontics.Text = Properties.Resources.Deviation_Pedodontics;
            lblIT.Text = Properties.Resources.Deviation_lblIT;
            this.chkBoxITBackUp.Text = Properties.Resources.Deviation_ITBackUp;
            this.chkBoxITInfringementPrivacy.Text = Properties.Resources.Deviation_ITInfringementPrivacy;
            this.chkBoxITSystemOutOfOrder.Text = Properties.Resources.Deviation_ITSystemOutOfOrder;
            lblCustomerCare.Text = Properties.Resources.Deviation_lblCustomerCare;
            this.chkBoxCustomerCareNew.Text = Properties.Resources.Deviation_CustomerCareNew;
            this.chkBoxCustomerCareAudit.Text = Properties.Resources.Deviation_CustomerCareAudit;
            this.chkBoxCustomerCareCalculations.Text = Properties.Resources.Deviation_CustomerCareCalculations;
            this.chkBoxCustomerCareDissatisfaction.Text = Properties.Resources.Deviation_CustomerCareDissatisfaction;
            // The main Other heading and all nine per-category Other captions share one resource
            // string, so changing it changes all ten.
            lblOther.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther2.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther3.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther4.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther5.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther6.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther7.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther8.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther9.Text = Properties.Resources.Deviation_lblOther;
            this.lblOther10.Text = Properties.Resources.Deviation_lblOther;
        }
        #endregion
    }
}

/*
 * Fills and localizes a paper claim form whose layout comes from InitializeComponent: fixed header
 * and footer labels, a treatment table bound row by row, and ticks, signatures and totals. The
 * constructor sets the page count and the language, and the page label is built there.
 * SetPatientData and SetSv3FormData then push in the patient, form and treatment data before the
 * report runs. SetSv3FormData also resets the row counter that detail_Format advances once per
 * printed detail row. Because detail rows repeat to fill the page, that counter can pass the
 * table's row count, and those rows stay blank.
 */
using System;
using System.Data;
using OPUS.General;

namespace OPUS.UI.Main.Reports
{
    public partial class rptFiSV3_1015 : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Index into the bound table of the row being formatted; -1 means no row has been
        /// formatted yet, so the first increment lands on row 0.
        /// </summary>
        private int _detailedRowNumber;

        /// <summary>
        /// Read only when the page label text is built in the constructor or TranslateToSwedish, so
        /// changing these fields afterwards does not change the printed label.
        /// </summary>
        public int PageNumber = 1;
        public int NoOfPages = 1;

        public rptFiSV3_1015(bool printInSwedish = false, bool hideSecondPage = true)
        {
            InitializeComponent();

            // With the default (true) the label reads "(1)"; passing false makes it "(2)".
            if (!hideSecondPage)
                NoOfPages = 2;

            if (printInSwedish)
                TranslateToSwedish();
            else
                lblPageNumber.Text = "Sivu " + PageNumber.ToString() + " (" + NoOfPages.ToString() + ")";

            lblPageNumber.Visible = true;

            // The footer holding subReport1 is laid out 1 inch high; zeroing it here overrides
            // that value.
            reportFooter1.Height = 0;
            // These values override the margins set in InitializeComponent (about 0.886 left and
            // 0.394 right).
            this.PageSettings.Margins.Left = 0.39370078f; //reduce default left margin
            this.PageSettings.Margins.Right = 0.2f; //reduce default right margin
        }

        private void TranslateToSwedish()
        {
            labelHeader.Text = "Undersöknings- och behandlingsordination";
            lblFillInWhenApplying.Text = "*) Fyll i vid direktersättningsförfarande.";
            lblPatientName.Text = "Patientens namn";
            lblSSN.Text = "Personbeteckning";
            lblItIsAQuestionAbout.Text = "Det är fråga om";
            lblSickness.Text = "sjukdom, graviditet eller förlossning";
            lblVeteran.Text = "behandling som frontveteran eller minröjare fått hos\r\nspecialtandtekniker i samband med helprotes";
            lblRecommendedTreatments.Text = "Undersökningar eller behandlingsåtgärder som ordinerats av läkare eller tandläkare";
            lblRecommendedTreatmentsInfo.Text = "Anteckna koden enligt taxan. Om det är fråga om en behandlingsserie ska antalet behandlingstillfällen anges (högst 15 st).";
            lblReimbursementTableHeader.Text = "Ersättning *)";
            lblCost.Text = "Kostnad";
            lblTreatmentDate.Text = "Besöksdatum";
            txtTreatment.Text = "Undersökning eller åtgärd";
            txtTreatmentCode.Text = "Kod";
            lblSignatureOfDentist.Text = "Den ordinerande läkarens eller tandläkarens underskrift";
            lblSignatureOfDentistDescription.Text = "Ort och datum. Den ordinerande läkarens eller tandläkarens underskrift och stämpel eller namnförtydligande och identifikationskod samt telefonnummer";
            lblTotalCost.Text = "Kostnader\r\ntotalt";
            lblReimbursementBase.Text = "Ersättningar\r\ntotalt *)";
            lblExcess.Text = "Självriskandel *)";
            lblMoreInformation.Text = "Ytterligare uppgifter";
            lblPrescriptionGiven.Text = "Läkar- eller tandläkarordinationen\r\ngiven";
            lblWithinPrivateHealthcare.Text = "inom privat hälso- och sjukvård";
            lblWithinPublicHealthcare.Text = "inom den offentliga hälso- och sjukvården";
            lblSignatureOfSampleTaker.Text = "Underskrift av\r\nden som tagit\r\nprovet, utfört\r\nundersökningen eller gett behandlingen";
            lblSignatureOfSampleTakerDescription.Text = "Ort och datum. Namnet på den person som tagit provet, utfört undersökningen eller gett behandlingen samt personens registreringsnummer; serviceproducentens namn eller stämpel och underskrift";
            lblAnalyzingUnit.Text = "Analyserande enhet";
            lblAnalyzingUnitDescription.Text = "Den analyserande enhetens namn om provet har skickats någon annanstans för analys";
            lblFormLabelPageOne.Text = "SV 3r 10.15 Av FPA godkänd blankett 1865r";
            lblPageNumber.Text = "Sida " + PageNumber.ToString() + " (" + NoOfPages.ToString() + ")";
        }

        public void SetSubReport(DataDynamics.ActiveReports.ActiveReport subReport)
        {
            // The subreport starts hidden, so it only appears once this is called.
            subReport1.Visible = true;
            subReport1.Report = subReport;
        }

        public void SetPatientData(OPUS.Data.Main.Patient activeCustomer)
        {
            txtPatientName.Text = activeCustomer.DisplayedName;
            txtSSN1.Text = activeCustomer.DisplayedPersonalNo;
        }

        public void SetSv3FormData(System.Data.DataRow formDataRow, System.Data.DataTable treatmentTable)
        {
            // Must be reset before each run, or detail_Format would keep counting from the
            // previous run and index past the rows.
            _detailedRowNumber = -1; //reset counter
            this.DataSource = treatmentTable;
            // A PrescriptionType of 1 ticks the first box and 2 ticks the second; any other value
            // leaves both unticked.
            imgSicknessYes.Visible = formDataRow.Field<byte>("PrescriptionType") == 1;
            imgVeteranYes.Visible = formDataRow.Field<byte>("PrescriptionType") == 2;
            var privateHealthcare = formDataRow.Field<bool>("PrescriptionGivenInPrivateHealthcare");
            imgWithinPrivateHealthcare.Visible = privateHealthcare;
            // Exactly one of the two healthcare ticks is shown, chosen by the boolean.
            imgWithinPublicHealthcare.Visible = !privateHealthcare;

            txtSignatureOfDentist.Text = CreateReferrerSignature(formDataRow);
            // The second signature comes from the first treatment row only; with no rows it is
            // empty.
            txtSignatureOfSampleTaker.Text = treatmentTable.Rows.Count > 0 ? CreateTreaterSignature(treatmentTable.Rows[0]) : "";

            txtPatientAmount.Text = "";
            // Compute returns DBNull when the table has no rows or every value is null; the text
            // box then keeps its unset text. The cast below requires a double column.
            object totalReimbursements = treatmentTable.Compute("SUM(Reimbursement)", "");
            if (totalReimbursements != DBNull.Value)
            {
                double totalReimbursementsAmount = (double)totalReimbursements;
                txtReimbursementBase.Text = totalReimbursementsAmount.ToString("F");
            }
            
            object totalCosts = treatmentTable.Compute("SUM(TreatmentCost)", "");
            if (totalCosts != DBNull.Value)
            {
                double totalCostAmount = (double)totalCosts;
                txtTotalCost.Text = totalCostAmount.ToString("F");

                if (totalReimbursements != DBNull.Value)
                {
                    double totalReimbursementsAmount = (double)totalReimbursements;
                    // Shown only when both sums exist, e.g. cost 100.00 and reimbursement 60.00
                    // gives "40.00".
                    txtPatientAmount.Text = (totalCostAmount - totalReimbursementsAmount).ToString("F");
                }
            }

            //Analyzing unit can't be different between the rows, so the info is read from the first row 
            if (treatmentTable.Rows.Count > 0)
            {
                txtAnalyzingUnit.Text = treatmentTable.Rows[0]["AnalyzingUnitName"].NotDBNullString();
            }
        }

        private string CreateReferrerSignature(System.Data.DataRow formRow)
        {
            // Field<DateTime> and the string fields are read without null checks, so a null
            // PrescriptionDate throws an InvalidCastException.
            return formRow.Field<string>("PrescriptionLocation") + " " +
                   formRow.Field<DateTime>("PrescriptionDate").ToString("dd.MM.yyyy") + " " +
                   formRow.Field<string>("PrescribingEmployeeName") + " (" + formRow.Field<string>("PrescribingEmployeeIdNo") + ")";
        }

        private string CreateTreaterSignature(System.Data.DataRow formRow)
        {
            // A null ExaminationDate yields an empty middle part, which leaves two spaces between
            // location and provider.
            return formRow["ExaminationLocation"].NotDBNullString() + " " +
                   ((formRow.IsNull("ExaminationDate")) ? "" : formRow.Field<DateTime>("ExaminationDate").ToString("dd.MM.yyyy")) + " " +
                   formRow["ExaminationProvider"].NotDBNullString();
        }

        private void detail_Format(object sender, EventArgs e)
        {
            // Relies on Format firing once per detail row, in order, after SetSv3FormData reset
            // the counter.
            _detailedRowNumber++;
            System.Data.DataTable currentDataSource = (System.Data.DataTable)this.DataSource;
            int dataSourceRowCount = currentDataSource.Rows.Count;

            // Filler rows stay blank; only real rows get formatted amounts.
            label5.Text = "";
            label7.Text = "";
            if (_detailedRowNumber >= dataSourceRowCount)
                return;
            System.Data.DataRow currentDataRow = currentDataSource.Rows[_detailedRowNumber];
            // Rewrites the bound amount with "F" so costs always show two decimals, e.g. 12.5
            // becomes "12.50". A null cell leaves the label blank.
            if (!currentDataRow.IsNull("TreatmentCost"))
                label5.Text = ((double)currentDataRow["TreatmentCost"]).ToString("F");
            if (!currentDataRow.IsNull("Reimbursement"))
                label7.Text = ((double)currentDataRow["Reimbursement"]).ToString("F");
        }

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
    }
}

/*
 * Fills a two-page printed reimbursement form. Page one is built from the group header, one detail
 * band per treatment row, and the group footer with the totals. Page two is the report footer. The
 * constructor optionally swaps the label texts to Swedish and can collapse page two. Callers then
 * fill the data with SetPatientData and SetSv3FormData. SetSv3FormData binds the treatment table
 * as DataSource and resets the row counter. detail_Format advances that counter once per formatted
 * detail band to write each row's cost and reimbursement.
 */
using System;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Data.Main;
using OPUS.General;
using System.Data;
namespace OPUS.UI.Main.Reports
{
	/// <summary>
	/// Summary description for rptFiSV3.
	/// </summary>
	public partial class rptFiSV3 : ActiveReport
	{
		/// <summary>
		/// Index of the treatment row that the current detail band shows. SetSv3FormData sets it to
		/// -1 so that the first increment in detail_Format yields row 0. It must be reset this way
		/// before each run.
		/// </summary>
		int _detailedRowNumber;

		public rptFiSV3(bool printInSwedish = false, bool printFirstPageOnly = false)
		{
			// Must run first, because every later step changes controls that it creates.
			InitializeComponent();
            SetBorderStyles();
            if (printInSwedish)
            {
                TranslateToSwedish();
            }
            if (printFirstPageOnly)
            {
                HideSecondPage();
            }
		}

        /// <summary>
        /// Setting the report footer's height to zero drops all of page two. The page-one note that
        /// points the reader to page two is hidden with it, so no reference to a missing page is
        /// printed.
        /// </summary>
        private void HideSecondPage()
        {
            lblApplicationOnPageTwo.Visible = false;
            reportFooter1.Height = 0;
        }


        private void SetBorderStyles()
        {
            // Solid borders on all four sides draw a box around the applicant's personal number on
            // page two. The designer gives this box no border.
            textBoxSSn.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBoxSSn.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBoxSSn.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            textBoxSSn.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
        }

        /// <summary>
        /// Replaces only the Text of existing controls; positions and sizes stay as designed. The
        /// long page-two description, normally loaded from the resources, is overwritten as well.
        /// </summary>
        private void TranslateToSwedish()
        {
            labelHeader.Text = "Undersöknings-/behandlingsordination";
            lblFillInWhenApplying.Text = "*) Ifylls när ersättning söks mot redovisning i samband med direktersättningsförfarande.";
            lblPatientName.Text = "Patientens namn";
            lblSSN.Text = "Personbeteckning";
            lblItIsAQuestionAbout.Text = "Det är fråga om";
            lblSickness.Text = "sjukdom, graviditet eller förlossning";
            lblVeteran.Text = "behandling som frontveteran eller minröjare fått hos\r\nspecialtandtekniker i samband med helprotes";
            lblRecommendedTreatments.Text = "LÄKARORDINERADE UNDERSÖKNINGS-/BEHANDLINGSÅTGÄRDER. Ange kod enligt sjukförsäkringstaxan.";
            lblReimbursementTableHeader.Text = "Ersättningsgrund\r\n*)";
            lblCost.Text = "Kostnad";
            lblTreatmentDate.Text = "Besöksdag";
            txtTreatment.Text = "Åtgärd";
            txtTreatmentCode.Text = "Kod";
            lblReferrerSignature.Text = "Ort och datum. Den ordinerande läkarens/tandläkarens underskrift och stämpel eller namnförtydligande\r\noch identifikationskod samt telefonnummer";
            lblTotalCost.Text = "Kostnader\r\ninalles";
            lblReimbursementBase.Text = "Ersättningsgrund\r\ninalles";
            lblExcess.Text = "Självrisk";
            lblReimbursement.Text = "Ersättning";
            lblTreaterSignature.Text = "Ort och datum. Person eller serviceproducent som tagit provet, utfört undersökningen eller gett vården: namn eller stämpel och underskrift";
            lblAnalysisUnitName.Text = "Den analyserande enhetens namn om provet har skickats någon annanstans för analys";
            lblFormLabelPageOne.Text = "SV 3r  07.11  Av FPA godkänd blankett 1865r  sida 1";
            lblApplicationOnPageTwo.Text = "Ersättningsansökan på sida 2";

            //Page 2

            lblApplicationHeader1.Text = "Ansökan om ersättning";
            lblApplicationHeader2.Text = "för sjukvårdskostnader som omfattas av\r\nsjukförsäkringslagen och som uppkommit\r\ni Finland";
            lblAppendices.Text = "Bilagor";
            lblNumber.Text = "st.";
            lblApplicantSSN.Text = "Sökandens personbeteckning";

            lblApplicationSection1.Text = "1\r\nSÖKANDEN\r\n(patienten)";
            lblApplicationSection2.Text = "2\r\nBETALNINGS-\r\nADRESS";
            lblApplicationSection3.Text = "3\r\nERSÄTTNING\r\nFRÅN ANNAT\r\nHÅLL ÄN FPA";
            lblApplicationSection4.Text = "4\r\nUNDERSKRIFT";
            lblApplicationSection5.Text = "5\r\nFULLMAKT";
            lblWithinSixMonths.Text = "6 månader från det att kostnaden betalades.";

            lblFullname.Text = "Efternamn och alla förnamn";
            lblAddress.Text = "Näradress";
            lblZipCode.Text = "Postnummer";
            lblCounty.Text = "Stadigvarande boendekommun";
            lblApplicantCity.Text = "Postanstalt";
            lblPhoneNumber.Text = "Telefonnummer";
            lblApplicantEmail.Text = "E-postadress";
            lblIBAN.Text = "IBAN-kontonummer";
            lblBicCode.Text = "BIC-kod";
            lblSourceOfCost.Text = "Har kostnaderna uppkommit till följd av";
            lblTrafficInjury.Text = "trafikskada";
            lblAccident.Text = "olycksfall i arbetet";
            lblInsuranceCompanyName.Text = "Försäkringsbolagets namn";
            lblCorrectnessAssurance.Text = "Jag försäkrar att de uppgifter jag lämnat är riktiga.";
            lblTimePlace.Text = "Ort och datum";
            lblApplicantSignature.Text = "Underskrift av sökanden, dennes vårdnadshavare eller\r\nintressebevakare, en nära anhörig eller en annan person som\r\nprimärt sköter sökandens angelägenheter samt namnet förtydligat";

            //section 5
            lblProxy.Text = "Jag befullmäktigar härmed nedan nämnda person/arbetsgivare att lyfta min ersättning enligt sjukförsäkringslagen.";
            lblProxyName.Text = "Den befullmäktigades namn";
            lblProxySSN.Text = "Personbeteckning";
            lblProxyEmployer.Text = "Den befullmäktigade arbetsgivarens namn";
            lblEmployerPhone.Text = "Arbetsgivarens ombuds namn och telefonnummer";
            lblProxyAddress.Text = "Näradress";
            lblProxyZipCode.Text = "Postnummer";
            lblCity.Text = "Postanstalt";
            lblProxyTimePlace.Text = "Ort och datum";
            lblProxySignature.Text = "Underskrift av sökanden eller av dennes vårdnadshavare eller\r\nintressebevakare samt namnet förtydligat";

            //page two footer

            lblPageTwo.Text = "SV 3r  07.11  Av FPA godkänd blankett 1865r  sida 2";
            lblKelaWebAddress.Text = "www.fpa.fi";


            //reimbursement description
            lblApplicationInterval.Text = "ANSÖKNINGSTID";
            lblReimbursementDescription.Text = "Ni kan lämna in Er ansökan om ersättning till FPA efter att kostnaderna har betalats.\r\nBifoga läkarens eller tandläkarens utredning över behandlingen och de arvoden som uppburits. Bifoga också undersöknings- och\r\nbehandlingsordinationerna och utredningarna över de behandlingar och undersökningar som utförts på basis av dem.\r\nBifoga apotekets utredning om Era läkemedelskostnader ifall Ni inte har fått ersättning på apoteket.\r\nFör kostnader som uppstått utomlands ansöker man om ersättning med blanketten SV 128r \r\nAnsökan om ersättning av sjukvårdskostnader som uppstått utomlands.\r\nFör ansökan om resekostnadsersättning används särskilda reseersättningsblanketter.\r\nOm Ni behöver kopior av de utredningar som Ni lämnar in, t.ex. för försäkringsbolag, ska Ni skaffa kopiorna innan Ni lämnar in\r\nutredningarna till FPA eller arbetsplatskassan.\r\nKostnader för privat hälso- och sjukvård och läkemedelskostnader som uppkommit under den tid en person vårdats på ett offentligt\r\nsjukhus, ålderdomshem eller en annan motsvarande inrättning ersätts inte.";
    }

		/// <summary>
		/// The name and personal number are written to both pages from the same patient values. The
		/// phone number falls back from mobile to home to work. For example, an empty mobile and a
		/// home value of "123" prints "123". If all three are empty, the work value is used as it
		/// is.
		/// </summary>
		public void SetPatientData(Patient activeCustomer)
		{
			txtPatientName.Text = activeCustomer.DisplayedName;
			txtSSN1.Text = activeCustomer.DisplayedPersonalNo;
			textBoxSSn.Text = activeCustomer.DisplayedPersonalNo;
			txtPatientName2.Text = activeCustomer.DisplayedName;
			string phone = activeCustomer.PhoneMobile;
			if (string.IsNullOrEmpty(phone))
				phone = activeCustomer.PhoneHome;
			if (string.IsNullOrEmpty(phone))
				phone = activeCustomer.PhoneWork;
			txtPhone.Text = phone;
			txtZipCode.Text = activeCustomer.PostalCode;
			txtCity.Text = activeCustomer.City;
			txtAddress.Text = activeCustomer.Address1;
			txtEmail.Text = activeCustomer.Email;
		}

		public void SetSv3FormData(DataRow formDataRow, DataTable treatmentTable)
		{
			// Must be reset before the report runs so that detail_Format starts again at the first
			// row.
			_detailedRowNumber = -1;
            this.DataSource = treatmentTable;

			// A PrescriptionType of 1 shows the sickness check mark and 2 shows the veteran one;
			// any other value shows neither. The column must not be null, because Field<byte>
			// cannot return a null value type.
			imgSicknessYes.Visible = formDataRow.Field<byte>("PrescriptionType") == 1;
			imgVeteranYes.Visible = formDataRow.Field<byte>("PrescriptionType") == 2;

			txtRefererSignature.Text = CreateReferrerSignature(formDataRow);

			// The treater signature comes from the first treatment row only. With an empty table,
			// the text box keeps its previous text.
			if (treatmentTable.Rows.Count > 0)
				txtTreaterSignature.Text = CreateTreaterSignature(treatmentTable.Rows[0]);

			// Cleared first, so that it stays blank unless both sums below are present.
			txtPatientAmount.Text = "";
            // DataTable.Compute returns DBNull when there are no rows or every value is null. The
            // unboxing cast below needs the column to hold double values.
            object sum = treatmentTable.Compute("SUM(Reimbursement)", "");
			if (sum != DBNull.Value)
			{
                double sumValue = (double)sum;
                // "F" prints two decimals in the current culture. The reimbursement base and the
                // reimbursement both show this same sum.
                txtReimbursementBase.Text = sumValue.ToString("F");
                txtReimbursement.Text = sumValue.ToString("F");
			}
            object totalSum = treatmentTable.Compute("SUM(TreatmentCost)", "");
			if (totalSum != DBNull.Value)
			{
                double totalSumValue = (double)totalSum;
                txtTotalCost.Text = totalSumValue.ToString("F");
				if (sum != DBNull.Value)
				{
                    double sumValue = (double)sum;
                    // The patient's share is total cost minus reimbursement. For example, 120.00
                    // minus 80.50 prints 39.50.
                    txtPatientAmount.Text = (totalSumValue - sumValue).ToString("F");
				}
			}
			if (treatmentTable.Rows.Count > 0) {
				// Like the treater signature, the analyzing unit is taken from the first row only.
				txtOtherLocation.Text = Functions.NotDBNullString(treatmentTable.Rows[0]["AnalyzingUnitName"]);
			}
		}

		private string CreateReferrerSignature(DataRow formRow)
		{
			// Builds location, date as dd.MM.yyyy, prescriber name and id in parentheses, for
			// example "X 05.03.2011 Y (Z)". Null strings concatenate as empty text. A null
			// PrescriptionDate cannot be read as DateTime.
			return formRow.Field<string>("PrescriptionLocation") + " " + formRow.Field<DateTime>("PrescriptionDate").ToString("dd.MM.yyyy") + " " + formRow.Field<string>("PrescribingEmployeeName") + " (" + formRow.Field<string>("PrescribingEmployeeIdNo") + ")";
		}

		private string CreateTreaterSignature(DataRow formRow)
		{
			// Null location, date or provider each become empty text. The separating spaces are
			// still added, so missing parts leave extra spaces.
			return Functions.NotDBNullString(formRow["ExaminationLocation"])
				+ " " + (formRow.IsNull("ExaminationDate") ? "" : formRow.Field<DateTime>("ExaminationDate").ToString("dd.MM.yyyy"))
				+ " " + Functions.NotDBNullString(formRow["ExaminationProvider"]);
		}

		/// <summary>
		/// Runs once per detail band as it is formatted, in row order.
		/// </summary>
		private void detail_Format(object sender, EventArgs e)
		{
			_detailedRowNumber++;
            DataTable dataTable = (DataTable)this.DataSource;
			int numberOfTreatments = dataTable.Rows.Count;
			// Bands past the last row, such as filler bands from the detail section's RepeatToFill
			// setting, return here before indexing. This keeps the row index from going out of
			// range.
			if (_detailedRowNumber >= numberOfTreatments) return;
			DataRow dataRow = dataTable.Rows[_detailedRowNumber];

			// A null cost prints blank instead of zero. The value is cast to double, so the column
			// must hold doubles.
			if (!dataRow.IsNull("TreatmentCost"))
                label5.Text = ((double)dataRow["TreatmentCost"]).ToString("F");
			else
				label5.Text = "";

			// Same rule as for the cost: a null reimbursement prints blank.
			if (!dataRow.IsNull("Reimbursement"))
                label7.Text = ((double)dataRow["Reimbursement"]).ToString("F");
			else
				label7.Text = "";
		}

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
        }
	}
}

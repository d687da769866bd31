/*
 * Builds a printable health-declaration form as an ActiveReports report: a page header with clinic
 * details and patient data, a detail section of check-box columns for health questions, and a
 * footer for signature, registration date and provider. The constructor lays out the controls,
 * sets translated labels, gathers the numbered check boxes into four section arrays, and then
 * either fills them from the HealthField and HealthProp tables or prints every in-use field blank.
 * Patient details, clinic lines and logo, and culture-specific nudges to the layout are applied
 * later, in the ReportStart handler. The caller's DataSet is kept and read during construction.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Windows.Forms;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using ADF = OPUS.UI.Main.Helper;

namespace OPUS.UI.Dental
{
	/// <summary>
	/// Summary description for rptHealth.
	/// </summary>
	public class rptHealth : DataDynamics.ActiveReports.ActiveReport
	{
		/// <summary>
		/// Result of looking up one health field for the current health record: Unknown when no
		/// HealthProp row matches, otherwise whether the stored value reads as true or false.
		/// </summary>
		public enum HealthPropStatus
		{
			Unknown,
			Exists_True,
			Exists_False
		}

		/// <summary>
		/// Shared across all report instances; turns a HealthField row into the text printed beside
		/// its check box.
		/// </summary>
		static ADF.HealthTextHelper HealthTexts = ADF.HealthTextHelper.Instance();
		private OPUS.Data.Main.Patient _patient;
		/// <summary>
		/// The four arrays hold references to designer check boxes archeckBox0 to archeckBox51,
		/// split by form section so the fill methods can index each section from zero.
		/// </summary>
		private DataDynamics.ActiveReports.CheckBox[] _archeckBoxGeneral;
		private DataDynamics.ActiveReports.CheckBox[] _archeckBoxDiv;
		private DataDynamics.ActiveReports.CheckBox[] _archeckboxAllergy;
		private DataDynamics.ActiveReports.CheckBox[] _archeckboxMouthTeeth;
		/// <summary>
		/// The caller's health DataSet. It must hold the HealthField and HealthProp tables, or
		/// nothing is filled.
		/// </summary>
		private DataSet _dsHealth;
		/// <summary>
		/// Selects which HealthProp rows belong to this printout. A value of 0 also stops
		/// ReportStart from printing patient details.
		/// </summary>
		private int _healthID;
		private DateTime _healthDate;
		/// <summary>
		/// Computed from the health date; when true, both fill paths in the filled form drop extra
		/// field codes from the general and odontological sections.
		/// </summary>
		private bool _isSweden2025;
		/// <summary>
		/// True prints the stored answers; false prints the field labels only, all unchecked.
		/// </summary>
		private bool _fill;
		private DataDynamics.ActiveReports.PageHeader pageHeader;
		private DataDynamics.ActiveReports.Detail detail;
		private DataDynamics.ActiveReports.PageFooter pageFooter;

		private System.ComponentModel.Container components = null;
		private DataDynamics.ActiveReports.Picture arLogo;
		private DataDynamics.ActiveReports.Label arlblLicenseText1;
		private DataDynamics.ActiveReports.Label arlblLicenseText2;
		private DataDynamics.ActiveReports.Label arlblLicenseText3;
		private DataDynamics.ActiveReports.Label arlblLicenseText4;
		private DataDynamics.ActiveReports.Label arlblLicenseText5;
		private DataDynamics.ActiveReports.Label arlblLicenseText7;
		private DataDynamics.ActiveReports.Label arlblLicenseText6;
		private DataDynamics.ActiveReports.Line line1;
		private DataDynamics.ActiveReports.Line line2;
		private DataDynamics.ActiveReports.Line line3;
		private DataDynamics.ActiveReports.Label arlblname;
		private DataDynamics.ActiveReports.Label arlblPatientNo;
		private DataDynamics.ActiveReports.Label arlblBirthDate;
		private DataDynamics.ActiveReports.Label arlblPhoneHome;
		private DataDynamics.ActiveReports.Label arlblPhoneWork;
		private DataDynamics.ActiveReports.Label arlblPhoneMobile;
		private DataDynamics.ActiveReports.Label arlblProfession;
		private DataDynamics.ActiveReports.Label arlblDate;
		private DataDynamics.ActiveReports.Line line4;
		private DataDynamics.ActiveReports.Line line5;
		private DataDynamics.ActiveReports.Line line6;
		private DataDynamics.ActiveReports.Line line7;
		private DataDynamics.ActiveReports.Line line8;
		private DataDynamics.ActiveReports.Line line9;
		private DataDynamics.ActiveReports.Line line10;
		private DataDynamics.ActiveReports.Line line11;
		private DataDynamics.ActiveReports.Line line12;
		private DataDynamics.ActiveReports.Line line13;
		private DataDynamics.ActiveReports.TextBox artxtName;
		private DataDynamics.ActiveReports.TextBox artxtDate;
		private DataDynamics.ActiveReports.TextBox artxtPatientNo;
		private DataDynamics.ActiveReports.TextBox artxtBirthDate;
		private DataDynamics.ActiveReports.TextBox artxtProfession;
		private DataDynamics.ActiveReports.Label arlblAddress;
		private DataDynamics.ActiveReports.TextBox artxtAddress1;
		private DataDynamics.ActiveReports.TextBox artxtAddress2;
		private DataDynamics.ActiveReports.TextBox artxtPostalcode;
		private DataDynamics.ActiveReports.TextBox artxtCity;
		private DataDynamics.ActiveReports.Label arlblEmail;
		private DataDynamics.ActiveReports.Label arlblGuardian;
		private DataDynamics.ActiveReports.TextBox artxtPhoneHome;
		private DataDynamics.ActiveReports.TextBox artxtPhoneWork;
		private DataDynamics.ActiveReports.TextBox artxtPhoneMobile;
		private DataDynamics.ActiveReports.TextBox artxtEmail;
		private DataDynamics.ActiveReports.TextBox artxtGuardian;
		private DataDynamics.ActiveReports.Label arlblMedicine;
		private DataDynamics.ActiveReports.Line line14;
		private DataDynamics.ActiveReports.Line line15;
		private DataDynamics.ActiveReports.Line line16;
		private DataDynamics.ActiveReports.Line line17;
		private DataDynamics.ActiveReports.Line line18;
		private DataDynamics.ActiveReports.Line line19;
		private DataDynamics.ActiveReports.Line line20;
		private DataDynamics.ActiveReports.Line line21;
		private DataDynamics.ActiveReports.Line line22;
		private DataDynamics.ActiveReports.Label arlblMedicalTreatment;
		private DataDynamics.ActiveReports.Label arlblHealth;
		private DataDynamics.ActiveReports.Label arlblPregnant;
		private DataDynamics.ActiveReports.Label arlblLatestTreatment;
		private DataDynamics.ActiveReports.Label arlblVisitReason;
		private DataDynamics.ActiveReports.Label arlblComments;
		private DataDynamics.ActiveReports.Label lblSign;
		private DataDynamics.ActiveReports.Line line23;
		private DataDynamics.ActiveReports.Label arlblRegDate;
		private DataDynamics.ActiveReports.Label arlblProvider;
		private DataDynamics.ActiveReports.Label arlblPage;
		private DataDynamics.ActiveReports.Label arlblAllergy;
		private DataDynamics.ActiveReports.Label arlblHealthgeneral;
		private DataDynamics.ActiveReports.Label arlblMouth;
		private DataDynamics.ActiveReports.CheckBox archeckBox0;
		private DataDynamics.ActiveReports.CheckBox archeckBox1;
		private DataDynamics.ActiveReports.CheckBox archeckBox2;
		private DataDynamics.ActiveReports.CheckBox archeckBox3;
		private DataDynamics.ActiveReports.CheckBox archeckBox4;
		private DataDynamics.ActiveReports.CheckBox archeckBox5;
		private DataDynamics.ActiveReports.CheckBox archeckBox6;
		private DataDynamics.ActiveReports.CheckBox archeckBox7;
		private DataDynamics.ActiveReports.CheckBox archeckBox8;
		private DataDynamics.ActiveReports.CheckBox archeckBox9;
		private DataDynamics.ActiveReports.CheckBox archeckBox10;
		private DataDynamics.ActiveReports.CheckBox archeckBox11;
		private DataDynamics.ActiveReports.CheckBox archeckBox12;
		private DataDynamics.ActiveReports.CheckBox archeckBox13;
		private DataDynamics.ActiveReports.CheckBox archeckBox14;
		private DataDynamics.ActiveReports.CheckBox archeckBox15;
		private DataDynamics.ActiveReports.CheckBox archeckBox16;
		private DataDynamics.ActiveReports.CheckBox archeckBox17;
		private DataDynamics.ActiveReports.CheckBox archeckBox18;
		private DataDynamics.ActiveReports.CheckBox archeckBox19;
		private DataDynamics.ActiveReports.CheckBox archeckBox20;
		private DataDynamics.ActiveReports.CheckBox archeckBox21;
		private DataDynamics.ActiveReports.CheckBox archeckBox22;
		private DataDynamics.ActiveReports.CheckBox archeckBox23;
		private DataDynamics.ActiveReports.CheckBox archeckBox24;
		private DataDynamics.ActiveReports.CheckBox archeckBox27;
		private DataDynamics.ActiveReports.CheckBox archeckBox25;
		private DataDynamics.ActiveReports.CheckBox archeckBox26;
		private DataDynamics.ActiveReports.Label arlblDiv;
		private DataDynamics.ActiveReports.CheckBox archeckBox28;
		private DataDynamics.ActiveReports.CheckBox archeckBox29;
		private DataDynamics.ActiveReports.CheckBox archeckBox30;
		private DataDynamics.ActiveReports.CheckBox archeckBox31;
		private DataDynamics.ActiveReports.CheckBox archeckBox32;
		private DataDynamics.ActiveReports.CheckBox archeckBox33;
		private DataDynamics.ActiveReports.CheckBox archeckBox34;
		private DataDynamics.ActiveReports.CheckBox archeckBox35;
		private DataDynamics.ActiveReports.CheckBox archeckBox36;
		private DataDynamics.ActiveReports.CheckBox archeckBox37;
		private DataDynamics.ActiveReports.CheckBox archeckBox38;
		private DataDynamics.ActiveReports.CheckBox archeckBox39;
		private DataDynamics.ActiveReports.CheckBox archeckBox40;
		private DataDynamics.ActiveReports.CheckBox archeckBox41;
		private DataDynamics.ActiveReports.CheckBox archeckBox42;
		private DataDynamics.ActiveReports.CheckBox archeckBox43;
		private DataDynamics.ActiveReports.CheckBox archeckBox44;
		private DataDynamics.ActiveReports.CheckBox archeckBox45;
		private DataDynamics.ActiveReports.CheckBox archeckBox46;
		private DataDynamics.ActiveReports.CheckBox archeckBox47;
		private DataDynamics.ActiveReports.CheckBox archeckBox48;
		private DataDynamics.ActiveReports.CheckBox archeckBox49;
		private DataDynamics.ActiveReports.CheckBox archeckBox50;
		private DataDynamics.ActiveReports.CheckBox archeckBox51;
		internal DataDynamics.ActiveReports.CheckBox archkGood;
		internal DataDynamics.ActiveReports.CheckBox archkMedium;
		internal DataDynamics.ActiveReports.CheckBox archkBad;
		internal DataDynamics.ActiveReports.TextBox artxtReasonVisit;
		internal DataDynamics.ActiveReports.TextBox artxtComments;
		internal DataDynamics.ActiveReports.TextBox artxtPregnant;
		internal DataDynamics.ActiveReports.TextBox artxtLeatestTreatment;
		internal DataDynamics.ActiveReports.TextBox artxtMedicine;
		internal DataDynamics.ActiveReports.CheckBox archeckBox89;
		internal DataDynamics.ActiveReports.TextBox artxtMedicalTreatment;
		internal DataDynamics.ActiveReports.TextBox artxtUpdateBy;
		internal DataDynamics.ActiveReports.TextBox artxtRegDate;
		internal DataDynamics.ActiveReports.CheckBox archeckBox90;
		private DataDynamics.ActiveReports.Label arlblHeader;
		private DataDynamics.ActiveReports.Line line24;
		private DataDynamics.ActiveReports.Line line25;
        internal DataDynamics.ActiveReports.TextBox txtGeneralPractitionerName;
        private DataDynamics.ActiveReports.Label lblGeneralPractitionerName;
        private DataDynamics.ActiveReports.Label lblGeneralPractitionerHPR;
        internal DataDynamics.ActiveReports.TextBox txtGeneralPractitionerHPR;

		/// <summary>
		/// Call order matters. InitializeComponent must run first because every later step reads
		/// controls it creates. createCheckBoxArrayStructure must come before action, because the
		/// fill methods write through the arrays it fills. Patient data is not written here; the
		/// stored patient is read when the report starts.
		/// </summary>
		public rptHealth(ref DataSet ds, bool fill, int healthID, DateTime healthDate, OPUS.Data.Main.Patient p)
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

			_dsHealth = ds;
			_fill = fill;
			_healthID = healthID;
			_healthDate = healthDate;
			// Kept in a field so fillCheckBoxes can read it. The decision is made by frmHealth
			// from the health date, not from today's date.
			_isSweden2025 = OPUS.UI.Dental.Health.frmHealth.IsSweden2025Version(_healthDate);

			// Each array's length is the number of boxes in that section: 28 general (0 to 27), 4
			// odontological (28 to 31), 9 allergy (32 to 40) and 11 mouth/teeth (41 to 51). The
			// fill loops stop at these lengths, so extra fields are not printed.
			_archeckBoxGeneral = new DataDynamics.ActiveReports.CheckBox[28];//0-28
			_archeckBoxDiv = new DataDynamics.ActiveReports.CheckBox[4];//28 - 32;
			_archeckboxAllergy = new DataDynamics.ActiveReports.CheckBox[9];//32 - 41
			_archeckboxMouthTeeth = new DataDynamics.ActiveReports.CheckBox[11];//41 - 52

			// Sets label texts from resources before any data is applied. It does not touch the
			// check boxes that the fill methods label.
			Translate();

			_patient = p;

			createCheckBoxArrayStructure();
			action();
		}

		#region ActiveReports Designer generated code



		/// <summary>
		/// Runs when the report starts, after the constructor has filled the check boxes. It sets
		/// margins, writes patient and clinic details, shows the general practitioner fields, and
		/// shifts controls for some UI languages.
		/// </summary>
		private void rptHealth_ReportStart(object sender, System.EventArgs e)
		{
			// ActiveReports measures in inches. The 0.4 left and top margins plus the 7.23-inch
			// print width fit the 8.27-inch A4 width set in InitializeComponent.
			this.PageSettings.Margins.Left = (float)0.4;
			this.PageSettings.Margins.Top = (float)0.4;
			this.PageSettings.Margins.Right = 0;
			this.PageSettings.Margins.Bottom = (float)0.3;

            string delimiter = "";

            // With no health record the patient boxes keep their empty designer text, so a blank
            // form also carries no patient identity. The print date, however, is today and not the
            // health date.
            if (this._healthID != 0)
            {
                this.artxtName.Text = this._patient.DisplayedName;
                this.artxtDate.Text = System.DateTime.Today.ToShortDateString();
                this.artxtPatientNo.Text = this._patient.CustomerNumber.ToString();
                this.artxtBirthDate.Text = this._patient.DisplayedPersonalNo;
                this.artxtProfession.Text = this._patient.Profession;

                this.artxtAddress1.Text = this._patient.Address1;
                this.artxtAddress2.Text = this._patient.Address2;
                this.artxtCity.Text = this._patient.City;
                this.artxtPostalcode.Text = this._patient.PostalCode;

                this.artxtPhoneHome.Text = this._patient.PhoneHome;
                this.artxtPhoneWork.Text = this._patient.PhoneWork;
                this.artxtPhoneMobile.Text = this._patient.PhoneMobile;

                this.artxtEmail.Text = this._patient.Email;

                // A comma goes between guardians only when both names are non-blank after
                // trimming. For example, "A" and "B" give "A, B", while "A" and "" give just "A".
                if (this._patient.Guardian2DisplayedName.Trim() != "" &&
                    this._patient.Guardian1DisplayedName.Trim() != "")
                {
                    delimiter = ", ";
                }

                this.artxtGuardian.Text = this._patient.Guardian1DisplayedName + delimiter + this._patient.Guardian2DisplayedName;
            }

			// Clinic header lines and logo come from print settings for the active business, so
			// every printout shows the current business and not the patient's.
			OPUS.Global.OpusGlobal.GetPrintInfo pi = new OPUS.Global.OpusGlobal.GetPrintInfo(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID);

			this.arlblLicenseText1.Text = pi.Line1;
			this.arlblLicenseText2.Text = pi.Line2;
			this.arlblLicenseText3.Text = pi.Line3;
			this.arlblLicenseText4.Text = pi.Line4;
			this.arlblLicenseText5.Text = pi.Line5;
			this.arlblLicenseText6.Text = pi.Line6;
			this.arlblLicenseText7.Text = pi.Line7;
			this.arLogo.Image = pi.LogoType;

            // The designer creates these four controls hidden. Here they are always made visible,
            // but their text boxes are not filled in this class.
            this.txtGeneralPractitionerName.Visible = true;
            this.lblGeneralPractitionerName.Visible = true;
            this.lblGeneralPractitionerHPR.Visible = true;
            this.txtGeneralPractitionerHPR.Visible = true;

            // For Swedish UI, box 45 gets a taller frame and boxes 46 to 51 move to fixed tops
            // 0.20 inches apart, starting at 4.50. Box 46, for example, moves from 4.4375 to 4.50.
            if (System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("sv"))
            {
                this.archeckBox45.Height = (float)0.240;
                this.archeckBox46.Top = (float)4.50;
                this.archeckBox47.Top = (float)4.70;
                this.archeckBox48.Top = (float)4.90;
                this.archeckBox49.Top = (float)5.10;
                this.archeckBox50.Top = (float)5.30;
                this.archeckBox51.Top = (float)5.50;
            }

            // For English or Norwegian Bokmål UI, boxes 9 and 11 get 0.07 inches taller.
            // Everything below shifts down by 0.07 or 0.14 inches, to the comments area, so
            // nothing overlaps.
            if (System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("en") ||
                System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("nb"))
            {
                archeckBox0.Width =  (float)1.6;
                archeckBox9.Height += (float)0.07;
                archeckBox10.Top += (float)0.07;
                archeckBox11.Top += (float)0.07;
                archeckBox11.Height += (float)0.07;
                archeckBox12.Top += (float)0.14;
                archeckBox13.Top += (float)0.14;
                archeckBox14.Top += (float)0.14;
                archeckBox15.Top += (float)0.14;
                archeckBox16.Top += (float)0.14;
                archeckBox17.Top += (float)0.14;
                archeckBox18.Top += (float)0.14;
                archeckBox19.Top += (float)0.14;
                archeckBox20.Top += (float)0.14;
                archeckBox21.Top += (float)0.14;
                archeckBox22.Top += (float)0.14;
                archeckBox23.Top += (float)0.14;
                archeckBox24.Top += (float)0.14;
                archeckBox25.Top += (float)0.14;
                archeckBox26.Top += (float)0.14;
                archeckBox27.Top += (float)0.14;

                archeckBox90.Top += (float)0.14;

                line18.Top += (float)0.14;
                arlblComments.Top += (float)0.14;
                // The comments box moves down 0.14 and shrinks by 0.14, so its bottom edge stays
                // put: 6.170833 + 0.78125 = 6.952083 before and after.
                artxtComments.Height -= (float)0.14;
                artxtComments.Top += (float)0.14;
            }
		}

		/// <summary>
		/// Finds each check box by the Name string set in InitializeComponent ("archeckBox" plus
		/// its number) inside the detail section. Renaming a box or moving it out of the detail
		/// section leaves a null slot.
		/// </summary>
		private void createCheckBoxArrayStructure()
		{
			try
			{
				for (int i = 0; i < 28; i++)
				{
					_archeckBoxGeneral[i] = (DataDynamics.ActiveReports.CheckBox)this.detail.Controls["archeckBox" + i.ToString()];
				}
				for (int i = 28; i < 32; i++ )
				{
					// Subtracting the section's first number maps a global box number to an array
					// index; box 28 lands at index 0 of the odontological array.
					_archeckBoxDiv[i - 28] = (DataDynamics.ActiveReports.CheckBox)this.detail.Controls["archeckBox" + i.ToString()];
				}
				for (int i = 32; i < 41; i++)
				{
					_archeckboxAllergy[i - 32] = (DataDynamics.ActiveReports.CheckBox)this.detail.Controls["archeckBox" + i.ToString()];
				}
				for (int i = 41; i <= 51; i++)
				{
					_archeckboxMouthTeeth[i - 41] = (DataDynamics.ActiveReports.CheckBox)this.detail.Controls["archeckBox" + i.ToString()];
				}
			}
			catch (Exception ex)
			{
			}
		}

		/// <summary>
		/// Chooses between the data-filled form and the blank form. Both only change text,
		/// visibility and checked state on the boxes already gathered.
		/// </summary>
		private void action()
		{
			try
			{
				if (_fill)
				{
					fillCheckBoxes();
				}
				else //empty
				{
					fillEmpty();
				}
			}
			catch (Exception ex)
			{
			}
		}

		//Fill the CheckBoxes in the printed form with the Health-data
		private void fillCheckBoxes()
		{
			// Without either table the method returns early, and the boxes keep their designer
			// text and visibility.
			if (!_dsHealth.Tables.Contains("HealthField"))
			{
				return;
			}
			if (!_dsHealth.Tables.Contains("HealthProp"))
			{
				return;
			}
			//General for country
			DataView dsHealthField = new DataView(_dsHealth.Tables["HealthField"]);
			HealthPropStatus healthPropStatus = HealthPropStatus.Unknown;
			int countHealthPropG = 0;
			int countHealthPropDiv = 0;
			int countAllergy = 0;
			int countMouthTeeth = 0;
            
			// General fields are HealthFieldType 1 and must be in use; the Sweden 2025 variant
			// also leaves out three field codes.
			dsHealthField.RowFilter = "HealthFieldType = 1 AND InUse = 1";
			if (_isSweden2025)
            {
                dsHealthField.RowFilter = dsHealthField.RowFilter + " AND Code NOT IN (1160, 1070, 1100)";
            }
            
			// The DataView keeps this sort when RowFilter changes later, so the odontological,
			// allergy and mouth/teeth sections also list their fields by ascending Priority.
			dsHealthField.Sort = "Priority Asc";
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				healthPropStatus = getHealthPropStatus((int)dsHealthField[i]["HealthFieldID"]);
				// Fields with no stored answer are skipped without using a box, so answered fields
				// pack upward. If rows A, B and C are Unknown, True and False, box 0 shows B
				// checked and box 1 shows C unchecked. Answers past the 28th are dropped.
				if ((countHealthPropG < _archeckBoxGeneral.Length) && healthPropStatus != HealthPropStatus.Unknown)
				{
                    _archeckBoxGeneral[countHealthPropG].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckBoxGeneral[countHealthPropG].Visible = true;
					if (healthPropStatus == HealthPropStatus.Exists_True)
					{
						_archeckBoxGeneral[countHealthPropG].Checked = true;
					}
					else
					{
						_archeckBoxGeneral[countHealthPropG].Checked = false;
					}
					// Answered general boxes get a fixed 0.36-inch height. This is taller than the
					// designer's 0.198, so two-line field texts have room.
					_archeckBoxGeneral[countHealthPropG].Height = (float)0.36;
					countHealthPropG++;
				}
			}

			//Odontological
			dsHealthField.RowFilter = "HealthFieldType = 0 AND InUse = 1";
			// Odontological fields are HealthFieldType 0, in use. Sweden 2025 drops four codes
			// here, and the count limit is 4 boxes.
			if (_isSweden2025)
            {
                dsHealthField.RowFilter = dsHealthField.RowFilter + " AND Code NOT IN (1230, 1240, 1250, 1260)";
            }
            
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				healthPropStatus = getHealthPropStatus((int)dsHealthField[i]["HealthFieldID"]);
				if ((countHealthPropDiv < _archeckBoxDiv.Length) && healthPropStatus != HealthPropStatus.Unknown)
				{
                    _archeckBoxDiv[countHealthPropDiv].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckBoxDiv[countHealthPropDiv].Visible = true;
					if (healthPropStatus == HealthPropStatus.Exists_True)
					{
						_archeckBoxDiv[countHealthPropDiv].Checked = true;
					}
					else
					{
						_archeckBoxDiv[countHealthPropDiv].Checked = false;
					}
					countHealthPropDiv++;
				}
			}

			//Allergy
			dsHealthField.RowFilter = "HealthFieldType = 2 ";
			// Allergy fields are HealthFieldType 2. In this filled path the filter has no InUse
			// condition, so any allergy field with a stored answer prints, up to 9.
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				healthPropStatus = getHealthPropStatus((int)dsHealthField[i]["HealthFieldID"]);
				if ((countAllergy < _archeckboxAllergy.Length) && healthPropStatus != HealthPropStatus.Unknown)
				{
					_archeckboxAllergy[countAllergy].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckboxAllergy[countAllergy].Visible = true;
					if (healthPropStatus == HealthPropStatus.Exists_True)
					{
						_archeckboxAllergy[countAllergy].Checked = true;
					}
					else
					{
						_archeckboxAllergy[countAllergy].Checked = false;
					}
					countAllergy++;
				}
			}

			//Mouth and Teeth
			dsHealthField.RowFilter = "HealthFieldType = 3 ";
			for (int i = 0; i < dsHealthField.Count - 1; i++)
			{
				healthPropStatus = getHealthPropStatus((int)dsHealthField[i]["HealthFieldID"]);
				// Mouth/teeth boxes use the same packing as the other sections, up to 11 boxes. As
				// in the other sections, a box that gets no field keeps its designer visibility
				// and text.
				if ((countMouthTeeth < _archeckboxMouthTeeth.Length) && healthPropStatus != HealthPropStatus.Unknown)
				{
					_archeckboxMouthTeeth[countMouthTeeth].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckboxMouthTeeth[countMouthTeeth].Visible = true;
					if (healthPropStatus == HealthPropStatus.Exists_True)
					{
						_archeckboxMouthTeeth[countMouthTeeth].Checked = true;
					}
					else
					{
						_archeckboxMouthTeeth[countMouthTeeth].Checked = false;
					}
					countMouthTeeth++;
				}
			}
		}

		/// <summary>
		/// Prints labels only. Box i simply takes row i of each filtered view; there is no
		/// HealthProp lookup and no packing, and checked states stay at their designer defaults.
		/// </summary>
		private void fillEmpty()
		{
			if (!_dsHealth.Tables.Contains("HealthField"))
			{
				return;
			}
			if (!_dsHealth.Tables.Contains("HealthProp"))
			{
				return;
			}
			//General for country
			DataView dsHealthField = new DataView(_dsHealth.Tables["HealthField"]);

			dsHealthField.RowFilter = "HealthFieldType = 1 AND InUse = 1";
			// In the blank form the same code exclusions depend on the application country being
			// Spanish, not on the health date.
			bool isSpanish = OPUS.Global.OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Spanish;
			if (isSpanish)
            {
                dsHealthField.RowFilter = dsHealthField.RowFilter + " AND Code NOT IN (1160, 1070, 1100)";
            }
            
			dsHealthField.Sort = "Priority Asc";
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				// Rows past the section's array length are ignored, the same cap as in the filled
				// form.
				if (i < _archeckBoxGeneral.Length)
				{
                    _archeckBoxGeneral[i].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckBoxGeneral[i].Visible = true;
				}
			}

			//Odontological
			dsHealthField.RowFilter = "HealthFieldType = 0 AND InUse = 1";
			if (isSpanish)
            {
                dsHealthField.RowFilter = dsHealthField.RowFilter + " AND Code NOT IN (1230, 1240, 1250, 1260)";
            }
            
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				if (i < _archeckBoxDiv.Length)
				{
                    _archeckBoxDiv[i].Text = HealthTexts.GetTextField(dsHealthField[i]);
					_archeckBoxDiv[i].Visible = true;
				}
			}

			//Allergy
			dsHealthField.RowFilter = "HealthFieldType = 2 AND InUse = 1";
			for (int i = 0; i < dsHealthField.Count; i++)
			{
				if (i < _archeckboxAllergy.Length)
				{
					_archeckboxAllergy[i].Text = HealthTexts.GetTextField(dsHealthField[i]); ;
					_archeckboxAllergy[i].Visible = true;
				}
			}

			//Mouth and Teeth
			dsHealthField.RowFilter = "HealthFieldType = 3 AND InUse = 1";
			for (int i = 0; i < dsHealthField.Count - 1; i++)
			{
				if (i < _archeckboxMouthTeeth.Length)
				{
					_archeckboxMouthTeeth[i].Text = HealthTexts.GetTextField(dsHealthField[i]); ;
					_archeckboxMouthTeeth[i].Visible = true;
				}
			}
		}

		/// <summary>
		/// Scans every HealthProp row and returns on the first one whose Health_ID matches this
		/// record and whose HealthField_ID matches the field. A duplicate later row is never seen.
		/// The work grows as the number of fields times the number of prop rows.
		/// </summary>
		private HealthPropStatus getHealthPropStatus(int healthFieldID)
		{
			for (int i = 0; i < _dsHealth.Tables["HealthProp"].Rows.Count; i++)
			{
				if ((int)_dsHealth.Tables["HealthProp"].Rows[i]["Health_ID"] == this._healthID && (int)_dsHealth.Tables["HealthProp"].Rows[i]["HealthField_ID"] == healthFieldID)
				{
					// The stored PropValue, as read by NotDBNullBool, decides between a checked
					// and an unchecked box.
					if (OPUS.General.Functions.NotDBNullBool(_dsHealth.Tables["HealthProp"].Rows[i]["PropValue"]))
					{
						return HealthPropStatus.Exists_True;
					}
					else
					{
						return HealthPropStatus.Exists_False;
					}
				}
			}
			// Reached when no row matches, or when the table is empty. The caller then hides
			// nothing and skips the field.
			return HealthPropStatus.Unknown;
		}

        /// <summary>
        /// Header text depends on the application minor type: the University variant uses its own
        /// resource. The other labels come from the Dental, General and Main resource sets.
        /// </summary>
        private void Translate()
        {
            // header
            if (OPUS.Global.OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.University)
            {
                this.arlblHeader.Text = OPUS.UI.Dental.Properties.Resources.rptHealth_Text_University;
            }
            else
            {
                this.arlblHeader.Text = OPUS.UI.Dental.Properties.Resources.rptHealth_Text;
            }

            // column 1
            this.arlblHealthgeneral.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpGeneral_Text;
            this.arlblAllergy.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpAllergy_Text;
            this.arlblMouth.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpMouthTeeth_Text;

            // column 2
            this.arlblDiv.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpDiv_Text;
            // This label is set again further down from frmHealth_groupBox1_Text. That later value
            // is the one printed.
            this.arlblMedicalTreatment.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpMedicament_Text;
            this.arlblHealth.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpVurdering_Text;
            this.archkBad.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkB_Text;
            this.archkMedium.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkMedium_Text;
            this.archkGood.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkGood_Text;
            this.arlblPregnant.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpBirth_Text;
            this.arlblLatestTreatment.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpSisteTannbehandling_Text;
            this.arlblVisitReason.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpVisitCause_Text;
            this.arlblRegDate.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpRegDate_Text;
            this.archeckBox89.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkMedicalTreatmentLastTwoYears_Text;

            // column 3
            this.arlblProvider.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpUpdatedBy_Text;
            this.archeckBox90.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_chkNoRemarks;

            // patient data
            this.arlblname.Text = OPUS.UI.General.Properties.Resources.ResText_Name;
            this.arlblAddress.Text = OPUS.UI.General.Properties.Resources.ResText_Address;
            this.arlblDate.Text = OPUS.UI.General.Properties.Resources.ResText_Date;
            this.arlblPatientNo.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox2_Text;
            this.arlblBirthDate.Text = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber;
            this.arlblProfession.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_opusLabel7_Text;
            this.arlblPhoneHome.Text = OPUS.UI.General.Properties.Resources.ResText_Home;
            this.arlblPhoneWork.Text = OPUS.UI.General.Properties.Resources.ResText_Work;
            this.arlblPhoneMobile.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile;
            this.arlblEmail.Text = OPUS.UI.General.Properties.Resources.ResText_Email;
            this.arlblMedicine.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpMedicament_Text;
            this.arlblMedicalTreatment.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_groupBox1_Text;
            this.arlblComments.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpOtherRemarks_Text;
            this.arlblGuardian.Text = OPUS.UI.General.Properties.Resources.ResText_Guardian;
            this.lblSign.Text = OPUS.UI.General.Properties.Resources.ResText_Signature;
            // Labels for the general practitioner fields that ReportStart makes visible.
            this.lblGeneralPractitionerName.Text = Properties.Resources.frmHealth_lblGeneralPractitionerName_Text;
            this.lblGeneralPractitionerHPR.Text = Properties.Resources.frmHealth_lblGeneralPractitionerHPR_Text;
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
		protected override void Dispose( bool disposing )
		{
			// The components container is disposed only on an explicit Dispose. The base report is
			// always disposed, whatever the flag.
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		/// <summary>
		/// Creates every control and places it in the page header, detail or page footer at fixed
		/// inch positions. It sets A4 paper, 8.27 by 11.69 inches, adds the stylesheet rules, and
		/// wires ReportStart last. Several general, odontological, allergy and mouth/teeth boxes
		/// start hidden until a fill method makes them visible. The check-box Name values must stay
		/// "archeckBox" plus the number, because createCheckBoxArrayStructure looks them up by that
		/// name.
		/// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptHealth));
			this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
			this.arlblHeader = new DataDynamics.ActiveReports.Label();
			this.artxtPhoneHome = new DataDynamics.ActiveReports.TextBox();
			this.arLogo = new DataDynamics.ActiveReports.Picture();
			this.arlblLicenseText1 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText2 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText3 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText4 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText5 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText7 = new DataDynamics.ActiveReports.Label();
			this.arlblLicenseText6 = new DataDynamics.ActiveReports.Label();
			this.line2 = new DataDynamics.ActiveReports.Line();
			this.line3 = new DataDynamics.ActiveReports.Line();
			this.arlblname = new DataDynamics.ActiveReports.Label();
			this.arlblPatientNo = new DataDynamics.ActiveReports.Label();
			this.arlblBirthDate = new DataDynamics.ActiveReports.Label();
			this.arlblPhoneHome = new DataDynamics.ActiveReports.Label();
			this.arlblPhoneWork = new DataDynamics.ActiveReports.Label();
			this.arlblPhoneMobile = new DataDynamics.ActiveReports.Label();
			this.arlblProfession = new DataDynamics.ActiveReports.Label();
			this.arlblDate = new DataDynamics.ActiveReports.Label();
			this.line4 = new DataDynamics.ActiveReports.Line();
			this.line5 = new DataDynamics.ActiveReports.Line();
			this.line6 = new DataDynamics.ActiveReports.Line();
			this.line7 = new DataDynamics.ActiveReports.Line();
			this.line8 = new DataDynamics.ActiveReports.Line();
			this.line9 = new DataDynamics.ActiveReports.Line();
			this.line10 = new DataDynamics.ActiveReports.Line();
			this.line11 = new DataDynamics.ActiveReports.Line();
			this.line12 = new DataDynamics.ActiveReports.Line();
			this.line13 = new DataDynamics.ActiveReports.Line();
			this.artxtName = new DataDynamics.ActiveReports.TextBox();
			this.artxtDate = new DataDynamics.ActiveReports.TextBox();
			this.artxtPatientNo = new DataDynamics.ActiveReports.TextBox();
			this.artxtBirthDate = new DataDynamics.ActiveReports.TextBox();
			this.artxtProfession = new DataDynamics.ActiveReports.TextBox();
			this.arlblAddress = new DataDynamics.ActiveReports.Label();
			this.artxtAddress1 = new DataDynamics.ActiveReports.TextBox();
			this.artxtAddress2 = new DataDynamics.ActiveReports.TextBox();
			this.artxtPostalcode = new DataDynamics.ActiveReports.TextBox();
			this.artxtCity = new DataDynamics.ActiveReports.TextBox();
			this.arlblEmail = new DataDynamics.ActiveReports.Label();
			this.arlblGuardian = new DataDynamics.ActiveReports.Label();
			this.artxtPhoneWork = new DataDynamics.ActiveReports.TextBox();
			this.artxtPhoneMobile = new DataDynamics.ActiveReports.TextBox();
			this.artxtEmail = new DataDynamics.ActiveReports.TextBox();
			this.artxtGuardian = new DataDynamics.ActiveReports.TextBox();
			this.line1 = new DataDynamics.ActiveReports.Line();
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.archeckBox90 = new DataDynamics.ActiveReports.CheckBox();
			this.arlblMedicine = new DataDynamics.ActiveReports.Label();
			this.artxtMedicine = new DataDynamics.ActiveReports.TextBox();
			this.line14 = new DataDynamics.ActiveReports.Line();
			this.line15 = new DataDynamics.ActiveReports.Line();
			this.line16 = new DataDynamics.ActiveReports.Line();
			this.line17 = new DataDynamics.ActiveReports.Line();
			this.line18 = new DataDynamics.ActiveReports.Line();
			this.line19 = new DataDynamics.ActiveReports.Line();
			this.line20 = new DataDynamics.ActiveReports.Line();
			this.line21 = new DataDynamics.ActiveReports.Line();
			this.line22 = new DataDynamics.ActiveReports.Line();
			this.arlblMedicalTreatment = new DataDynamics.ActiveReports.Label();
			this.archeckBox89 = new DataDynamics.ActiveReports.CheckBox();
			this.artxtMedicalTreatment = new DataDynamics.ActiveReports.TextBox();
			this.arlblHealth = new DataDynamics.ActiveReports.Label();
			this.archkGood = new DataDynamics.ActiveReports.CheckBox();
			this.archkMedium = new DataDynamics.ActiveReports.CheckBox();
			this.archkBad = new DataDynamics.ActiveReports.CheckBox();
			this.arlblPregnant = new DataDynamics.ActiveReports.Label();
			this.arlblLatestTreatment = new DataDynamics.ActiveReports.Label();
			this.arlblVisitReason = new DataDynamics.ActiveReports.Label();
			this.artxtPregnant = new DataDynamics.ActiveReports.TextBox();
			this.artxtLeatestTreatment = new DataDynamics.ActiveReports.TextBox();
			this.artxtReasonVisit = new DataDynamics.ActiveReports.TextBox();
			this.arlblComments = new DataDynamics.ActiveReports.Label();
			this.artxtComments = new DataDynamics.ActiveReports.TextBox();
			this.arlblAllergy = new DataDynamics.ActiveReports.Label();
			this.arlblHealthgeneral = new DataDynamics.ActiveReports.Label();
			this.arlblMouth = new DataDynamics.ActiveReports.Label();
			this.archeckBox0 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox1 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox2 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox3 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox4 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox5 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox6 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox7 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox8 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox9 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox10 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox11 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox12 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox13 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox14 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox15 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox16 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox17 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox18 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox19 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox20 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox21 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox22 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox23 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox24 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox27 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox25 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox26 = new DataDynamics.ActiveReports.CheckBox();
			this.arlblDiv = new DataDynamics.ActiveReports.Label();
			this.archeckBox28 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox29 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox30 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox31 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox32 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox33 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox34 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox35 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox36 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox37 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox38 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox39 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox40 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox41 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox42 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox43 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox44 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox45 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox46 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox47 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox48 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox49 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox50 = new DataDynamics.ActiveReports.CheckBox();
			this.archeckBox51 = new DataDynamics.ActiveReports.CheckBox();
            this.line24 = new DataDynamics.ActiveReports.Line();
            this.line25 = new DataDynamics.ActiveReports.Line();
            this.txtGeneralPractitionerName = new DataDynamics.ActiveReports.TextBox();
            this.lblGeneralPractitionerName = new DataDynamics.ActiveReports.Label();
            this.lblGeneralPractitionerHPR = new DataDynamics.ActiveReports.Label();
            this.txtGeneralPractitionerHPR = new DataDynamics.ActiveReports.TextBox();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.lblSign = new DataDynamics.ActiveReports.Label();
            this.line23 = new DataDynamics.ActiveReports.Line();
            this.arlblRegDate = new DataDynamics.ActiveReports.Label();
			this.artxtRegDate = new DataDynamics.ActiveReports.TextBox();
			this.arlblProvider = new DataDynamics.ActiveReports.Label();
			this.artxtUpdateBy = new DataDynamics.ActiveReports.TextBox();
			this.arlblPage = new DataDynamics.ActiveReports.Label();
			((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneHome)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arLogo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblname)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPatientNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblBirthDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneHome)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneWork)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneMobile)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblProfession)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPatientNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtBirthDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtProfession)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtAddress1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtAddress2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPostalcode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtCity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblEmail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblGuardian)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneWork)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneMobile)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox90)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMedicine)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtMedicine)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMedicalTreatment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox89)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtMedicalTreatment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHealth)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archkGood)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archkMedium)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archkBad)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPregnant)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLatestTreatment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblVisitReason)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPregnant)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtLeatestTreatment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtReasonVisit)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblComments)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtComments)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblAllergy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHealthgeneral)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMouth)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox0)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox8)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox9)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox10)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox11)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox12)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox13)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox14)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox15)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox16)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox17)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox18)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox19)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox20)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox21)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox22)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox23)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox24)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox27)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox25)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox26)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDiv)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox28)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox29)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox30)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox31)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox32)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox33)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox34)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox35)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox36)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox37)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox38)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox39)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox40)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox41)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox42)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox43)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox44)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox45)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox46)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox47)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox48)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox49)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox50)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox51)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtGeneralPractitionerName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGeneralPractitionerName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGeneralPractitionerHPR)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtGeneralPractitionerHPR)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSign)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblRegDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtRegDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtUpdateBy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPage)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// pageHeader
			// 
			this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.artxtPhoneHome,
            this.arLogo,
            this.arlblLicenseText1,
            this.arlblLicenseText2,
            this.arlblLicenseText3,
            this.arlblLicenseText4,
            this.arlblLicenseText5,
            this.arlblLicenseText7,
            this.arlblLicenseText6,
            this.line2,
            this.line3,
            this.arlblname,
            this.arlblPatientNo,
            this.arlblBirthDate,
            this.arlblPhoneHome,
            this.arlblPhoneWork,
            this.arlblPhoneMobile,
            this.arlblProfession,
            this.arlblDate,
            this.line4,
            this.line5,
            this.line6,
            this.line7,
            this.line8,
            this.line9,
            this.line10,
            this.line11,
            this.line12,
            this.line13,
            this.artxtName,
            this.artxtDate,
            this.artxtPatientNo,
            this.artxtBirthDate,
            this.artxtProfession,
            this.arlblAddress,
            this.artxtAddress1,
            this.artxtAddress2,
            this.artxtPostalcode,
            this.artxtCity,
            this.arlblEmail,
            this.arlblGuardian,
            this.artxtPhoneWork,
            this.artxtPhoneMobile,
            this.artxtEmail,
            this.artxtGuardian,
            this.line1});
			this.pageHeader.Height = 3.168361F;
			this.pageHeader.Name = "pageHeader";
			// 
			// arlblHeader
			// 
			this.arlblHeader.Height = 0.2395833F;
			this.arlblHeader.HyperLink = null;
			this.arlblHeader.Left = 3.271F;
			this.arlblHeader.Name = "arlblHeader";
			this.arlblHeader.Style = "font-size: 12pt; font-weight: bold; ddo-char-set: 0";
			this.arlblHeader.Text = null;
			this.arlblHeader.Top = 0.021F;
			this.arlblHeader.Width = 3.78125F;
			// 
			// artxtPhoneHome
			// 
			this.artxtPhoneHome.Height = 0.1653543F;
			this.artxtPhoneHome.Left = 5.875F;
			this.artxtPhoneHome.Name = "artxtPhoneHome";
			this.artxtPhoneHome.Style = "font-size: 9pt";
			this.artxtPhoneHome.Text = null;
			this.artxtPhoneHome.Top = 2.24F;
			this.artxtPhoneHome.Width = 1F;
			// 
			// arLogo
			// 
			this.arLogo.Height = 0.9370079F;
			this.arLogo.ImageData = null;
			this.arLogo.Left = 0F;
			this.arLogo.Name = "arLogo";
			this.arLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
			this.arLogo.Top = 0F;
			this.arLogo.Width = 0.7519685F;
			// 
			// arlblLicenseText1
			// 
			this.arlblLicenseText1.Height = 0.1979167F;
			this.arlblLicenseText1.HyperLink = null;
			this.arlblLicenseText1.Left = 0F;
			this.arlblLicenseText1.Name = "arlblLicenseText1";
			this.arlblLicenseText1.Style = "";
			this.arlblLicenseText1.Text = null;
			this.arlblLicenseText1.Top = 1.083333F;
			this.arlblLicenseText1.Width = 3.229167F;
			// 
			// arlblLicenseText2
			// 
			this.arlblLicenseText2.Height = 0.1979167F;
			this.arlblLicenseText2.HyperLink = null;
			this.arlblLicenseText2.Left = 0F;
			this.arlblLicenseText2.Name = "arlblLicenseText2";
			this.arlblLicenseText2.Style = "";
			this.arlblLicenseText2.Text = null;
			this.arlblLicenseText2.Top = 1.314583F;
			this.arlblLicenseText2.Width = 3.229167F;
			// 
			// arlblLicenseText3
			// 
			this.arlblLicenseText3.Height = 0.1979167F;
			this.arlblLicenseText3.HyperLink = null;
			this.arlblLicenseText3.Left = 0F;
			this.arlblLicenseText3.Name = "arlblLicenseText3";
			this.arlblLicenseText3.Style = "";
			this.arlblLicenseText3.Text = null;
			this.arlblLicenseText3.Top = 1.545833F;
			this.arlblLicenseText3.Width = 3.229167F;
			// 
			// arlblLicenseText4
			// 
			this.arlblLicenseText4.Height = 0.1979167F;
			this.arlblLicenseText4.HyperLink = null;
			this.arlblLicenseText4.Left = 0F;
			this.arlblLicenseText4.Name = "arlblLicenseText4";
			this.arlblLicenseText4.Style = "";
			this.arlblLicenseText4.Text = null;
			this.arlblLicenseText4.Top = 1.766667F;
			this.arlblLicenseText4.Width = 3.229167F;
			// 
			// arlblLicenseText5
			// 
			this.arlblLicenseText5.Height = 0.1979167F;
			this.arlblLicenseText5.HyperLink = null;
			this.arlblLicenseText5.Left = 0F;
			this.arlblLicenseText5.Name = "arlblLicenseText5";
			this.arlblLicenseText5.Style = "";
			this.arlblLicenseText5.Text = null;
			this.arlblLicenseText5.Top = 1.997917F;
			this.arlblLicenseText5.Width = 3.229167F;
			// 
			// arlblLicenseText7
			// 
			this.arlblLicenseText7.Height = 0.1979167F;
			this.arlblLicenseText7.HyperLink = null;
			this.arlblLicenseText7.Left = 0F;
			this.arlblLicenseText7.Name = "arlblLicenseText7";
			this.arlblLicenseText7.Style = "";
			this.arlblLicenseText7.Text = null;
			this.arlblLicenseText7.Top = 2.447917F;
			this.arlblLicenseText7.Width = 3.229167F;
			// 
			// arlblLicenseText6
			// 
			this.arlblLicenseText6.Height = 0.1979167F;
			this.arlblLicenseText6.HyperLink = null;
			this.arlblLicenseText6.Left = 0F;
			this.arlblLicenseText6.Name = "arlblLicenseText6";
			this.arlblLicenseText6.Style = "";
			this.arlblLicenseText6.Text = null;
			this.arlblLicenseText6.Top = 2.23125F;
			this.arlblLicenseText6.Width = 3.229167F;
			// 
			// line2
			// 
			this.line2.Height = 2.885827F;
			this.line2.Left = 3.267717F;
			this.line2.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line2.LineWeight = 1F;
			this.line2.Name = "line2";
			this.line2.Top = 0.2755905F;
			this.line2.Width = 0F;
			this.line2.X1 = 3.267717F;
			this.line2.X2 = 3.267717F;
			this.line2.Y1 = 0.2755905F;
			this.line2.Y2 = 3.161417F;
			// 
			// line3
			// 
			this.line3.Height = 0F;
			this.line3.Left = 3.267717F;
			this.line3.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line3.LineWeight = 1F;
			this.line3.Name = "line3";
			this.line3.Top = 0.2651738F;
			this.line3.Width = 3.779527F;
			this.line3.X1 = 3.267717F;
			this.line3.X2 = 7.047244F;
			this.line3.Y1 = 0.2651738F;
			this.line3.Y2 = 0.2651738F;
			// 
			// arlblname
			// 
			this.arlblname.Height = 0.1666667F;
			this.arlblname.HyperLink = null;
			this.arlblname.Left = 3.28125F;
			this.arlblname.Name = "arlblname";
			this.arlblname.Style = "font-size: 9pt";
			this.arlblname.Text = "Name:";
			this.arlblname.Top = 0.2755905F;
			this.arlblname.Width = 1F;
			// 
			// arlblPatientNo
			// 
			this.arlblPatientNo.Height = 0.1653543F;
			this.arlblPatientNo.HyperLink = null;
			this.arlblPatientNo.Left = 3.28125F;
			this.arlblPatientNo.Name = "arlblPatientNo";
			this.arlblPatientNo.Style = "font-size: 9pt";
			this.arlblPatientNo.Text = "PatientNo:";
			this.arlblPatientNo.Top = 0.7833333F;
			this.arlblPatientNo.Width = 1F;
			// 
			// arlblBirthDate
			// 
			this.arlblBirthDate.Height = 0.1653543F;
			this.arlblBirthDate.HyperLink = null;
			this.arlblBirthDate.Left = 4.4375F;
			this.arlblBirthDate.Name = "arlblBirthDate";
			this.arlblBirthDate.Style = "font-size: 9pt";
			this.arlblBirthDate.Text = "BirthDate:";
			this.arlblBirthDate.Top = 0.7833333F;
			this.arlblBirthDate.Width = 1F;
			// 
			// arlblPhoneHome
			// 
			this.arlblPhoneHome.Height = 0.1653543F;
			this.arlblPhoneHome.HyperLink = null;
			this.arlblPhoneHome.Left = 5.813F;
			this.arlblPhoneHome.Name = "arlblPhoneHome";
			this.arlblPhoneHome.Style = "font-size: 9pt";
			this.arlblPhoneHome.Text = "Phone home:";
			this.arlblPhoneHome.Top = 2.075F;
			this.arlblPhoneHome.Width = 0.9791667F;
			// 
			// arlblPhoneWork
			// 
			this.arlblPhoneWork.Height = 0.1653543F;
			this.arlblPhoneWork.HyperLink = null;
			this.arlblPhoneWork.Left = 3.28F;
			this.arlblPhoneWork.Name = "arlblPhoneWork";
			this.arlblPhoneWork.Style = "font-size: 9pt";
			this.arlblPhoneWork.Text = "Phone Work:";
			this.arlblPhoneWork.Top = 2.075F;
			this.arlblPhoneWork.Width = 1.072917F;
			// 
			// arlblPhoneMobile
			// 
			this.arlblPhoneMobile.Height = 0.1653543F;
			this.arlblPhoneMobile.HyperLink = null;
			this.arlblPhoneMobile.Left = 4.448F;
			this.arlblPhoneMobile.Name = "arlblPhoneMobile";
			this.arlblPhoneMobile.Style = "font-size: 9pt";
			this.arlblPhoneMobile.Text = "Phone mobile:";
			this.arlblPhoneMobile.Top = 2.075F;
			this.arlblPhoneMobile.Width = 1F;
			// 
			// arlblProfession
			// 
			this.arlblProfession.Height = 0.1653543F;
			this.arlblProfession.HyperLink = null;
			this.arlblProfession.Left = 5.697917F;
			this.arlblProfession.Name = "arlblProfession";
			this.arlblProfession.Style = "font-size: 9pt";
			this.arlblProfession.Text = "Profession:";
			this.arlblProfession.Top = 0.7833333F;
			this.arlblProfession.Width = 1F;
			// 
			// arlblDate
			// 
			this.arlblDate.Height = 0.1653543F;
			this.arlblDate.HyperLink = null;
			this.arlblDate.Left = 5.958333F;
			this.arlblDate.Name = "arlblDate";
			this.arlblDate.Style = "font-size: 9pt";
			this.arlblDate.Text = "Date:";
			this.arlblDate.Top = 0.2755905F;
			this.arlblDate.Width = 1F;
			// 
			// line4
			// 
			this.line4.Height = 0F;
			this.line4.Left = 3.267717F;
			this.line4.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line4.LineWeight = 1F;
			this.line4.Name = "line4";
			this.line4.Top = 0.7480315F;
			this.line4.Width = 3.779527F;
			this.line4.X1 = 3.267717F;
			this.line4.X2 = 7.047244F;
			this.line4.Y1 = 0.7480315F;
			this.line4.Y2 = 0.7480315F;
			// 
			// line5
			// 
			this.line5.Height = 0.472441F;
			this.line5.Left = 5.905512F;
			this.line5.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line5.LineWeight = 1F;
			this.line5.Name = "line5";
			this.line5.Top = 0.2755905F;
			this.line5.Width = 0F;
			this.line5.X1 = 5.905512F;
			this.line5.X2 = 5.905512F;
			this.line5.Y1 = 0.2755905F;
			this.line5.Y2 = 0.7480315F;
			// 
			// line6
			// 
			this.line6.Height = 0F;
			this.line6.Left = 3.267717F;
			this.line6.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line6.LineWeight = 1F;
			this.line6.Name = "line6";
			this.line6.Top = 1.232283F;
			this.line6.Width = 3.779527F;
			this.line6.X1 = 3.267717F;
			this.line6.X2 = 7.047244F;
			this.line6.Y1 = 1.232283F;
			this.line6.Y2 = 1.232283F;
			// 
			// line7
			// 
			this.line7.Height = 0.4842515F;
			this.line7.Left = 5.669291F;
			this.line7.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line7.LineWeight = 1F;
			this.line7.Name = "line7";
			this.line7.Top = 0.7480315F;
			this.line7.Width = 0F;
			this.line7.X1 = 5.669291F;
			this.line7.X2 = 5.669291F;
			this.line7.Y1 = 1.232283F;
			this.line7.Y2 = 0.7480315F;
			// 
			// line8
			// 
			this.line8.Height = 0.4842516F;
			this.line8.Left = 4.405921F;
			this.line8.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line8.LineWeight = 1F;
			this.line8.Name = "line8";
			this.line8.Top = 0.7480314F;
			this.line8.Width = 0F;
			this.line8.X1 = 4.405921F;
			this.line8.X2 = 4.405921F;
			this.line8.Y1 = 1.232283F;
			this.line8.Y2 = 0.7480314F;
			// 
			// line9
			// 
			this.line9.Height = 0F;
			this.line9.Left = 3.267717F;
			this.line9.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line9.LineWeight = 1F;
			this.line9.Name = "line9";
			this.line9.Top = 2.047244F;
			this.line9.Width = 3.779527F;
			this.line9.X1 = 3.267717F;
			this.line9.X2 = 7.047244F;
			this.line9.Y1 = 2.047244F;
			this.line9.Y2 = 2.047244F;
			// 
			// line10
			// 
			this.line10.Height = 0F;
			this.line10.Left = 3.267717F;
			this.line10.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line10.LineWeight = 1F;
			this.line10.Name = "line10";
			this.line10.Top = 2.814961F;
			this.line10.Width = 3.779527F;
			this.line10.X1 = 3.267717F;
			this.line10.X2 = 7.047244F;
			this.line10.Y1 = 2.814961F;
			this.line10.Y2 = 2.814961F;
			// 
			// line11
			// 
			this.line11.Height = 0.369669F;
			this.line11.Left = 5.763041F;
			this.line11.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line11.LineWeight = 1F;
			this.line11.Name = "line11";
			this.line11.Top = 2.040141F;
			this.line11.Width = 0F;
			this.line11.X1 = 5.763041F;
			this.line11.X2 = 5.763041F;
			this.line11.Y1 = 2.40981F;
			this.line11.Y2 = 2.040141F;
			// 
			// line12
			// 
			this.line12.Height = 0.3488362F;
			this.line12.Left = 4.374671F;
			this.line12.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line12.LineWeight = 1F;
			this.line12.Name = "line12";
			this.line12.Top = 2.060974F;
			this.line12.Width = 0F;
			this.line12.X1 = 4.374671F;
			this.line12.X2 = 4.374671F;
			this.line12.Y1 = 2.40981F;
			this.line12.Y2 = 2.060974F;
			// 
			// line13
			// 
			this.line13.Height = 0F;
			this.line13.Left = 3.267717F;
			this.line13.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line13.LineWeight = 1F;
			this.line13.Name = "line13";
			this.line13.Top = 2.429134F;
			this.line13.Width = 3.779527F;
			this.line13.X1 = 3.267717F;
			this.line13.X2 = 7.047244F;
			this.line13.Y1 = 2.429134F;
			this.line13.Y2 = 2.429134F;
			// 
			// artxtName
			// 
			this.artxtName.Height = 0.1653543F;
			this.artxtName.Left = 3.344F;
			this.artxtName.Name = "artxtName";
			this.artxtName.Style = "font-size: 9pt";
			this.artxtName.Text = null;
			this.artxtName.Top = 0.44F;
			this.artxtName.Width = 2.520833F;
			// 
			// artxtDate
			// 
			this.artxtDate.Height = 0.1653543F;
			this.artxtDate.Left = 5.958333F;
			this.artxtDate.Name = "artxtDate";
			this.artxtDate.Style = "font-size: 9pt";
			this.artxtDate.Text = null;
			this.artxtDate.Top = 0.44F;
			this.artxtDate.Width = 1F;
			// 
			// artxtPatientNo
			// 
			this.artxtPatientNo.Height = 0.1653543F;
			this.artxtPatientNo.Left = 3.34375F;
			this.artxtPatientNo.Name = "artxtPatientNo";
			this.artxtPatientNo.Style = "font-size: 9pt";
			this.artxtPatientNo.Text = null;
			this.artxtPatientNo.Top = 0.9791667F;
			this.artxtPatientNo.Width = 1F;
			// 
			// artxtBirthDate
			// 
			this.artxtBirthDate.Height = 0.1653543F;
			this.artxtBirthDate.Left = 4.479167F;
			this.artxtBirthDate.Name = "artxtBirthDate";
			this.artxtBirthDate.Style = "font-size: 9pt";
			this.artxtBirthDate.Text = null;
			this.artxtBirthDate.Top = 0.9799377F;
			this.artxtBirthDate.Width = 1F;
			// 
			// artxtProfession
			// 
			this.artxtProfession.Height = 0.1653543F;
			this.artxtProfession.Left = 5.739583F;
			this.artxtProfession.Name = "artxtProfession";
			this.artxtProfession.Style = "font-size: 9pt";
			this.artxtProfession.Text = null;
			this.artxtProfession.Top = 0.9807088F;
			this.artxtProfession.Width = 1F;
			// 
			// arlblAddress
			// 
			this.arlblAddress.Height = 0.1653543F;
			this.arlblAddress.HyperLink = null;
			this.arlblAddress.Left = 3.279528F;
			this.arlblAddress.Name = "arlblAddress";
			this.arlblAddress.Style = "font-size: 9pt";
			this.arlblAddress.Text = "Address:";
			this.arlblAddress.Top = 1.273688F;
			this.arlblAddress.Width = 1F;
			// 
			// artxtAddress1
			// 
			this.artxtAddress1.Height = 0.1653543F;
			this.artxtAddress1.Left = 3.342028F;
			this.artxtAddress1.Name = "artxtAddress1";
			this.artxtAddress1.Style = "font-size: 9pt";
			this.artxtAddress1.Text = null;
			this.artxtAddress1.Top = 1.469521F;
			this.artxtAddress1.Width = 3.78125F;
			// 
			// artxtAddress2
			// 
			this.artxtAddress2.Height = 0.1653543F;
			this.artxtAddress2.Left = 3.34375F;
			this.artxtAddress2.Name = "artxtAddress2";
			this.artxtAddress2.Style = "font-size: 9pt";
			this.artxtAddress2.Text = null;
			this.artxtAddress2.Top = 1.657792F;
			this.artxtAddress2.Width = 3.770833F;
			// 
			// artxtPostalcode
			// 
			this.artxtPostalcode.Height = 0.1653543F;
			this.artxtPostalcode.Left = 3.342028F;
			this.artxtPostalcode.Name = "artxtPostalcode";
			this.artxtPostalcode.Style = "font-size: 9pt";
			this.artxtPostalcode.Text = null;
			this.artxtPostalcode.Top = 1.85648F;
			this.artxtPostalcode.Width = 0.625F;
			// 
			// artxtCity
			// 
			this.artxtCity.Height = 0.1653543F;
			this.artxtCity.Left = 4F;
			this.artxtCity.Name = "artxtCity";
			this.artxtCity.Style = "font-size: 9pt";
			this.artxtCity.Text = null;
			this.artxtCity.Top = 1.857251F;
			this.artxtCity.Width = 2.260417F;
			// 
			// arlblEmail
			// 
			this.arlblEmail.Height = 0.1653543F;
			this.arlblEmail.HyperLink = null;
			this.arlblEmail.Left = 3.279528F;
			this.arlblEmail.Name = "arlblEmail";
			this.arlblEmail.Style = "font-size: 9pt";
			this.arlblEmail.Text = "E-mail:";
			this.arlblEmail.Top = 2.447917F;
			this.arlblEmail.Width = 1F;
			// 
			// arlblGuardian
			// 
			this.arlblGuardian.Height = 0.1653543F;
			this.arlblGuardian.HyperLink = null;
			this.arlblGuardian.Left = 3.279528F;
			this.arlblGuardian.Name = "arlblGuardian";
			this.arlblGuardian.Style = "font-size: 9pt";
			this.arlblGuardian.Text = "Guardian:";
			this.arlblGuardian.Top = 2.813271F;
			this.arlblGuardian.Width = 1.458333F;
			// 
			// artxtPhoneWork
			// 
			this.artxtPhoneWork.Height = 0.1653543F;
			this.artxtPhoneWork.Left = 3.342F;
			this.artxtPhoneWork.Name = "artxtPhoneWork";
			this.artxtPhoneWork.Style = "font-size: 9pt";
			this.artxtPhoneWork.Text = null;
			this.artxtPhoneWork.Top = 2.24F;
			this.artxtPhoneWork.Width = 1.020833F;
			// 
			// artxtPhoneMobile
			// 
			this.artxtPhoneMobile.Height = 0.1653543F;
			this.artxtPhoneMobile.Left = 4.49F;
			this.artxtPhoneMobile.Name = "artxtPhoneMobile";
			this.artxtPhoneMobile.Style = "font-size: 9pt";
			this.artxtPhoneMobile.Text = null;
			this.artxtPhoneMobile.Top = 2.25F;
			this.artxtPhoneMobile.Width = 1.1875F;
			// 
			// artxtEmail
			// 
			this.artxtEmail.Height = 0.1653543F;
			this.artxtEmail.Left = 3.342028F;
			this.artxtEmail.Name = "artxtEmail";
			this.artxtEmail.Style = "font-size: 9pt";
			this.artxtEmail.Text = null;
			this.artxtEmail.Top = 2.614583F;
			this.artxtEmail.Width = 3.760417F;
			// 
			// artxtGuardian
			// 
			this.artxtGuardian.Height = 0.1653543F;
			this.artxtGuardian.Left = 3.342028F;
			this.artxtGuardian.Name = "artxtGuardian";
			this.artxtGuardian.Style = "font-size: 9pt";
			this.artxtGuardian.Text = null;
			this.artxtGuardian.Top = 2.979938F;
			this.artxtGuardian.Width = 3.760417F;
			// 
			// line1
			// 
			this.line1.Height = 0F;
			this.line1.Left = 0F;
			this.line1.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line1.LineWeight = 1F;
			this.line1.Name = "line1";
			this.line1.Top = 3.16F;
			this.line1.Width = 7.05F;
			this.line1.X1 = 0F;
			this.line1.X2 = 7.05F;
			this.line1.Y1 = 3.16F;
			this.line1.Y2 = 3.16F;
			// 
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.archeckBox31,
            this.archeckBox90,
            this.arlblMedicine,
            this.artxtMedicine,
            this.line14,
            this.line15,
            this.line16,
            this.line17,
            this.line18,
            this.line19,
            this.line20,
            this.line21,
            this.line22,
            this.arlblMedicalTreatment,
            this.archeckBox89,
            this.artxtMedicalTreatment,
            this.arlblHealth,
            this.archkGood,
            this.archkMedium,
            this.archkBad,
            this.arlblPregnant,
            this.arlblLatestTreatment,
            this.arlblVisitReason,
            this.artxtPregnant,
            this.artxtLeatestTreatment,
            this.artxtReasonVisit,
            this.arlblComments,
            this.artxtComments,
            this.arlblAllergy,
            this.arlblHealthgeneral,
            this.arlblMouth,
            this.archeckBox0,
            this.archeckBox1,
            this.archeckBox2,
            this.archeckBox3,
            this.archeckBox4,
            this.archeckBox5,
            this.archeckBox6,
            this.archeckBox7,
            this.archeckBox8,
            this.archeckBox9,
            this.archeckBox10,
            this.archeckBox11,
            this.archeckBox12,
            this.archeckBox13,
            this.archeckBox14,
            this.archeckBox15,
            this.archeckBox16,
            this.archeckBox17,
            this.archeckBox18,
            this.archeckBox19,
            this.archeckBox20,
            this.archeckBox21,
            this.archeckBox22,
            this.archeckBox23,
            this.archeckBox24,
            this.archeckBox27,
            this.archeckBox25,
            this.archeckBox26,
            this.arlblDiv,
            this.archeckBox28,
            this.archeckBox29,
            this.archeckBox30,
            this.archeckBox32,
            this.archeckBox33,
            this.archeckBox34,
            this.archeckBox35,
            this.archeckBox36,
            this.archeckBox37,
            this.archeckBox38,
            this.archeckBox39,
            this.archeckBox40,
            this.archeckBox41,
            this.archeckBox42,
            this.archeckBox43,
            this.archeckBox44,
            this.archeckBox45,
            this.archeckBox46,
            this.archeckBox47,
            this.archeckBox48,
            this.archeckBox49,
            this.archeckBox50,
            this.archeckBox51,
            this.line24,
            this.line25,
            this.txtGeneralPractitionerName,
            this.lblGeneralPractitionerName,
            this.lblGeneralPractitionerHPR,
            this.txtGeneralPractitionerHPR});
			this.detail.Height = 7.072917F;
			this.detail.Name = "detail";
			// 
			// archeckBox90
			// 
			this.archeckBox90.Height = 0.1979167F;
			this.archeckBox90.Left = 0F;
			this.archeckBox90.Name = "archeckBox90";
			this.archeckBox90.Style = "font-size: 8pt";
			this.archeckBox90.Text = "checkBox90";
			this.archeckBox90.Top = 5.75F;
			this.archeckBox90.Width = 3.204396F;
			// 
			// arlblMedicine
			// 
			this.arlblMedicine.Height = 0.1653543F;
			this.arlblMedicine.HyperLink = null;
			this.arlblMedicine.Left = 3.28125F;
			this.arlblMedicine.Name = "arlblMedicine";
			this.arlblMedicine.Style = "font-size: 9pt";
			this.arlblMedicine.Text = "Medicine:";
			this.arlblMedicine.Top = 0.05790683F;
			this.arlblMedicine.Width = 3.71875F;
			// 
			// artxtMedicine
			// 
			this.artxtMedicine.CanGrow = false;
			this.artxtMedicine.Height = 1.596703F;
			this.artxtMedicine.Left = 3.34252F;
			this.artxtMedicine.Name = "artxtMedicine";
			this.artxtMedicine.Style = "font-size: 8pt";
			this.artxtMedicine.Text = null;
			this.artxtMedicine.Top = 0.2604167F;
			this.artxtMedicine.Width = 3.734334F;
			// 
			// line14
			// 
			this.line14.Height = 5.984252F;
			this.line14.Left = 3.267717F;
			this.line14.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line14.LineWeight = 1F;
			this.line14.Name = "line14";
			this.line14.Top = 0F;
			this.line14.Width = 0F;
			this.line14.X1 = 3.267717F;
			this.line14.X2 = 3.267717F;
			this.line14.Y1 = 0F;
			this.line14.Y2 = 5.984252F;
			// 
			// line15
			// 
			this.line15.Height = 0F;
			this.line15.Left = 1.614173F;
			this.line15.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line15.LineWeight = 1F;
			this.line15.Name = "line15";
			this.line15.Top = 1.108186F;
			this.line15.Width = 1.63271F;
			this.line15.X1 = 1.614173F;
			this.line15.X2 = 3.246883F;
			this.line15.Y1 = 1.108186F;
			this.line15.Y2 = 1.108186F;
			// 
			// line16
			// 
			this.line16.Height = 5.625F;
			this.line16.Left = 1.614173F;
			this.line16.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line16.LineWeight = 1F;
			this.line16.Name = "line16";
			this.line16.Top = 0F;
			this.line16.Width = 0.007826924F;
			this.line16.X1 = 1.614173F;
			this.line16.X2 = 1.622F;
			this.line16.Y1 = 0F;
			this.line16.Y2 = 5.625F;
			// 
			// line17
			// 
			this.line17.Height = 0F;
			this.line17.Left = 1.621883F;
			this.line17.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line17.LineWeight = 1F;
			this.line17.Name = "line17";
			this.line17.Top = 3.213172F;
			this.line17.Width = 5.425361F;
			this.line17.X1 = 1.621883F;
			this.line17.X2 = 7.047244F;
			this.line17.Y1 = 3.213172F;
			this.line17.Y2 = 3.213172F;
			// 
			// line18
			// 
			this.line18.Height = 0.000246048F;
			this.line18.Left = 0F;
			this.line18.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line18.LineWeight = 1F;
			this.line18.Name = "line18";
			this.line18.Top = 5.968504F;
			this.line18.Width = 7.047244F;
			this.line18.X1 = 7.047244F;
			this.line18.X2 = 0F;
			this.line18.Y1 = 5.96875F;
			this.line18.Y2 = 5.968504F;
			// 
			// line19
			// 
			this.line19.Height = 0F;
			this.line19.Left = 0F;
			this.line19.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line19.LineWeight = 1F;
			this.line19.Name = "line19";
			this.line19.Top = 6.988271F;
			this.line19.Width = 7.047244F;
			this.line19.X1 = 0F;
			this.line19.X2 = 7.047244F;
			this.line19.Y1 = 6.988271F;
			this.line19.Y2 = 6.988271F;
			// 
			// line20
			// 
			this.line20.Height = 0.0003290176F;
			this.line20.Left = 0F;
			this.line20.LineWeight = 1F;
			this.line20.Name = "line20";
			this.line20.Top = 7.020833F;
			this.line20.Width = 7.047244F;
			this.line20.X1 = 0F;
			this.line20.X2 = 7.047244F;
			this.line20.Y1 = 7.020833F;
			this.line20.Y2 = 7.021162F;
			// 
			// line21
			// 
			this.line21.Height = 0F;
			this.line21.Left = 3.267717F;
			this.line21.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line21.LineWeight = 1F;
			this.line21.Name = "line21";
			this.line21.Top = 3.622047F;
			this.line21.Width = 3.779527F;
			this.line21.X1 = 3.267717F;
			this.line21.X2 = 7.047244F;
			this.line21.Y1 = 3.622047F;
			this.line21.Y2 = 3.622047F;
			// 
			// line22
			// 
			this.line22.Height = 0.9448819F;
			this.line22.Left = 5.048557F;
			this.line22.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line22.LineWeight = 1F;
			this.line22.Name = "line22";
			this.line22.Top = 3.622047F;
			this.line22.Width = 0F;
			this.line22.X1 = 5.048557F;
			this.line22.X2 = 5.048557F;
			this.line22.Y1 = 3.622047F;
			this.line22.Y2 = 4.566929F;
			// 
			// arlblMedicalTreatment
			// 
			this.arlblMedicalTreatment.Height = 0.1653543F;
			this.arlblMedicalTreatment.HyperLink = null;
			this.arlblMedicalTreatment.Left = 3.28125F;
			this.arlblMedicalTreatment.Name = "arlblMedicalTreatment";
			this.arlblMedicalTreatment.Style = "font-size: 9pt";
			this.arlblMedicalTreatment.Text = "Medical treatment:";
			this.arlblMedicalTreatment.Top = 1.802083F;
			this.arlblMedicalTreatment.Width = 3.34375F;
			// 
			// archeckBox89
			// 
			this.archeckBox89.Height = 0.1979167F;
			this.archeckBox89.Left = 3.34252F;
			this.archeckBox89.Name = "archeckBox89";
			this.archeckBox89.Style = "font-size: 8pt";
			this.archeckBox89.Text = "checkBox89";
			this.archeckBox89.Top = 1.979167F;
			this.archeckBox89.Width = 3.333333F;
			// 
			// artxtMedicalTreatment
			// 
			this.artxtMedicalTreatment.CanGrow = false;
			this.artxtMedicalTreatment.Height = 0.9479167F;
			this.artxtMedicalTreatment.Left = 3.34252F;
			this.artxtMedicalTreatment.Name = "artxtMedicalTreatment";
			this.artxtMedicalTreatment.Style = "font-size: 8pt";
			this.artxtMedicalTreatment.Text = null;
			this.artxtMedicalTreatment.Top = 2.21875F;
			this.artxtMedicalTreatment.Width = 3.739583F;
			// 
			// arlblHealth
			// 
			this.arlblHealth.Height = 0.1653543F;
			this.arlblHealth.HyperLink = null;
			this.arlblHealth.Left = 3.28125F;
			this.arlblHealth.Name = "arlblHealth";
			this.arlblHealth.Style = "font-size: 9pt";
			this.arlblHealth.Text = "Health:";
			this.arlblHealth.Top = 3.209105F;
			this.arlblHealth.Width = 3.34375F;
			// 
			// archkGood
			// 
			this.archkGood.Height = 0.1979167F;
			this.archkGood.Left = 3.34252F;
			this.archkGood.Name = "archkGood";
			this.archkGood.Style = "font-size: 8pt";
			this.archkGood.Text = "checkBox90";
			this.archkGood.Top = 3.3875F;
			this.archkGood.Width = 1.229167F;
			// 
			// archkMedium
			// 
			this.archkMedium.Height = 0.1979167F;
			this.archkMedium.Left = 4.62377F;
			this.archkMedium.Name = "archkMedium";
			this.archkMedium.Style = "font-size: 8pt";
			this.archkMedium.Text = "checkBox91";
			this.archkMedium.Top = 3.4F;
			this.archkMedium.Width = 1.228346F;
			// 
			// archkBad
			// 
			this.archkBad.Height = 0.1979167F;
			this.archkBad.Left = 5.894603F;
			this.archkBad.Name = "archkBad";
			this.archkBad.Style = "font-size: 8pt";
			this.archkBad.Text = "checkBox92";
			this.archkBad.Top = 3.391667F;
			this.archkBad.Width = 1.228346F;
			// 
			// arlblPregnant
			// 
			this.arlblPregnant.Height = 0.1875F;
			this.arlblPregnant.HyperLink = null;
			this.arlblPregnant.Left = 3.3125F;
			this.arlblPregnant.Name = "arlblPregnant";
			this.arlblPregnant.Style = "font-size: 9pt";
			this.arlblPregnant.Text = "Pregnant:";
			this.arlblPregnant.Top = 3.6875F;
			this.arlblPregnant.Width = 1.6875F;
			// 
			// arlblLatestTreatment
			// 
			this.arlblLatestTreatment.Height = 0.1875F;
			this.arlblLatestTreatment.HyperLink = null;
			this.arlblLatestTreatment.Left = 5.125F;
			this.arlblLatestTreatment.Name = "arlblLatestTreatment";
			this.arlblLatestTreatment.Style = "font-size: 9pt";
			this.arlblLatestTreatment.Text = "Leatest treatment:";
			this.arlblLatestTreatment.Top = 3.6875F;
			this.arlblLatestTreatment.Width = 1.75F;
			// 
			// arlblVisitReason
			// 
			this.arlblVisitReason.Height = 0.1653543F;
			this.arlblVisitReason.HyperLink = null;
			this.arlblVisitReason.Left = 3.28125F;
			this.arlblVisitReason.Name = "arlblVisitReason";
			this.arlblVisitReason.Style = "font-size: 9pt";
			this.arlblVisitReason.Text = "Reason for the visit:";
			this.arlblVisitReason.Top = 4.63773F;
			this.arlblVisitReason.Width = 3.604166F;
			// 
			// artxtPregnant
			// 
			this.artxtPregnant.Height = 0.1653543F;
			this.artxtPregnant.Left = 3.34252F;
			this.artxtPregnant.Name = "artxtPregnant";
			this.artxtPregnant.Style = "font-size: 9pt";
			this.artxtPregnant.Text = null;
			this.artxtPregnant.Top = 3.938271F;
			this.artxtPregnant.Width = 1.6875F;
			// 
			// artxtLeatestTreatment
			// 
			this.artxtLeatestTreatment.Height = 0.1653543F;
			this.artxtLeatestTreatment.Left = 5.154528F;
			this.artxtLeatestTreatment.Name = "artxtLeatestTreatment";
			this.artxtLeatestTreatment.Style = "font-size: 9pt";
			this.artxtLeatestTreatment.Text = null;
			this.artxtLeatestTreatment.Top = 3.939042F;
			this.artxtLeatestTreatment.Width = 1.760417F;
			// 
			// artxtReasonVisit
			// 
			this.artxtReasonVisit.CanGrow = false;
			this.artxtReasonVisit.Height = 1.072917F;
			this.artxtReasonVisit.Left = 3.34252F;
			this.artxtReasonVisit.Name = "artxtReasonVisit";
			this.artxtReasonVisit.Style = "font-size: 8pt";
			this.artxtReasonVisit.Text = null;
			this.artxtReasonVisit.Top = 4.866667F;
			this.artxtReasonVisit.Width = 3.729166F;
			// 
			// arlblComments
			// 
			this.arlblComments.Height = 0.1653543F;
			this.arlblComments.HyperLink = null;
			this.arlblComments.Left = 0F;
			this.arlblComments.Name = "arlblComments";
			this.arlblComments.Style = "font-size: 9pt";
			this.arlblComments.Text = "Comments:";
			this.arlblComments.Top = 5.98225F;
			this.arlblComments.Width = 3.1875F;
			// 
			// artxtComments
			// 
			this.artxtComments.Height = 0.78125F;
			this.artxtComments.Left = 0.05208333F;
			this.artxtComments.Name = "artxtComments";
			this.artxtComments.Style = "font-size: 8pt";
			this.artxtComments.Text = null;
			this.artxtComments.Top = 6.170833F;
			this.artxtComments.Width = 7.041667F;
			// 
			// arlblAllergy
			// 
			this.arlblAllergy.Height = 0.1653543F;
			this.arlblAllergy.HyperLink = null;
			this.arlblAllergy.Left = 1.65625F;
			this.arlblAllergy.Name = "arlblAllergy";
			this.arlblAllergy.Style = "font-size: 9pt";
			this.arlblAllergy.Text = "Allergies:";
			this.arlblAllergy.Top = 1.148146F;
			this.arlblAllergy.Width = 1.46875F;
			// 
			// arlblHealthgeneral
			// 
			this.arlblHealthgeneral.Height = 0.1653543F;
			this.arlblHealthgeneral.HyperLink = null;
			this.arlblHealthgeneral.Left = 0F;
			this.arlblHealthgeneral.Name = "arlblHealthgeneral";
			this.arlblHealthgeneral.Style = "font-size: 9pt";
			this.arlblHealthgeneral.Text = "General information:";
			this.arlblHealthgeneral.Top = 0.04475069F;
			this.arlblHealthgeneral.Width = 1.46875F;
			// 
			// arlblMouth
			// 
			this.arlblMouth.Height = 0.1653543F;
			this.arlblMouth.HyperLink = null;
			this.arlblMouth.Left = 1.65625F;
			this.arlblMouth.Name = "arlblMouth";
			this.arlblMouth.Style = "font-size: 9pt";
			this.arlblMouth.Text = "Mouth/Teeth:";
			this.arlblMouth.Top = 3.263501F;
			this.arlblMouth.Width = 1.46875F;
			// 
			// archeckBox0
			// 
			this.archeckBox0.Height = 0.1979167F;
			this.archeckBox0.Left = 0F;
			this.archeckBox0.Name = "archeckBox0";
			this.archeckBox0.Style = "font-size: 8pt";
			this.archeckBox0.Text = "checkBox0";
			this.archeckBox0.Top = 0.2291667F;
			this.archeckBox0.Width = 1.496063F;
			// 
			// archeckBox1
			// 
			this.archeckBox1.Height = 0.1979167F;
			this.archeckBox1.Left = 0F;
			this.archeckBox1.Name = "archeckBox1";
			this.archeckBox1.Style = "font-size: 8pt";
			this.archeckBox1.Text = "checkBox1";
			this.archeckBox1.Top = 0.4291667F;
			this.archeckBox1.Width = 1.496063F;
			// 
			// archeckBox2
			// 
			this.archeckBox2.Height = 0.1979167F;
			this.archeckBox2.Left = 0F;
			this.archeckBox2.Name = "archeckBox2";
			this.archeckBox2.Style = "font-size: 8pt";
			this.archeckBox2.Text = "checkBox2";
			this.archeckBox2.Top = 0.6291668F;
			this.archeckBox2.Width = 1.496063F;
			// 
			// archeckBox3
			// 
			this.archeckBox3.Height = 0.1979167F;
			this.archeckBox3.Left = 0F;
			this.archeckBox3.Name = "archeckBox3";
			this.archeckBox3.Style = "font-size: 8pt";
			this.archeckBox3.Text = "checkBox3";
			this.archeckBox3.Top = 0.8187501F;
			this.archeckBox3.Width = 1.496063F;
			// 
			// archeckBox4
			// 
			this.archeckBox4.Height = 0.1875F;
			this.archeckBox4.Left = 0F;
			this.archeckBox4.Name = "archeckBox4";
			this.archeckBox4.Style = "font-size: 8pt";
			this.archeckBox4.Text = "checkBox4";
			this.archeckBox4.Top = 1.01875F;
			this.archeckBox4.Width = 1.496063F;
			// 
			// archeckBox5
			// 
			this.archeckBox5.Height = 0.1979167F;
			this.archeckBox5.Left = 0F;
			this.archeckBox5.Name = "archeckBox5";
			this.archeckBox5.Style = "font-size: 8pt";
			this.archeckBox5.Text = "checkBox5";
			this.archeckBox5.Top = 1.208334F;
			this.archeckBox5.Width = 1.496063F;
			// 
			// archeckBox6
			// 
			this.archeckBox6.Height = 0.1979167F;
			this.archeckBox6.Left = 0F;
			this.archeckBox6.Name = "archeckBox6";
			this.archeckBox6.Style = "font-size: 8pt";
			this.archeckBox6.Text = "checkBox6";
			this.archeckBox6.Top = 1.408334F;
			this.archeckBox6.Width = 1.496063F;
			// 
			// archeckBox7
			// 
			this.archeckBox7.Height = 0.1979167F;
			this.archeckBox7.Left = 0F;
			this.archeckBox7.Name = "archeckBox7";
			this.archeckBox7.Style = "font-size: 8pt";
			this.archeckBox7.Text = "checkBox7";
			this.archeckBox7.Top = 1.608334F;
			this.archeckBox7.Width = 1.496063F;
			// 
			// archeckBox8
			// 
			this.archeckBox8.Height = 0.1979167F;
			this.archeckBox8.Left = 0F;
			this.archeckBox8.Name = "archeckBox8";
			this.archeckBox8.Style = "font-size: 8pt";
			this.archeckBox8.Text = "checkBox8";
			this.archeckBox8.Top = 1.797917F;
			this.archeckBox8.Width = 1.496063F;
			// 
			// archeckBox9
			// 
			this.archeckBox9.Height = 0.1979167F;
			this.archeckBox9.Left = 0F;
			this.archeckBox9.Name = "archeckBox9";
			this.archeckBox9.Style = "font-size: 8pt";
			this.archeckBox9.Text = "checkBox9";
			this.archeckBox9.Top = 1.997918F;
			this.archeckBox9.Width = 1.496063F;
			// 
			// archeckBox10
			// 
			this.archeckBox10.Height = 0.1979167F;
			this.archeckBox10.Left = 0F;
			this.archeckBox10.Name = "archeckBox10";
			this.archeckBox10.Style = "font-size: 8pt";
			this.archeckBox10.Text = "checkBox10";
			this.archeckBox10.Top = 2.197917F;
			this.archeckBox10.Width = 1.496063F;
			// 
			// archeckBox11
			// 
			this.archeckBox11.Height = 0.1979167F;
			this.archeckBox11.Left = 0F;
			this.archeckBox11.Name = "archeckBox11";
			this.archeckBox11.Style = "font-size: 8pt";
			this.archeckBox11.Text = "checkBox11";
			this.archeckBox11.Top = 2.397917F;
			this.archeckBox11.Width = 1.496063F;
			// 
			// archeckBox12
			// 
			this.archeckBox12.Height = 0.1979167F;
			this.archeckBox12.Left = 0F;
			this.archeckBox12.Name = "archeckBox12";
			this.archeckBox12.Style = "font-size: 8pt";
			this.archeckBox12.Text = "checkBox12";
			this.archeckBox12.Top = 2.597917F;
			this.archeckBox12.Width = 1.496063F;
			// 
			// archeckBox13
			// 
			this.archeckBox13.Height = 0.1979167F;
			this.archeckBox13.Left = 0F;
			this.archeckBox13.Name = "archeckBox13";
			this.archeckBox13.Style = "font-size: 8pt";
			this.archeckBox13.Text = "checkBox13";
			this.archeckBox13.Top = 2.7875F;
			this.archeckBox13.Width = 1.496063F;
			// 
			// archeckBox14
			// 
			this.archeckBox14.Height = 0.1979167F;
			this.archeckBox14.Left = 0F;
			this.archeckBox14.Name = "archeckBox14";
			this.archeckBox14.Style = "font-size: 8pt";
			this.archeckBox14.Text = "checkBox14";
			this.archeckBox14.Top = 2.9875F;
			this.archeckBox14.Visible = false;
			this.archeckBox14.Width = 1.496063F;
			// 
			// archeckBox15
			// 
			this.archeckBox15.Height = 0.1979167F;
			this.archeckBox15.Left = 0F;
			this.archeckBox15.Name = "archeckBox15";
			this.archeckBox15.Style = "font-size: 8pt";
			this.archeckBox15.Text = "checkBox15";
			this.archeckBox15.Top = 3.1875F;
			this.archeckBox15.Visible = false;
			this.archeckBox15.Width = 1.496063F;
			// 
			// archeckBox16
			// 
			this.archeckBox16.Height = 0.1979167F;
			this.archeckBox16.Left = 0F;
			this.archeckBox16.Name = "archeckBox16";
			this.archeckBox16.Style = "font-size: 8pt";
			this.archeckBox16.Text = "checkBox16";
			this.archeckBox16.Top = 3.3875F;
			this.archeckBox16.Visible = false;
			this.archeckBox16.Width = 1.496063F;
			// 
			// archeckBox17
			// 
			this.archeckBox17.Height = 0.1979167F;
			this.archeckBox17.Left = 0F;
			this.archeckBox17.Name = "archeckBox17";
			this.archeckBox17.Style = "font-size: 8pt";
			this.archeckBox17.Text = "checkBox17";
			this.archeckBox17.Top = 3.587499F;
			this.archeckBox17.Visible = false;
			this.archeckBox17.Width = 1.496063F;
			// 
			// archeckBox18
			// 
			this.archeckBox18.Height = 0.1979167F;
			this.archeckBox18.Left = 0F;
			this.archeckBox18.Name = "archeckBox18";
			this.archeckBox18.Style = "font-size: 8pt";
			this.archeckBox18.Text = "checkBox18";
			this.archeckBox18.Top = 3.777082F;
			this.archeckBox18.Visible = false;
			this.archeckBox18.Width = 1.496063F;
			// 
			// archeckBox19
			// 
			this.archeckBox19.Height = 0.1979167F;
			this.archeckBox19.Left = 0F;
			this.archeckBox19.Name = "archeckBox19";
			this.archeckBox19.Style = "font-size: 8pt";
			this.archeckBox19.Text = "checkBox19";
			this.archeckBox19.Top = 3.977082F;
			this.archeckBox19.Visible = false;
			this.archeckBox19.Width = 1.496063F;
			// 
			// archeckBox20
			// 
			this.archeckBox20.Height = 0.1979167F;
			this.archeckBox20.Left = 0F;
			this.archeckBox20.Name = "archeckBox20";
			this.archeckBox20.Style = "font-size: 8pt";
			this.archeckBox20.Text = "checkBox20";
			this.archeckBox20.Top = 4.177083F;
			this.archeckBox20.Visible = false;
			this.archeckBox20.Width = 1.496063F;
			// 
			// archeckBox21
			// 
			this.archeckBox21.Height = 0.1979167F;
			this.archeckBox21.Left = 0F;
			this.archeckBox21.Name = "archeckBox21";
			this.archeckBox21.Style = "font-size: 8pt";
			this.archeckBox21.Text = "checkBox21";
			this.archeckBox21.Top = 4.375F;
			this.archeckBox21.Visible = false;
			this.archeckBox21.Width = 1.496063F;
			// 
			// archeckBox22
			// 
			this.archeckBox22.Height = 0.1979167F;
			this.archeckBox22.Left = 0F;
			this.archeckBox22.Name = "archeckBox22";
			this.archeckBox22.Style = "font-size: 8pt";
			this.archeckBox22.Text = "checkBox22";
			this.archeckBox22.Top = 4.574999F;
			this.archeckBox22.Visible = false;
			this.archeckBox22.Width = 1.496063F;
			// 
			// archeckBox23
			// 
			this.archeckBox23.Height = 0.1979167F;
			this.archeckBox23.Left = 0F;
			this.archeckBox23.Name = "archeckBox23";
			this.archeckBox23.Style = "font-size: 8pt";
			this.archeckBox23.Text = "checkBox23";
			this.archeckBox23.Top = 4.775F;
			this.archeckBox23.Visible = false;
			this.archeckBox23.Width = 1.496063F;
			// 
			// archeckBox24
			// 
			this.archeckBox24.Height = 0.1979167F;
			this.archeckBox24.Left = 0F;
			this.archeckBox24.Name = "archeckBox24";
			this.archeckBox24.Style = "font-size: 8pt";
			this.archeckBox24.Text = "checkBox24";
			this.archeckBox24.Top = 4.964583F;
			this.archeckBox24.Visible = false;
			this.archeckBox24.Width = 1.496063F;
			// 
			// archeckBox27
			// 
			this.archeckBox27.Height = 0.1979167F;
			this.archeckBox27.Left = 0F;
			this.archeckBox27.Name = "archeckBox27";
			this.archeckBox27.Style = "font-size: 8pt";
			this.archeckBox27.Text = "checkBox27";
			this.archeckBox27.Top = 5.562F;
			this.archeckBox27.Visible = false;
			this.archeckBox27.Width = 1.496063F;
			// 
			// archeckBox25
			// 
			this.archeckBox25.Height = 0.1979167F;
			this.archeckBox25.Left = 0F;
			this.archeckBox25.Name = "archeckBox25";
			this.archeckBox25.Style = "font-size: 8pt";
			this.archeckBox25.Text = "checkBox25";
			this.archeckBox25.Top = 5.164583F;
			this.archeckBox25.Visible = false;
			this.archeckBox25.Width = 1.496063F;
			// 
			// archeckBox26
			// 
			this.archeckBox26.Height = 0.1979167F;
			this.archeckBox26.Left = 0F;
			this.archeckBox26.Name = "archeckBox26";
			this.archeckBox26.Style = "font-size: 8pt";
			this.archeckBox26.Text = "checkBox26";
			this.archeckBox26.Top = 5.364583F;
			this.archeckBox26.Visible = false;
			this.archeckBox26.Width = 1.496063F;
			// 
			// arlblDiv
			// 
			this.arlblDiv.Height = 0.1653543F;
			this.arlblDiv.HyperLink = null;
			this.arlblDiv.Left = 1.65625F;
			this.arlblDiv.Name = "arlblDiv";
			this.arlblDiv.Style = "font-size: 9pt";
			this.arlblDiv.Text = "Div:";
			this.arlblDiv.Top = 0.07600069F;
			this.arlblDiv.Width = 1.46875F;
			// 
			// archeckBox28
			// 
			this.archeckBox28.Height = 0.1979167F;
			this.archeckBox28.Left = 1.65625F;
			this.archeckBox28.Name = "archeckBox28";
			this.archeckBox28.Style = "font-size: 8pt";
			this.archeckBox28.Text = "checkBox28";
			this.archeckBox28.Top = 0.2625F;
			this.archeckBox28.Width = 1.496063F;
			// 
			// archeckBox29
			// 
			this.archeckBox29.Height = 0.1979167F;
			this.archeckBox29.Left = 1.65625F;
			this.archeckBox29.Name = "archeckBox29";
			this.archeckBox29.Style = "font-size: 8pt";
			this.archeckBox29.Text = "checkBox29";
			this.archeckBox29.Top = 0.4625F;
			this.archeckBox29.Visible = false;
			this.archeckBox29.Width = 1.496063F;
			// 
			// archeckBox30
			// 
			this.archeckBox30.Height = 0.1979167F;
			this.archeckBox30.Left = 1.65625F;
			this.archeckBox30.Name = "archeckBox30";
			this.archeckBox30.Style = "font-size: 8pt";
			this.archeckBox30.Text = "checkBox30";
			this.archeckBox30.Top = 0.6520834F;
			this.archeckBox30.Visible = false;
			this.archeckBox30.Width = 1.496063F;
			// 
			// archeckBox31
			// 
			this.archeckBox31.Height = 0.2F;
			this.archeckBox31.Left = 1.65625F;
			this.archeckBox31.Name = "archeckBox31";
			this.archeckBox31.Style = "font-size: 8pt";
			this.archeckBox31.Text = "checkBox31";
			this.archeckBox31.Top = 0.8541667F;
			this.archeckBox31.Visible = false;
			this.archeckBox31.Width = 1.6F;
			// 
			// archeckBox32
			// 
			this.archeckBox32.Height = 0.1979167F;
			this.archeckBox32.Left = 1.65625F;
			this.archeckBox32.Name = "archeckBox32";
			this.archeckBox32.Style = "font-size: 8pt";
			this.archeckBox32.Text = "checkBox32";
			this.archeckBox32.Top = 1.325F;
			this.archeckBox32.Width = 1.496063F;
			// 
			// archeckBox33
			// 
			this.archeckBox33.Height = 0.1979167F;
			this.archeckBox33.Left = 1.65625F;
			this.archeckBox33.Name = "archeckBox33";
			this.archeckBox33.Style = "font-size: 8pt";
			this.archeckBox33.Text = "checkBox33";
			this.archeckBox33.Top = 1.525F;
			this.archeckBox33.Width = 1.496063F;
			// 
			// archeckBox34
			// 
			this.archeckBox34.Height = 0.1979167F;
			this.archeckBox34.Left = 1.65625F;
			this.archeckBox34.Name = "archeckBox34";
			this.archeckBox34.Style = "font-size: 8pt";
			this.archeckBox34.Text = "checkBox34";
			this.archeckBox34.Top = 1.714583F;
			this.archeckBox34.Width = 1.496063F;
			// 
			// archeckBox35
			// 
			this.archeckBox35.Height = 0.1979167F;
			this.archeckBox35.Left = 1.65625F;
			this.archeckBox35.Name = "archeckBox35";
			this.archeckBox35.Style = "font-size: 8pt";
			this.archeckBox35.Text = "checkBox35";
			this.archeckBox35.Top = 1.914584F;
			this.archeckBox35.Visible = false;
			this.archeckBox35.Width = 1.496063F;
			// 
			// archeckBox36
			// 
			this.archeckBox36.Height = 0.1979167F;
			this.archeckBox36.Left = 1.65625F;
			this.archeckBox36.Name = "archeckBox36";
			this.archeckBox36.Style = "font-size: 8pt";
			this.archeckBox36.Text = "checkBox36";
			this.archeckBox36.Top = 2.114584F;
			this.archeckBox36.Visible = false;
			this.archeckBox36.Width = 1.496063F;
			// 
			// archeckBox37
			// 
			this.archeckBox37.Height = 0.1979167F;
			this.archeckBox37.Left = 1.65625F;
			this.archeckBox37.Name = "archeckBox37";
			this.archeckBox37.Style = "font-size: 8pt";
			this.archeckBox37.Text = "checkBox37";
			this.archeckBox37.Top = 2.314584F;
			this.archeckBox37.Visible = false;
			this.archeckBox37.Width = 1.496063F;
			// 
			// archeckBox38
			// 
			this.archeckBox38.Height = 0.1979167F;
			this.archeckBox38.Left = 1.65625F;
			this.archeckBox38.Name = "archeckBox38";
			this.archeckBox38.Style = "font-size: 8pt";
			this.archeckBox38.Text = "checkBox38";
			this.archeckBox38.Top = 2.514584F;
			this.archeckBox38.Visible = false;
			this.archeckBox38.Width = 1.496063F;
			// 
			// archeckBox39
			// 
			this.archeckBox39.Height = 0.1979167F;
			this.archeckBox39.Left = 1.65625F;
			this.archeckBox39.Name = "archeckBox39";
			this.archeckBox39.Style = "font-size: 8pt";
			this.archeckBox39.Text = "checkBox39";
			this.archeckBox39.Top = 2.704167F;
			this.archeckBox39.Visible = false;
			this.archeckBox39.Width = 1.496063F;
			// 
			// archeckBox40
			// 
			this.archeckBox40.Height = 0.1979167F;
			this.archeckBox40.Left = 1.65625F;
			this.archeckBox40.Name = "archeckBox40";
			this.archeckBox40.Style = "font-size: 8pt";
			this.archeckBox40.Text = "checkBox40";
			this.archeckBox40.Top = 2.904166F;
			this.archeckBox40.Visible = false;
			this.archeckBox40.Width = 1.496063F;
			// 
			// archeckBox41
			// 
			this.archeckBox41.Height = 0.1979167F;
			this.archeckBox41.Left = 1.65625F;
			this.archeckBox41.Name = "archeckBox41";
			this.archeckBox41.Style = "font-size: 8pt";
			this.archeckBox41.Text = "checkBox41";
			this.archeckBox41.Top = 3.447917F;
			this.archeckBox41.Width = 1.496063F;
			// 
			// archeckBox42
			// 
			this.archeckBox42.Height = 0.1979167F;
			this.archeckBox42.Left = 1.65625F;
			this.archeckBox42.Name = "archeckBox42";
			this.archeckBox42.Style = "font-size: 8pt";
			this.archeckBox42.Text = "checkBox42";
			this.archeckBox42.Top = 3.647917F;
			this.archeckBox42.Width = 1.496063F;
			// 
			// archeckBox43
			// 
			this.archeckBox43.Height = 0.1979167F;
			this.archeckBox43.Left = 1.65625F;
			this.archeckBox43.Name = "archeckBox43";
			this.archeckBox43.Style = "font-size: 8pt";
			this.archeckBox43.Text = "checkBox43";
			this.archeckBox43.Top = 3.847917F;
			this.archeckBox43.Width = 1.496063F;
			// 
			// archeckBox44
			// 
			this.archeckBox44.Height = 0.1979167F;
			this.archeckBox44.Left = 1.65625F;
			this.archeckBox44.Name = "archeckBox44";
			this.archeckBox44.Style = "font-size: 8pt";
			this.archeckBox44.Text = "checkBox44";
			this.archeckBox44.Top = 4.0375F;
			this.archeckBox44.Width = 1.496063F;
			// 
			// archeckBox45
			// 
			this.archeckBox45.Height = 0.1979167F;
			this.archeckBox45.Left = 1.65625F;
			this.archeckBox45.Name = "archeckBox45";
			this.archeckBox45.Style = "font-size: 8pt";
			this.archeckBox45.Text = "checkBox45";
			this.archeckBox45.Top = 4.237499F;
			this.archeckBox45.Width = 1.496063F;
			// 
			// archeckBox46
			// 
			this.archeckBox46.Height = 0.1979167F;
			this.archeckBox46.Left = 1.65625F;
			this.archeckBox46.Name = "archeckBox46";
			this.archeckBox46.Style = "font-size: 8pt";
			this.archeckBox46.Text = "checkBox46";
			this.archeckBox46.Top = 4.4375F;
			this.archeckBox46.Visible = false;
			this.archeckBox46.Width = 1.496063F;
			// 
			// archeckBox47
			// 
			this.archeckBox47.Height = 0.1979167F;
			this.archeckBox47.Left = 1.65625F;
			this.archeckBox47.Name = "archeckBox47";
			this.archeckBox47.Style = "font-size: 8pt";
			this.archeckBox47.Text = "checkBox47";
			this.archeckBox47.Top = 4.637499F;
			this.archeckBox47.Visible = false;
			this.archeckBox47.Width = 1.496063F;
			// 
			// archeckBox48
			// 
			this.archeckBox48.Height = 0.1979167F;
			this.archeckBox48.Left = 1.65625F;
			this.archeckBox48.Name = "archeckBox48";
			this.archeckBox48.Style = "font-size: 8pt";
			this.archeckBox48.Text = "checkBox48";
			this.archeckBox48.Top = 4.837498F;
			this.archeckBox48.Visible = false;
			this.archeckBox48.Width = 1.496063F;
			// 
			// archeckBox49
			// 
			this.archeckBox49.Height = 0.1979167F;
			this.archeckBox49.Left = 1.65625F;
			this.archeckBox49.Name = "archeckBox49";
			this.archeckBox49.Style = "font-size: 8pt";
			this.archeckBox49.Text = "checkBox49";
			this.archeckBox49.Top = 5.027082F;
			this.archeckBox49.Visible = false;
			this.archeckBox49.Width = 1.496063F;
			// 
			// archeckBox50
			// 
			this.archeckBox50.Height = 0.1979167F;
			this.archeckBox50.Left = 1.656F;
			this.archeckBox50.Name = "archeckBox50";
			this.archeckBox50.Style = "font-size: 8pt";
			this.archeckBox50.Text = "checkBox50";
			this.archeckBox50.Top = 5.229F;
			this.archeckBox50.Visible = false;
			this.archeckBox50.Width = 1.496063F;
			// 
			// archeckBox51
			// 
			this.archeckBox51.Height = 0.1979167F;
			this.archeckBox51.Left = 1.65625F;
			this.archeckBox51.Name = "archeckBox51";
			this.archeckBox51.Style = "font-size: 8pt";
			this.archeckBox51.Text = "checkBox51";
			this.archeckBox51.Top = 5.427083F;
			this.archeckBox51.Visible = false;
			this.archeckBox51.Width = 1.496063F;
			// 
			// line24
			// 
			this.line24.Height = 0F;
			this.line24.Left = 3.267717F;
			this.line24.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line24.LineWeight = 1F;
			this.line24.Name = "line24";
			this.line24.Top = 1.78038F;
			this.line24.Width = 3.779527F;
			this.line24.X1 = 3.267717F;
			this.line24.X2 = 7.047244F;
			this.line24.Y1 = 1.78038F;
			this.line24.Y2 = 1.78038F;
			// 
			// line25
			// 
			this.line25.Height = 0F;
			this.line25.Left = 3.28002F;
			this.line25.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line25.LineWeight = 1F;
			this.line25.Name = "line25";
			this.line25.Top = 4.564583F;
			this.line25.Width = 3.767224F;
			this.line25.X1 = 3.28002F;
			this.line25.X2 = 7.047244F;
			this.line25.Y1 = 4.564583F;
			this.line25.Y2 = 4.564583F;
			// 
			// txtGeneralPractitionerName
			// 
			this.txtGeneralPractitionerName.Height = 0.1653543F;
			this.txtGeneralPractitionerName.Left = 3.312F;
			this.txtGeneralPractitionerName.Name = "txtGeneralPractitionerName";
			this.txtGeneralPractitionerName.Style = "font-size: 9pt";
			this.txtGeneralPractitionerName.Text = null;
			this.txtGeneralPractitionerName.Top = 4.356F;
			this.txtGeneralPractitionerName.Visible = false;
			this.txtGeneralPractitionerName.Width = 1.6875F;
			// 
			// lblGeneralPractitionerName
			// 
			this.lblGeneralPractitionerName.Height = 0.1875F;
			this.lblGeneralPractitionerName.HyperLink = null;
			this.lblGeneralPractitionerName.Left = 3.3125F;
			this.lblGeneralPractitionerName.Name = "lblGeneralPractitionerName";
			this.lblGeneralPractitionerName.Style = "font-size: 9pt";
			this.lblGeneralPractitionerName.Text = "General practitioner\'s name";
			this.lblGeneralPractitionerName.Top = 4.166125F;
			this.lblGeneralPractitionerName.Visible = false;
			this.lblGeneralPractitionerName.Width = 1.6875F;
			// 
			// lblGeneralPractitionerHPR
			// 
			this.lblGeneralPractitionerHPR.Height = 0.1875F;
			this.lblGeneralPractitionerHPR.HyperLink = null;
			this.lblGeneralPractitionerHPR.Left = 5.124F;
			this.lblGeneralPractitionerHPR.Name = "lblGeneralPractitionerHPR";
			this.lblGeneralPractitionerHPR.Style = "font-size: 9pt";
			this.lblGeneralPractitionerHPR.Text = "General practitioner\'s HPR no";
			this.lblGeneralPractitionerHPR.Top = 4.166F;
			this.lblGeneralPractitionerHPR.Visible = false;
			this.lblGeneralPractitionerHPR.Width = 1.751F;
			// 
			// txtGeneralPractitionerHPR
			// 
			this.txtGeneralPractitionerHPR.Height = 0.1653543F;
			this.txtGeneralPractitionerHPR.Left = 5.125F;
			this.txtGeneralPractitionerHPR.Name = "txtGeneralPractitionerHPR";
			this.txtGeneralPractitionerHPR.Style = "font-size: 9pt";
			this.txtGeneralPractitionerHPR.Text = null;
			this.txtGeneralPractitionerHPR.Top = 4.356F;
			this.txtGeneralPractitionerHPR.Visible = false;
			this.txtGeneralPractitionerHPR.Width = 1.7505F;
			// 
			// pageFooter
			// 
			this.pageFooter.CanShrink = true;
			this.pageFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblSign,
            this.line23,
            this.arlblRegDate,
            this.artxtRegDate,
            this.arlblProvider,
            this.artxtUpdateBy,
            this.arlblPage});
			this.pageFooter.Height = 0.6145833F;
			this.pageFooter.Name = "pageFooter";
			// 
			// lblSign
			// 
			this.lblSign.Height = 0.1653543F;
			this.lblSign.HyperLink = null;
			this.lblSign.Left = 0F;
			this.lblSign.Name = "lblSign";
			this.lblSign.Style = "font-size: 9pt";
			this.lblSign.Text = "Sign";
			this.lblSign.Top = 0.08718745F;
			this.lblSign.Width = 1.604167F;
			// 
			// line23
			// 
			this.line23.Height = 0.0009022355F;
			this.line23.Left = 0F;
			this.line23.LineStyle = DataDynamics.ActiveReports.LineStyle.Double;
			this.line23.LineWeight = 1F;
			this.line23.Name = "line23";
			this.line23.Top = 0.5511811F;
			this.line23.Width = 2.947917F;
			this.line23.X1 = 0F;
			this.line23.X2 = 2.947917F;
			this.line23.Y1 = 0.5520833F;
			this.line23.Y2 = 0.5511811F;
			// 
			// arlblRegDate
			// 
			this.arlblRegDate.Height = 0.1653543F;
			this.arlblRegDate.HyperLink = null;
			this.arlblRegDate.Left = 3.3125F;
			this.arlblRegDate.Name = "arlblRegDate";
			this.arlblRegDate.Style = "font-size: 9pt";
			this.arlblRegDate.Text = "Date:";
			this.arlblRegDate.Top = 0.08661417F;
			this.arlblRegDate.Width = 1.208333F;
			// 
			// artxtRegDate
			// 
			this.artxtRegDate.Height = 0.1653543F;
			this.artxtRegDate.Left = 3.321194F;
			this.artxtRegDate.Name = "artxtRegDate";
			this.artxtRegDate.Style = "font-size: 9pt";
			this.artxtRegDate.Text = null;
			this.artxtRegDate.Top = 0.2932091F;
			this.artxtRegDate.Width = 1.21875F;
			// 
			// arlblProvider
			// 
			this.arlblProvider.Height = 0.1653543F;
			this.arlblProvider.HyperLink = null;
			this.arlblProvider.Left = 4.78125F;
			this.arlblProvider.Name = "arlblProvider";
			this.arlblProvider.Style = "font-size: 9pt";
			this.arlblProvider.Text = "Provider:";
			this.arlblProvider.Top = 0.08641752F;
			this.arlblProvider.Width = 1.46875F;
			// 
			// artxtUpdateBy
			// 
			this.artxtUpdateBy.Height = 0.1653543F;
			this.artxtUpdateBy.Left = 4.779528F;
			this.artxtUpdateBy.Name = "artxtUpdateBy";
			this.artxtUpdateBy.Style = "font-size: 9pt";
			this.artxtUpdateBy.Text = null;
			this.artxtUpdateBy.Top = 0.29398F;
			this.artxtUpdateBy.Width = 2.364583F;
			// 
			// arlblPage
			// 
			this.arlblPage.Height = 0.1653543F;
			this.arlblPage.HyperLink = null;
			this.arlblPage.Left = 4.78125F;
			this.arlblPage.Name = "arlblPage";
			this.arlblPage.Style = "font-size: 9pt";
			this.arlblPage.Text = "";
			this.arlblPage.Top = 0.4934385F;
			this.arlblPage.Width = 2.375F;
			// 
			// rptHealth
			// 
			this.MasterReport = false;
			this.PageSettings.PaperHeight = 11.69F;
			this.PageSettings.PaperWidth = 8.27F;
			this.PrintWidth = 7.228347F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" +
                        "nt-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneHome)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arLogo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLicenseText6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblname)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPatientNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblBirthDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneHome)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneWork)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPhoneMobile)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblProfession)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPatientNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtBirthDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtProfession)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtAddress1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtAddress2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPostalcode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtCity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblEmail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblGuardian)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneWork)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPhoneMobile)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtEmail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox90)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMedicine)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtMedicine)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMedicalTreatment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox89)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtMedicalTreatment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHealth)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archkGood)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archkMedium)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archkBad)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPregnant)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblLatestTreatment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblVisitReason)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPregnant)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtLeatestTreatment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtReasonVisit)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblComments)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtComments)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblAllergy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblHealthgeneral)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblMouth)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox0)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox8)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox9)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox10)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox11)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox12)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox13)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox14)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox15)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox16)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox17)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox18)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox19)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox20)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox21)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox22)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox23)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox24)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox27)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox25)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox26)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblDiv)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox28)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox29)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox30)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox31)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox32)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox33)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox34)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox35)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox36)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox37)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox38)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox39)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox40)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox41)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox42)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox43)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox44)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox45)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox46)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox47)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox48)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox49)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox50)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.archeckBox51)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtGeneralPractitionerName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGeneralPractitionerName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblGeneralPractitionerHPR)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtGeneralPractitionerHPR)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSign)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblRegDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtRegDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtUpdateBy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPage)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

            this.ReportStart += new System.EventHandler(this.rptHealth_ReportStart);
		}

		#endregion
	}
}

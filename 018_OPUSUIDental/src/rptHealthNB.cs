/*
 * Builds a printable page of remarks from one health record, with a patient and practice header
 * above them. The constructor filters the dataset's HealthProp rows by health ID, and sometimes by
 * code, into a DataView that becomes the report's source. ReportStart fills the header from the
 * patient object and the active business's print info. For each row, FetchData stores a label and
 * a text in two fields, and detail_Format reads them to print the row or skip it.
 */
using System;
using System.Data;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.UI.Main.Helper;
using OPUS.UI.Dental.Health;
using System.Resources;

namespace OPUS.UI.Dental
{
	public class rptHealthNB : DataDynamics.ActiveReports.ActiveReport
	{
		#region Private variables
		/// <summary>
		/// A single shared helper instance, used by GetPropName to turn a HealthField row into its
		/// display text.
		/// </summary>
		static HealthTextHelper HealthTexts = HealthTextHelper.Instance();
		private OPUS.Data.Main.Patient _patient;
		private int _healthID;
		private DateTime _healthDate;
		/// <summary>
		/// Kept after construction so GetPropName can search its HealthField table while rows are
		/// fetched.
		/// </summary>
		private DataSet _dsSource;//source for text translations
		private DataDynamics.ActiveReports.PageHeader pageHeader;
		private DataDynamics.ActiveReports.Detail detail;
		private DataDynamics.ActiveReports.PageFooter pageFooter;
		private DataDynamics.ActiveReports.Label arlblHeader;
		private DataDynamics.ActiveReports.TextBox artxtPhoneHome;
		private DataDynamics.ActiveReports.Picture arLogo;
		private DataDynamics.ActiveReports.Label arlblLicenseText1;
		private DataDynamics.ActiveReports.Label arlblLicenseText2;
		private DataDynamics.ActiveReports.Label arlblLicenseText3;
		private DataDynamics.ActiveReports.Label arlblLicenseText4;
		private DataDynamics.ActiveReports.Label arlblLicenseText5;
		private DataDynamics.ActiveReports.Label arlblLicenseText7;
		private DataDynamics.ActiveReports.Label arlblLicenseText6;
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
		private DataDynamics.ActiveReports.TextBox artxtPhoneWork;
		private DataDynamics.ActiveReports.TextBox artxtPhoneMobile;
		private DataDynamics.ActiveReports.TextBox artxtEmail;
		private DataDynamics.ActiveReports.TextBox artxtGuardian;
		private DataDynamics.ActiveReports.Line line14;
		private DataDynamics.ActiveReports.Label arlblSpecialRemarks;
		private DataDynamics.ActiveReports.TextBox artxtPropNB;
		private DataDynamics.ActiveReports.Label arlblPropName;
		/// <summary>
		/// Set by FetchData and read by the next detail_Format, so each record's values pass
		/// between the two events through these fields.
		/// </summary>
		private string _propName = "";
		private string _propNB = "";
		#endregion Private variables

		#region Public methods
		/// <summary>
		/// Translate must run after InitializeComponent, because it writes to label controls that
		/// InitializeComponent creates.
		/// </summary>
		public rptHealthNB(ref DataSet ds, int healthID, DateTime healthDate, OPUS.Data.Main.Patient p)
		{
			InitializeComponent();
			Translate();
			_patient=p;
			_healthID=healthID;
			_healthDate=healthDate;
			bool sweden2025Report = frmHealth.IsSweden2025Version(_healthDate);
			DataView view=new DataView(ds.Tables["HealthProp"]);

			// For example, healthID 42 gives the filter "Health_ID = 42"; only that record's
			// property rows reach the detail section.
			view.RowFilter="Health_ID = " + healthID.ToString();
			
			// When frmHealth's version check returns true for _healthDate, the listed property
			// codes are added to the filter and excluded from the report.
			if (sweden2025Report)
			{
				view.RowFilter += " AND PropCode NOT IN (1160, 1070, 1100, 1230, 1240, 1250, 1260)";
			}
			// The report binds to the filtered view, while _dsSource keeps the whole dataset so
			// field names can be looked up later.
			this.DataSource=view;
			_dsSource=ds;
		}
		#endregion Public methods
		#region Private methods
		private void rptHealthNB_ReportStart(object sender, System.EventArgs e)
		{
			// On 8.5-wide paper, a 0.4 left margin plus the 7.135 print width comes to 7.535,
			// which leaves room even with a zero right margin.
			this.PageSettings.Margins.Left=0.4f;
			this.PageSettings.Margins.Top=0.4f;
			this.PageSettings.Margins.Right=0f;
			this.PageSettings.Margins.Bottom=0.3f;
			string sep="";

			//header paramenters
			if(_healthID!=0)
			{
				//header
				this.artxtName.Text = _patient.DisplayedName;
				// Shows the day the report is printed, not _healthDate.
				this.artxtDate.Text = System.DateTime.Today.ToShortDateString();
				this.artxtPatientNo.Text = _patient.CustomerNumber.ToString();
				this.artxtBirthDate.Text = _patient.DisplayedPersonalNo;
				this.artxtProfession.Text = _patient.Profession;

				this.artxtAddress1.Text=_patient.Address1;
				this.artxtAddress2.Text=_patient.Address2;
				this.artxtCity.Text=_patient.City;
				this.artxtPostalcode.Text=_patient.PostalCode;

				this.artxtPhoneHome.Text=_patient.PhoneHome;
				this.artxtPhoneWork.Text=_patient.PhoneWork;
				this.artxtPhoneMobile.Text=_patient.PhoneMobile;

				this.artxtEmail.Text=_patient.Email;
				// The separator is added only when both guardian names are non-blank, so a single
				// name prints without a trailing comma.
				if(_patient.Guardian2DisplayedName.Trim()!="" && _patient.Guardian1DisplayedName.Trim()!="")
					sep=", ";
				this.artxtGuardian.Text=_patient.Guardian1DisplayedName + sep + _patient.Guardian2DisplayedName;
			}
			//print info
			Global.OpusGlobal.GetPrintInfo info=new Global.OpusGlobal.GetPrintInfo(Global.OpusGlobal.Instance().ActiveBusiness.ActorID);
			this.arlblLicenseText1.Text=info.Line1;
			this.arlblLicenseText2.Text=info.Line2;
			this.arlblLicenseText3.Text=info.Line3;
			this.arlblLicenseText4.Text=info.Line4;
			this.arlblLicenseText5.Text=info.Line5;
			this.arlblLicenseText6.Text=info.Line6;
			this.arlblLicenseText7.Text=info.Line7;
			this.arLogo.Image=info.LogoType;
		}

		/// <summary>
		/// A row counts as having a remark only when PropNB is not DBNull and passes the length
		/// check. Other rows clear both fields, so a value from an earlier row cannot carry over.
		/// </summary>
		private void rptHealthNB_FetchData(object sender, FetchEventArgs eArgs)
		{
			if(this.Fields["PropNB"].Value != System.DBNull.Value && this.Fields["PropNB"].ToString().Length > 1)
			{
				// int.Parse throws if PropCode is not numeric. If no HealthField row has a
				// matching code, the label becomes just ": ".
				_propName = GetPropName((int.Parse(this.Fields["PropCode"].Value.ToString()))) + ": ";
				_propNB = this.Fields["PropNB"].Value.ToString();
			}
			else			
			{
				_propName = "";
				_propNB = "";
			}
		}

		/// <summary>
		/// Scans the HealthField rows one by one and returns the text of the first row whose Code
		/// parses to propCode, or an empty string when none matches.
		/// </summary>
		private string GetPropName(int propCode)
		{
			for(int i = 0; i < _dsSource.Tables["HealthField"].Rows.Count; i++)
			{
				if(int.Parse(_dsSource.Tables["HealthField"].Rows[i]["Code"].ToString()) == propCode)
					return HealthTexts.GetTextField(_dsSource.Tables["HealthField"].Rows[i]);
			}
			return "";
		}

		private void detail_Format(object sender, System.EventArgs e)
		{
			// A remark must be longer than one character, so a value of a single character is
			// handled the same as an empty one.
			if(_propNB.Length > 1)
			{
				arlblPropName.Text = _propName;
				artxtPropNB.Text = _propNB;
				// MoveLayout together with PrintSection outputs the section and moves down the
				// page before the next record.
				this.LayoutAction = LayoutAction.MoveLayout | LayoutAction.NextRecord | LayoutAction.PrintSection;
			}
			else
			{
				// Using only NextRecord moves past this record without printing the section, so
				// empty remarks take no space.
				this.LayoutAction = LayoutAction.NextRecord;
			}
		}

		/// <summary>
		/// Replaces the designer's default label texts with resource strings, so the header follows
		/// the current UI culture.
		/// </summary>
		private void Translate()
		{
			this.arlblHeader.Text=OPUS.UI.Dental.Properties.Resources.rptHealth_Text;
			this.arlblname.Text=OPUS.UI.General.Properties.Resources.ResText_Name;
			this.arlblAddress.Text=OPUS.UI.General.Properties.Resources.ResText_Address;
			this.arlblDate.Text=OPUS.UI.General.Properties.Resources.ResText_Date;
			this.arlblPatientNo.Text=OPUS.UI.Main.Properties.Resources.frmPatientBase_opusGroupBox2_Text;
			this.arlblBirthDate.Text=OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber;
			this.arlblProfession.Text=OPUS.UI.Main.Properties.Resources.frmPatientBase_opusLabel7_Text;
			this.arlblPhoneHome.Text=OPUS.UI.General.Properties.Resources.ResText_Home;
			this.arlblPhoneWork.Text=OPUS.UI.General.Properties.Resources.ResText_Work;
			this.arlblPhoneMobile.Text=OPUS.UI.General.Properties.Resources.ResText_Mobile;
			this.arlblEmail.Text=OPUS.UI.General.Properties.Resources.ResText_Email;
			this.arlblGuardian.Text=OPUS.UI.General.Properties.Resources.ResText_Guardian;
			this.arlblSpecialRemarks.Text = OPUS.UI.Dental.Properties.Resources.frmHealth_grpSpecialRemarks_Text;
		}
		#endregion Private methods

		#region ActiveReport Generated code
		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}
		/// <summary>
		/// Lays out the page header, the two-control detail section and the footer, and wires up
		/// the FetchData, ReportStart and detail Format handlers that the methods above depend on.
		/// </summary>
		private void InitializeComponent()
		{
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptHealthNB));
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
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
			this.line14 = new DataDynamics.ActiveReports.Line();
			this.arlblSpecialRemarks = new DataDynamics.ActiveReports.Label();
			this.artxtPropNB = new DataDynamics.ActiveReports.TextBox();
			this.arlblPropName = new DataDynamics.ActiveReports.Label();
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
			((System.ComponentModel.ISupportInitialize)(this.arlblSpecialRemarks)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPropNB)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPropName)).BeginInit();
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
																							 this.line14,
																							 this.arlblSpecialRemarks});
			this.pageHeader.Height = 3.447917F;
			this.pageHeader.Name = "pageHeader";
			// 
			// arlblHeader
			// 
			this.arlblHeader.Height = 0.2395833F;
			this.arlblHeader.HyperLink = null;
			this.arlblHeader.Left = 3.271F;
			this.arlblHeader.Name = "arlblHeader";
			this.arlblHeader.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt";
			this.arlblHeader.Text = "";
			this.arlblHeader.Top = 0.021F;
			this.arlblHeader.Width = 1.802333F;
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
			this.arLogo.Height = 0.9370077F;
			this.arLogo.ImageData = null;
			this.arLogo.Left = 0F;
			this.arLogo.LineColor = System.Drawing.Color.FromArgb(((System.Byte)(255)), ((System.Byte)(255)), ((System.Byte)(255)));
			this.arLogo.LineWeight = 0F;
			this.arLogo.Name = "arLogo";
			this.arLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
			this.arLogo.Top = 0F;
			this.arLogo.Width = 0.7519687F;
			// 
			// arlblLicenseText1
			// 
			this.arlblLicenseText1.Height = 0.1979167F;
			this.arlblLicenseText1.HyperLink = null;
			this.arlblLicenseText1.Left = 0F;
			this.arlblLicenseText1.Name = "arlblLicenseText1";
			this.arlblLicenseText1.Style = "";
			this.arlblLicenseText1.Text = "";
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
			this.arlblLicenseText2.Text = "";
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
			this.arlblLicenseText3.Text = "";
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
			this.arlblLicenseText4.Text = "";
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
			this.arlblLicenseText5.Text = "";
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
			this.arlblLicenseText7.Text = "";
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
			this.arlblLicenseText6.Text = "";
			this.arlblLicenseText6.Top = 2.23125F;
			this.arlblLicenseText6.Width = 3.229167F;
			// 
			// line2
			// 
			this.line2.Height = 2.885827F;
			this.line2.Left = 3.267717F;
			this.line2.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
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
			this.line3.Height = 0.01041672F;
			this.line3.Left = 3.267717F;
			this.line3.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line3.LineWeight = 1F;
			this.line3.Name = "line3";
			this.line3.Top = 0.2651738F;
			this.line3.Width = 3.779526F;
			this.line3.X1 = 3.267717F;
			this.line3.X2 = 7.047243F;
			this.line3.Y1 = 0.2755905F;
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
			this.arlblPatientNo.Top = 0.7833334F;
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
			this.arlblBirthDate.Top = 0.7833334F;
			this.arlblBirthDate.Width = 1F;
			// 
			// arlblPhoneHome
			// 
			this.arlblPhoneHome.Height = 0.1653543F;
			this.arlblPhoneHome.HyperLink = null;
			this.arlblPhoneHome.Left = 5.813001F;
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
			this.arlblProfession.Top = 0.7833334F;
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
			this.line4.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line4.LineWeight = 1F;
			this.line4.Name = "line4";
			this.line4.Top = 0.7480313F;
			this.line4.Width = 3.779526F;
			this.line4.X1 = 3.267717F;
			this.line4.X2 = 7.047243F;
			this.line4.Y1 = 0.7480313F;
			this.line4.Y2 = 0.7480313F;
			// 
			// line5
			// 
			this.line5.Height = 0.4724408F;
			this.line5.Left = 5.905513F;
			this.line5.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line5.LineWeight = 1F;
			this.line5.Name = "line5";
			this.line5.Top = 0.2755905F;
			this.line5.Width = 0F;
			this.line5.X1 = 5.905513F;
			this.line5.X2 = 5.905513F;
			this.line5.Y1 = 0.2755905F;
			this.line5.Y2 = 0.7480313F;
			// 
			// line6
			// 
			this.line6.Height = 0F;
			this.line6.Left = 3.267717F;
			this.line6.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line6.LineWeight = 1F;
			this.line6.Name = "line6";
			this.line6.Top = 1.232283F;
			this.line6.Width = 3.779526F;
			this.line6.X1 = 3.267717F;
			this.line6.X2 = 7.047243F;
			this.line6.Y1 = 1.232283F;
			this.line6.Y2 = 1.232283F;
			// 
			// line7
			// 
			this.line7.Height = 0.4842517F;
			this.line7.Left = 5.669291F;
			this.line7.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line7.LineWeight = 1F;
			this.line7.Name = "line7";
			this.line7.Top = 0.7480313F;
			this.line7.Width = 0F;
			this.line7.X1 = 5.669291F;
			this.line7.X2 = 5.669291F;
			this.line7.Y1 = 1.232283F;
			this.line7.Y2 = 0.7480313F;
			// 
			// line8
			// 
			this.line8.Height = 0.4842517F;
			this.line8.Left = 4.405921F;
			this.line8.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line8.LineWeight = 1F;
			this.line8.Name = "line8";
			this.line8.Top = 0.7480313F;
			this.line8.Width = 0F;
			this.line8.X1 = 4.405921F;
			this.line8.X2 = 4.405921F;
			this.line8.Y1 = 1.232283F;
			this.line8.Y2 = 0.7480313F;
			// 
			// line9
			// 
			this.line9.Height = 0F;
			this.line9.Left = 3.267717F;
			this.line9.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line9.LineWeight = 1F;
			this.line9.Name = "line9";
			this.line9.Top = 2.047244F;
			this.line9.Width = 3.779526F;
			this.line9.X1 = 3.267717F;
			this.line9.X2 = 7.047243F;
			this.line9.Y1 = 2.047244F;
			this.line9.Y2 = 2.047244F;
			// 
			// line10
			// 
			this.line10.Height = 0F;
			this.line10.Left = 3.267717F;
			this.line10.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line10.LineWeight = 1F;
			this.line10.Name = "line10";
			this.line10.Top = 2.814961F;
			this.line10.Width = 3.779526F;
			this.line10.X1 = 3.267717F;
			this.line10.X2 = 7.047243F;
			this.line10.Y1 = 2.814961F;
			this.line10.Y2 = 2.814961F;
			// 
			// line11
			// 
			this.line11.Height = 0.369669F;
			this.line11.Left = 5.763041F;
			this.line11.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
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
			this.line12.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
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
			this.line13.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line13.LineWeight = 1F;
			this.line13.Name = "line13";
			this.line13.Top = 2.429134F;
			this.line13.Width = 3.779526F;
			this.line13.X1 = 3.267717F;
			this.line13.X2 = 7.047243F;
			this.line13.Y1 = 2.429134F;
			this.line13.Y2 = 2.429134F;
			// 
			// artxtName
			// 
			this.artxtName.Height = 0.1653543F;
			this.artxtName.Left = 3.34375F;
			this.artxtName.Name = "artxtName";
			this.artxtName.Style = "font-size: 9pt";
			this.artxtName.Text = null;
			this.artxtName.Top = 0.5208333F;
			this.artxtName.Width = 2.520833F;
			// 
			// artxtDate
			// 
			this.artxtDate.Height = 0.1653543F;
			this.artxtDate.Left = 5.958333F;
			this.artxtDate.Name = "artxtDate";
			this.artxtDate.Style = "font-size: 9pt";
			this.artxtDate.Text = null;
			this.artxtDate.Top = 0.5196851F;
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
			this.artxtBirthDate.Top = 0.9799375F;
			this.artxtBirthDate.Width = 1F;
			// 
			// artxtProfession
			// 
			this.artxtProfession.Height = 0.1653543F;
			this.artxtProfession.Left = 5.739583F;
			this.artxtProfession.Name = "artxtProfession";
			this.artxtProfession.Style = "font-size: 9pt";
			this.artxtProfession.Text = null;
			this.artxtProfession.Top = 0.980709F;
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
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
																						  this.artxtPropNB,
																						  this.arlblPropName});
			this.detail.Height = 0.6875F;
			this.detail.Name = "detail";
			this.detail.Format += new System.EventHandler(this.detail_Format);
			// 
			// pageFooter
			// 
			this.pageFooter.Height = 0.25F;
			this.pageFooter.Name = "pageFooter";
			// 
			// line14
			// 
			this.line14.Height = 0.004999638F;
			this.line14.Left = 0F;
			this.line14.LineStyle = DataDynamics.ActiveReports.LineStyle.Solid;
			this.line14.LineWeight = 1F;
			this.line14.Name = "line14";
			this.line14.Top = 3.165F;
			this.line14.Width = 7.123F;
			this.line14.X1 = 0F;
			this.line14.X2 = 7.123F;
			this.line14.Y1 = 3.17F;
			this.line14.Y2 = 3.165F;
			// 
			// arlblSpecialRemarks
			// 
			this.arlblSpecialRemarks.Height = 0.1979167F;
			this.arlblSpecialRemarks.HyperLink = null;
			this.arlblSpecialRemarks.Left = 5.071F;
			this.arlblSpecialRemarks.Name = "arlblSpecialRemarks";
			this.arlblSpecialRemarks.Style = "font-size: 12pt; font-weight: bold; text-align: right";
			this.arlblSpecialRemarks.Text = "Special remarks";
			this.arlblSpecialRemarks.Top = 0.032F;
			this.arlblSpecialRemarks.Width = 1.886F;
			// 
			// artxtPropNB
			// 
			this.artxtPropNB.CanShrink = true;
			this.artxtPropNB.Height = 0.283F;
			this.artxtPropNB.Left = 0F;
			this.artxtPropNB.Name = "artxtPropNB";
			this.artxtPropNB.Text = "Detail";
			this.artxtPropNB.Top = 0.273F;
			this.artxtPropNB.Width = 7.047F;
			// 
			// arlblPropName
			// 
			this.arlblPropName.Height = 0.179F;
			this.arlblPropName.HyperLink = null;
			this.arlblPropName.Left = 0F;
			this.arlblPropName.Name = "arlblPropName";
			this.arlblPropName.Style = "font-weight: bold";
			this.arlblPropName.Text = "Name";
			this.arlblPropName.Top = 0.064F;
			this.arlblPropName.Width = 1.635F;
			// 
			// rptHealthNB
			// 
			this.MasterReport = false;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.PrintWidth = 7.135417F;
			this.Sections.Add(this.pageHeader);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: no" +
				"rmal; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ita" +
				"lic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			this.FetchData += new FetchEventHandler(this.rptHealthNB_FetchData);
			this.ReportStart += new System.EventHandler(this.rptHealthNB_ReportStart);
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
			((System.ComponentModel.ISupportInitialize)(this.arlblSpecialRemarks)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.artxtPropNB)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.arlblPropName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}
		#endregion
	}
}

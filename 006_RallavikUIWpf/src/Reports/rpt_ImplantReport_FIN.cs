/*
 * Builds a printable implant report page on ActiveReports and fills it with the answers held in an
 * ImplantPrintoutFIN object. The constructor does all the work in a fixed order. It lays out the
 * controls, sets their captions from string resources through Translate, and sets the page
 * margins, width and orientation. It then copies the clinic, provider and patient header values
 * from the OpusGlobal active business, employee and customer. Last, it copies every answer from
 * the printout object into a matching text box or check box. The report holds no other state, and
 * its section format handlers do nothing.
 */
namespace Rallavik.UI.Wpf.Reports
{
	using System;
	using System.Drawing;
	using DataDynamics.ActiveReports;
	using DataDynamics.ActiveReports.Document;
	using Rallavik.UI.Wpf.Properties;
	using OPUS.BusinessLogic.Entities.DynamicPrintouts;
	
	/// <summary>
	/// Summary description for rpt_ImplantReport_FIN.
	/// </summary>
	public partial class rpt_ImplantReport_FIN : ActiveReport
	{
        #region acrive report design variables

        /// <summary>
        /// Each control field below is used only to receive a caption in Translate or a value in
        /// the constructor. None of them is read back.
        /// </summary>
        private Detail Detail;
        private PageHeader pageHeader;
        private PageFooter pageFooter;
        private Shape shapeB;
        private TextBox txtMktgNameText;
        private Shape shapeC;
        private Label lblA1;
        private Label lblA2;
        private Label lblA3;
        private Label lblUpperJaw;
        private Label lblCity;
        private TextBox txtPatientId;
        private TextBox txtTreatmentDate;
        private TextBox txtCity;
        private Label lblLowerJaw;
        private Label lblTeeth;
        /// <summary>
        /// These tooth captions are set by neither Translate nor the constructor. The matching
        /// txtTooth boxes further down carry the printed values.
        /// </summary>
        private Label lblTooth11;
        private Label lblTooth12;
        private Label lblTooth13;
        private Label lblTooth14;
        private Label lblTooth15;
        private Label lblTooth16;
        private Label lblTooth17;
        private Label lblTooth21;
        private Label lblTooth22;
        private Label lblTooth23;
        private Label lblTooth24;
        private Label lblTooth25;
        private Label lblTooth26;
        private Label lblTooth27;
        private Label lblTooth31;
        private Label lblTooth32;
        private Label lblTooth33;
        private Label lblTooth34;
        private Label lblTooth35;
        private Label lblTooth36;
        private Label lblTooth37;
        private Label lblTooth41;
        private Label lblTooth42;
        private Label lblTooth43;
        private Label lblTooth44;
        private Label lblTooth45;
        private Label lblTooth46;
        private Label lblTooth47;
        private Label lblB4;
        private Label lblMktgName;
        /// <summary>
        /// The one-phase and two-phase boxes are filled from separate flags. The form shows
        /// whatever pair the printout holds, including both ticked or neither.
        /// </summary>
        private CheckBox chkBoxMktgNameOnePhase;
        private CheckBox chkBoxMktgNameTwoPhase;
        private Label lblB5;
        private CheckBox chkBoxImplantReasonProsProblem;
        private CheckBox chkBoxImplantReasonMissingTeeth;
        private CheckBox chkBoxImplantReasonNoOfTeeth;
        private CheckBox chkBoxImplantReasonLostTeeth;
        private CheckBox chkBoxImplantReasonOther;
        private TextBox txtImplantReasonOtherText;
        private Label lblB6;
        private CheckBox chkBoxProsTreatBoneOrImplantFix;
        private CheckBox chkBoxProsTreatDetachable;
        private Label lblB7;
        private Label lblMicrobialMed;
        private CheckBox chkBoxMicrobialMedYes;
        private CheckBox chkBoxMicrobialMedNo;
        private Label lblMicrobialMedMktgName;
        private Label lblB8;
        private CheckBox chkBoxCompInfection;
        private CheckBox chkBoxCompInsatisfactoryPos;
        private CheckBox chkBoxCompNerveDamage;
        private CheckBox chkBoxCompOther;
        private TextBox txtCompOtherText;
        private Label lblB9;
        private CheckBox chkBoxGenInfoGenDisease;
        private CheckBox chkBoxGenInfoTherapy;
        private CheckBox chkBoxGenInfoRegSmoking;
        private Label lblB10;
        private CheckBox chkBoxBkgdMethodBoneTp;
        private CheckBox chkBoxBkgdMethodBoneRpl;
        private CheckBox chkBoxBkgdMethodMembrane;
        private Label lblBkgdMethodMktgName1;
        private TextBox txtBkgdMethodMktgName1;
        private Label lblBkgdMethodMktgName2;
        private TextBox txtBkgdMethodMktgName2;
        private Label lblC11;
        private Label lblImplantRemovedMktgName;
        private TextBox txtImplantRemovedWhen;
        private Label lblImplantRemovedSettingDate;
        private Label lblImplantRemovedDate;
        private Label lblC12;
        private CheckBox chkBoxImplantRemovalDetaching;
        private CheckBox chkBoxImplantRemovalInfection;
        private CheckBox chkBoxImplantRemovalExtTrauma;
        private CheckBox chkBoxImplantRemovalFalsePos;
        private CheckBox chkBoxImplantRemovalFracture;
        private CheckBox chkBoxImplantRemovalOther;
        private TextBox txtImplantRemovalOtherText;
        private Label lblC13;
        private TextBox txtNotesText;
        private Label lblNotesToothEx;
        private Label lblNotesMonths;
        private TextBox txtNotesMonth;
        private Line line7;
        private Line line8;
        private Line line1;
        private Line line2;
        private Line line3;
        private Line line4;
        private Line line5;
        private Line line6;
        private Line line9;
        private Line line10;
        private Line line11;
        private Label lblImplantRegister;
        private Label lblDentalImplant;
        private Label lblClinicName;
        private Label lblAddress;
        private Label lblProviderName;
        private Label lblPhone;
        private TextBox txtAddress;
        private TextBox txtProviderName;
        private TextBox txtPhone;
        private TextBox txtClinicName;
        private Line line12;
        private Line line13;
        private TextBox txtMicrobialMedName;
        private TextBox txtImplantRemovedDate;
        /// <summary>
        /// The logo gets the active business's logo image in the constructor. No other control is
        /// filled with an image.
        /// </summary>
        private Picture logo;
        private Label lblTHLAddress;
        private Label lblTHL;
        private Label lblTHLCityPostCode;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private Label label5;
        private Label lblCode;
        private Line line14;
        private Shape shapeA;
        /// <summary>
        /// One value box for each tooth position. The two-digit names pair a quadrant 1 to 4 with a
        /// position 1 to 7, which gives 28 boxes that mirror the lblTooth captions.
        /// </summary>
        private TextBox txtTooth47;
        private TextBox txtTooth46;
        private TextBox txtTooth45;
        private TextBox txtTooth44;
        private TextBox txtTooth43;
        private TextBox txtTooth42;
        private TextBox txtTooth41;
        private TextBox txtTooth31;
        private TextBox txtTooth32;
        private TextBox txtTooth33;
        private TextBox txtTooth34;
        private TextBox txtTooth35;
        private TextBox txtTooth36;
        private TextBox txtTooth37;
        private TextBox txtTooth27;
        private TextBox txtTooth26;
        private TextBox txtTooth25;
        private TextBox txtTooth24;
        private TextBox txtTooth23;
        private TextBox txtTooth22;
        private TextBox txtTooth21;
        private TextBox txtTooth11;
        private TextBox txtTooth12;
        private TextBox txtTooth13;
        private TextBox txtTooth14;
        private TextBox txtTooth15;
        private TextBox txtTooth16;
        private TextBox txtTooth17;

        #endregion

        /// <summary>
        /// Holds the printout passed to the constructor. The constructor reads the parameter of the
        /// same name directly, so this property only keeps the object once construction ends.
        /// </summary>
        ImplantPrintoutFIN surg { get; set; } 

		/// <summary>
		/// The whole report is ready to run once this returns. If surg is null, the captions, page
		/// settings and header values are set first, and then the read of surg.TreatmentDate throws
		/// a NullReferenceException.
		/// </summary>
		public rpt_ImplantReport_FIN(ImplantPrintoutFIN surg)
		{
			// Must come first, because every later step sets properties on the control fields and
			// would fail if they were not yet created.
			InitializeComponent();
			this.surg = surg;
			
			// Sets the static captions before any data is copied. Captions and data go to
			// different properties, or to different controls, so neither step overwrites the
			// other.
			Translate();
			// Each margin is 0.5 on every side. With the 7 print width set below, the left margin,
			// body and right margin add up to 0.5 + 7 + 0.5 = 8, and that total must fit on the
			// paper width.
			this.PageSettings.Margins.Right = 0.5F;
            this.PageSettings.Margins.Left = 0.5F;
			this.PageSettings.Margins.Top = 0.5F;
            this.PageSettings.Margins.Bottom = 0.5F;
            // The print width caps how wide the body may be. Controls laid out past this width
            // would not fit between the margins set above.
            this.PrintWidth = 7F;
            this.PageSettings.Orientation = PageOrientation.Portrait;
            // The clinic block is read from the active business and employee at construction time.
            // A report built and printed later still shows the business and provider that were
            // active when it was created.
            this.txtClinicName.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.CompanyName;
            this.txtAddress.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.Address1;
            this.txtProviderName.Text = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedName;
            this.txtPhone.Text = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.PhoneFax;
            // Patient identity and city come from the global active customer, not from surg. The
            // data on the form therefore depends on both sources naming the same patient.
            this.txtPatientId.Text = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.DisplayedPersonalNo;
            this.txtCity.Text = OPUS.Global.OpusGlobal.Instance().ActiveCustomer.City;
                       
            // The logo image is taken as is, and no size or null check is made here.
            this.logo.Image = OPUS.Global.OpusGlobal.Instance().ActiveBusiness.LogoType;

            // DateTime.MinValue means no date was given. The box is hidden so the form leaves that
            // space blank rather than printing the minimum date.
            if (surg.TreatmentDate == DateTime.MinValue)
            {
                this.txtTreatmentDate.Visible = false; ;
            }
            else
            {
                // ToShortDateString formats with the current culture. The printed date pattern
                // therefore follows the culture of the thread that builds the report.
                this.txtTreatmentDate.Text          = surg.TreatmentDate.ToShortDateString();
            }
            // The teeth are copied one to one by matching number, for example surg.Tooth11 into
            // txtTooth11. The text is printed unchanged, and a null or empty value leaves the box
            // blank.
            this.txtTooth11.Text                = surg.Tooth11;
            this.txtTooth12.Text                = surg.Tooth12;
            this.txtTooth13.Text                = surg.Tooth13;
            this.txtTooth14.Text                = surg.Tooth14;
            this.txtTooth15.Text                = surg.Tooth15;
            this.txtTooth16.Text                = surg.Tooth16;
            this.txtTooth17.Text                = surg.Tooth17;

            this.txtTooth21.Text                = surg.Tooth21;
            this.txtTooth22.Text                = surg.Tooth22;
            this.txtTooth23.Text                = surg.Tooth23;
            this.txtTooth24.Text                = surg.Tooth24;
            this.txtTooth25.Text                = surg.Tooth25;
            this.txtTooth26.Text                = surg.Tooth26;
            this.txtTooth27.Text                = surg.Tooth27;

            this.txtTooth31.Text                = surg.Tooth31;
            this.txtTooth32.Text                = surg.Tooth32;
            this.txtTooth33.Text                = surg.Tooth33;
            this.txtTooth34.Text                = surg.Tooth34;
            this.txtTooth35.Text                = surg.Tooth35;
            this.txtTooth36.Text                = surg.Tooth36;
            this.txtTooth37.Text                = surg.Tooth37;

            this.txtTooth41.Text                = surg.Tooth41;
            this.txtTooth42.Text                = surg.Tooth42;
            this.txtTooth43.Text                = surg.Tooth43;
            this.txtTooth44.Text                = surg.Tooth44;
            this.txtTooth45.Text                = surg.Tooth45;
            this.txtTooth46.Text                = surg.Tooth46;
            this.txtTooth47.Text = surg.Tooth47;

            // The marketing name text and the two phase flags go to separate controls. Nothing
            // here checks that they agree with each other.
            this.txtMktgNameText.Text = surg.MktgNameText;
            this.chkBoxMktgNameOnePhase.Checked = surg.MktgNameOnePhase;
            this.chkBoxMktgNameTwoPhase.Checked = surg.MktgNameTwoPhase;

            this.chkBoxImplantReasonProsProblem.Checked = surg.ImplantReasonProsProblem;
            this.chkBoxImplantReasonMissingTeeth.Checked = surg.ImplantReasonMissingTeeth;
            this.chkBoxImplantReasonNoOfTeeth.Checked = surg.ImplantReasonNoOfTeeth;
            this.chkBoxImplantReasonLostTeeth.Checked = surg.ImplantReasonLostTeeth;
            this.chkBoxImplantReasonOther.Checked = surg.ImplantReasonOther;
            this.txtImplantReasonOtherText.Text = surg.ImplantReasonOtherText;

            this.chkBoxProsTreatBoneOrImplantFix.Checked = surg.ProsTreatBoneOrImplantFix;
            this.chkBoxProsTreatDetachable.Checked = surg.ProsTreatDetachable;

            // The Yes and No flags are set independently. If both are true, both boxes print
            // ticked.
            this.chkBoxMicrobialMedYes.Checked = surg.MicrobialMedYes;
            this.chkBoxMicrobialMedNo.Checked = surg.MicrobialMedNo;
            // The medication name is copied whatever the Yes and No flags hold, so a name can
            // print even when No is ticked.
            this.txtMicrobialMedName.Text = surg.MicrobialMed;

            this.chkBoxCompInfection.Checked = surg.CompInfection;
            this.chkBoxCompInsatisfactoryPos.Checked = surg.CompInsatisfactoryPos;
            this.chkBoxCompNerveDamage.Checked = surg.CompNerveDamage;
            this.chkBoxCompOther.Checked = surg.CompOther;
            this.txtCompOtherText.Text = surg.CompOtherText;

            this.chkBoxGenInfoGenDisease.Checked = surg.GenInfoGenDisease;
            this.chkBoxGenInfoTherapy.Checked = surg.GenInfoTherapy;
            this.chkBoxGenInfoRegSmoking.Checked = surg.GenInfoRegSmoking;            

            this.chkBoxBkgdMethodBoneTp.Checked = surg.BkgdMethodBoneTp;
            this.chkBoxBkgdMethodBoneRpl.Checked = surg.BkgdMethodBoneRpl;
            this.chkBoxBkgdMethodMembrane.Checked = surg.BkgdMethodMembrane;

            this.txtBkgdMethodMktgName1.Text = surg.BkgdMethodMktgName1;
            this.txtBkgdMethodMktgName2.Text = surg.BkgdMethodMktgName2;

            // The removal timing text is copied unconditionally, unlike the removal date below,
            // which may be hidden.
            this.txtImplantRemovedWhen.Text = surg.ImplantRemovedWhen;
            // This follows the same rule as the treatment date: MinValue hides the removal date
            // box, and any other value prints in the current culture's short date form.
            if (surg.ImplantRemovedDate == DateTime.MinValue)
            {
                this.txtImplantRemovedDate.Visible = false; ;
            }
            else
            {
                this.txtImplantRemovedDate.Text = surg.ImplantRemovedDate.ToShortDateString();
            }
            this.chkBoxImplantRemovalDetaching.Checked = surg.ImplantRemovalDetaching;
            this.chkBoxImplantRemovalInfection.Checked = surg.ImplantRemovalInfection;
            this.chkBoxImplantRemovalExtTrauma.Checked = surg.ImplantRemovalExtTrauma;
            this.chkBoxImplantRemovalFalsePos.Checked = surg.ImplantRemovalFalsePos;
            this.chkBoxImplantRemovalFracture.Checked = surg.ImplantRemovalFracture;
            this.chkBoxImplantRemovalOther.Checked = surg.ImplantRemovalOther;
            this.txtImplantRemovalOtherText.Text = surg.ImplantRemovalOtherText;

            // Adding an empty string turns NotesMonth into text. A null value yields an empty
            // string rather than an exception, and a number such as 6 prints as "6".
            this.txtNotesMonth.Text = surg.NotesMonth + "";
            this.txtNotesText.Text = surg.NotesText;
        }


        /// <summary>
        /// Has no body, so formatting the page header changes nothing. Every header value is fixed
        /// once in the constructor.
        /// </summary>
        private void pageHeader_Format(object sender, EventArgs e)
        {           
        }
		 
		/// <summary>
		/// Has no body. The detail section prints the values the constructor already put into its
		/// controls.
		/// </summary>
		private void Detail_Format(object sender, EventArgs e)
		{
            
		}
		
		/// <summary>
		/// Fills in only the captions, labels and check box texts, never data values. Each string
		/// is read from the Resources class, so the wording follows the culture the resource lookup
		/// uses. The constructor calls it once, after the controls exist and before any data is
		/// copied.
		/// </summary>
		private void Translate()
		{
            this.lblImplantRegister.Text = Resources.rpt_ImplantRegister_lblImplantRegister;
            this.lblDentalImplant.Text = Resources.rpt_ImplantRegister_lblDentalImplant;
            this.lblTHLAddress.Text = Resources.rpt_ImplantRegister_lblTHLAddress;
            this.lblCode.Text = Resources.rpt_ImplantRegister_lblCode;
            this.lblClinicName.Text = Resources.rpt_ImplantRegister_lblClinicName;
            this.lblAddress.Text = Resources.rpt_ImplantRegister_lblAddress;
            this.lblProviderName.Text = Resources.rpt_ImplantRegister_lblProviderName;
            this.lblPhone.Text = Resources.rpt_ImplantRegister_lblPhone;
            this.lblCity.Text = Resources.rpt_ImplantRegister_lblCity;
            this.lblA1.Text = Resources.rpt_ImplantRegister_lblA1;
            this.lblA2.Text = Resources.rpt_ImplantRegister_lblA2;
            this.lblA3.Text = Resources.rpt_ImplantRegister_lblA3;
            this.lblUpperJaw.Text = Resources.rpt_ImplantRegister_lblUpperJaw;
            this.lblTeeth.Text = Resources.rpt_ImplantRegister_lblTeeth;
            this.lblLowerJaw.Text = Resources.rpt_ImplantRegister_lblLowerJaw;
            this.lblB4.Text = Resources.rpt_ImplantRegister_lblB4;
            this.lblMktgName.Text = Resources.rpt_ImplantRegister_lblMktgName;
            this.chkBoxMktgNameOnePhase.Text = Resources.rpt_ImplantRegister_chkBoxMktgNameOnePhase;
            this.chkBoxMktgNameTwoPhase.Text = Resources.rpt_ImplantRegister_chkBoxMktgNameTwoPhase;
            this.lblB5.Text = Resources.rpt_ImplantRegister_lblB5;
            this.chkBoxImplantReasonProsProblem.Text = Resources.rpt_ImplantRegister_chkBoxImplantReasonProsProblem;
            this.chkBoxImplantReasonMissingTeeth.Text = Resources.rpt_ImplantRegister_chkBoxImplantReasonMissingTeeth;
            this.chkBoxImplantReasonNoOfTeeth.Text = Resources.rpt_ImplantRegister_chkBoxImplantReasonNoOfTeeth;
            this.chkBoxImplantReasonLostTeeth.Text = Resources.rpt_ImplantRegister_chkBoxImplantReasonLostTeeth;
            this.chkBoxImplantReasonOther.Text = Resources.rpt_ImplantRegister_chkBoxImplantReasonOther;
            this.lblB6.Text = Resources.rpt_ImplantRegister_lblB6;
            this.chkBoxProsTreatBoneOrImplantFix.Text = Resources.rpt_ImplantRegister_chkBoxProsTreatBoneOrImplantFix;
            this.chkBoxProsTreatDetachable.Text = Resources.rpt_ImplantRegister_chkBoxProsTreatDetachable;
            this.lblB7.Text = Resources.rpt_ImplantRegister_lblB7;
            // The medication caption comes from a resource named MicrobialMedication, which
            // differs from the control's shorter name. The resource keys and the control names do
            // not line up one to one.
            this.lblMicrobialMed.Text = Resources.rpt_ImplantRegister_lblMicrobialMedication;
            this.chkBoxMicrobialMedYes.Text = Resources.rpt_ImplantRegister_chkBoxMicrobialMedYes;
            this.chkBoxMicrobialMedNo.Text = Resources.rpt_ImplantRegister_chkBoxMicrobialMedNo;
            // This label takes its caption from a resource key named after the txtMicrobialMedName
            // box. The text box itself is filled with data in the constructor, not here.
            this.lblMicrobialMedMktgName.Text = Resources.rpt_ImplantRegister_txtMicrobialMedName;
            this.lblB8.Text = Resources.rpt_ImplantRegister_lblB8;
            this.chkBoxCompInfection.Text = Resources.rpt_ImplantRegister_chkBoxCompInfection;
            this.chkBoxCompInsatisfactoryPos.Text = Resources.rpt_ImplantRegister_chkBoxCompInsatisfactoryPos;
            this.chkBoxCompNerveDamage.Text = Resources.rpt_ImplantRegister_chkBoxCompNerveDamage;
            this.chkBoxCompOther.Text = Resources.rpt_ImplantRegister_chkBoxCompOther;
            this.lblB9.Text = Resources.rpt_ImplantRegister_lblB9;
            this.chkBoxGenInfoGenDisease.Text = Resources.rpt_ImplantRegister_chkBoxGenInfoGenDisease;
            this.chkBoxGenInfoTherapy.Text = Resources.rpt_ImplantRegister_chkBoxGenInfoTherapy;
            this.chkBoxGenInfoRegSmoking.Text = Resources.rpt_ImplantRegister_chkBoxGenInfoRegSmoking;
            this.lblB10.Text = Resources.rpt_ImplantRegister_lblB10;
            this.chkBoxBkgdMethodBoneTp.Text = Resources.rpt_ImplantRegister_chkBoxBkgdMethodBoneTp;
            this.chkBoxBkgdMethodBoneRpl.Text = Resources.rpt_ImplantRegister_chkBoxBkgdMethodBoneRpl;
            this.chkBoxBkgdMethodMembrane.Text = Resources.rpt_ImplantRegister_chkBoxBkgdMethodMembrane;
            this.lblBkgdMethodMktgName1.Text = Resources.rpt_ImplantRegister_txtBkgdMethodMktgName1;
            this.lblBkgdMethodMktgName2.Text = Resources.rpt_ImplantRegister_txtBkgdMethodMktgName2;
            this.lblC11.Text = Resources.rpt_ImplantRegister_lblC11;
            this.lblImplantRemovedMktgName.Text = Resources.rpt_ImplantRegister_lblImplantRemovedMktgName;
            this.lblImplantRemovedDate.Text = Resources.rpt_ImplantRegister_lblImplantRemovedDate;
            this.lblImplantRemovedSettingDate.Text = Resources.rpt_ImplantRegister_lblImplantRemovedSettingDate;
            this.lblC12.Text = Resources.rpt_ImplantRegister_lblC12;
            this.chkBoxImplantRemovalDetaching.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalDetaching;
            this.chkBoxImplantRemovalInfection.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalInfection;
            this.chkBoxImplantRemovalExtTrauma.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalExtTrauma;
            this.chkBoxImplantRemovalFalsePos.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalFalsePos;
            this.chkBoxImplantRemovalFracture.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalFracture;
            this.chkBoxImplantRemovalOther.Text = Resources.rpt_ImplantRegister_chkBoxImplantRemovalOther;
            this.lblC13.Text = Resources.rpt_ImplantRegister_lblC13;
            this.lblNotesToothEx.Text = Resources.rpt_ImplantRegister_lblNotesToothEx;
            this.lblNotesMonths.Text = Resources.rpt_ImplantRegister_lblNotesMonths;
        }

        /// <summary>
        /// Only forwards to the base class, because the report holds no resources of its own that
        /// need releasing.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
 
        }       
	}
}

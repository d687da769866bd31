namespace OPUS.UI.Main.Reports
{
	partial class rptFiSV3
	{
		private DataDynamics.ActiveReports.Detail detail;
		private DataDynamics.ActiveReports.Line line2;
		private DataDynamics.ActiveReports.TextBox textBox1;
		private DataDynamics.ActiveReports.Line line1;
		private DataDynamics.ActiveReports.Line line3;
		private DataDynamics.ActiveReports.Line line7;
		private DataDynamics.ActiveReports.Line line8;
		private DataDynamics.ActiveReports.Line line9;
		private DataDynamics.ActiveReports.TextBox textBox2;
		private DataDynamics.ActiveReports.GroupHeader groupHeader1;
		private DataDynamics.ActiveReports.Line line4;
		private DataDynamics.ActiveReports.Line line10;
		private DataDynamics.ActiveReports.Line line11;
		private DataDynamics.ActiveReports.TextBox txtTreatmentCode;
		private DataDynamics.ActiveReports.Line line12;
		private DataDynamics.ActiveReports.Line line13;
		private DataDynamics.ActiveReports.TextBox txtTreatment;
		private DataDynamics.ActiveReports.GroupFooter groupFooter1;
		private DataDynamics.ActiveReports.Line line14;
		private DataDynamics.ActiveReports.Line line15;
		private DataDynamics.ActiveReports.Line line16;
		private DataDynamics.ActiveReports.Line line17;
		private DataDynamics.ActiveReports.Line line18;
		private DataDynamics.ActiveReports.Line line19;
		private DataDynamics.ActiveReports.Line line20;
		private DataDynamics.ActiveReports.Line line5;
		private DataDynamics.ActiveReports.Line line6;
		private DataDynamics.ActiveReports.Line line21;
		private DataDynamics.ActiveReports.ReportHeader reportHeader1;
		private DataDynamics.ActiveReports.ReportFooter reportFooter1;
		private DataDynamics.ActiveReports.Label lblPatientName;
		private DataDynamics.ActiveReports.Label lblFillInWhenApplying;
		private DataDynamics.ActiveReports.Label labelHeader;
		private DataDynamics.ActiveReports.Label lblItIsAQuestionAbout;
		private DataDynamics.ActiveReports.Label label5;
		private DataDynamics.ActiveReports.Label label6;
		private DataDynamics.ActiveReports.Label label7;
		private DataDynamics.ActiveReports.Label lblSSN;
		private DataDynamics.ActiveReports.Label lblTreatmentDate;
		private DataDynamics.ActiveReports.Label lblReimbursementTableHeader;
		private DataDynamics.ActiveReports.Label lblCost;
		private DataDynamics.ActiveReports.Label lblReferrerSignature;
		private DataDynamics.ActiveReports.Label lblTreaterSignature;
		private DataDynamics.ActiveReports.Label lblReimbursementBase;
		private DataDynamics.ActiveReports.Label lblReimbursement;
		private DataDynamics.ActiveReports.Label lblExcess;
		private DataDynamics.ActiveReports.Label lblTotalCost;
		private DataDynamics.ActiveReports.Label lblAnalysisUnitName;
		private DataDynamics.ActiveReports.Label lblFormLabelPageOne;
		private DataDynamics.ActiveReports.Label lblApplicationOnPageTwo;
		private DataDynamics.ActiveReports.Line line22;
		private DataDynamics.ActiveReports.Line line23;
		private DataDynamics.ActiveReports.Line line24;
		private DataDynamics.ActiveReports.Line line25;
		private DataDynamics.ActiveReports.Line line26;
		private DataDynamics.ActiveReports.Line line27;
		private DataDynamics.ActiveReports.Line line28;
		private DataDynamics.ActiveReports.Line line29;
		private DataDynamics.ActiveReports.Line line30;
		private DataDynamics.ActiveReports.Line line31;
		private DataDynamics.ActiveReports.Line line32;
		private DataDynamics.ActiveReports.Line line33;
		private DataDynamics.ActiveReports.Line line34;
		private DataDynamics.ActiveReports.Line line35;
		private DataDynamics.ActiveReports.Line line36;
		private DataDynamics.ActiveReports.Label lblApplicationHeader1;
		private DataDynamics.ActiveReports.Label lblApplicationHeader2;
		private DataDynamics.ActiveReports.Label lblAppendices;
		private DataDynamics.ActiveReports.Label lblNumber;
		private DataDynamics.ActiveReports.Label lblApplicationSection1;
		private DataDynamics.ActiveReports.Label lblApplicationSection2;
		private DataDynamics.ActiveReports.Label lblApplicationSection4;
		private DataDynamics.ActiveReports.Label lblApplicationSection3;
		private DataDynamics.ActiveReports.Label lblApplicationSection5;
		private DataDynamics.ActiveReports.Label lblFullname;
		private DataDynamics.ActiveReports.Label lblAddress;
		private DataDynamics.ActiveReports.Label lblZipCode;
		private DataDynamics.ActiveReports.Label lblPhoneNumber;
		private DataDynamics.ActiveReports.Label lblWithinSixMonths;
		private DataDynamics.ActiveReports.Label lblApplicantSSN;
		private DataDynamics.ActiveReports.Label lblRecommendedTreatments;
		private DataDynamics.ActiveReports.Line line37;
		private DataDynamics.ActiveReports.Label lblApplicationInterval;
		private DataDynamics.ActiveReports.Label lblIBAN;
		private DataDynamics.ActiveReports.Label lblBicCode;
		private DataDynamics.ActiveReports.Label lblSourceOfCost;
		private DataDynamics.ActiveReports.Label lblInsuranceCompanyName;
		private DataDynamics.ActiveReports.Label lblCorrectnessAssurance;
		private DataDynamics.ActiveReports.Label lblTimePlace;
		private DataDynamics.ActiveReports.Label lblApplicantSignature;
		private DataDynamics.ActiveReports.Label lblProxy;
		private DataDynamics.ActiveReports.Label lblProxyName;
		private DataDynamics.ActiveReports.Label lblProxyEmployer;
		private DataDynamics.ActiveReports.Label lblProxyZipCode;
		private DataDynamics.ActiveReports.Label lblProxyTimePlace;
		private DataDynamics.ActiveReports.Label lblProxyAddress;
		private DataDynamics.ActiveReports.TextBox textBoxSSn;
		private DataDynamics.ActiveReports.Label lblEmployerPhone;
		private DataDynamics.ActiveReports.Label lblCity;
		private DataDynamics.ActiveReports.Label lblProxySignature;
		private DataDynamics.ActiveReports.Label lblProxySSN;
		private DataDynamics.ActiveReports.Label lblApplicantCity;
		private DataDynamics.ActiveReports.Label lblApplicantEmail;
		private DataDynamics.ActiveReports.Label lblCounty;
		private DataDynamics.ActiveReports.Label lblReimbursementDescription;
		private DataDynamics.ActiveReports.Label lblSickness;
		private DataDynamics.ActiveReports.Label lblVeteran;
		private DataDynamics.ActiveReports.Shape shape1;
		private DataDynamics.ActiveReports.Shape shape2;
		private DataDynamics.ActiveReports.Shape shape3;
		private DataDynamics.ActiveReports.Shape shape4;
		private DataDynamics.ActiveReports.Label lblTrafficInjury;
		private DataDynamics.ActiveReports.Label lblAccident;
		private DataDynamics.ActiveReports.Label lblKelaWebAddress;
		private DataDynamics.ActiveReports.Label lblPageTwo;
		private DataDynamics.ActiveReports.Picture imgSicknessYes;
		private DataDynamics.ActiveReports.TextBox txtSSN1;
		private DataDynamics.ActiveReports.TextBox txtPatientName;
		private DataDynamics.ActiveReports.Picture imgOccupationalAccident;
		private DataDynamics.ActiveReports.Picture imgTrafickInjury;
		private DataDynamics.ActiveReports.Picture imgVeteranYes;
		private DataDynamics.ActiveReports.TextBox txtRefererSignature;
		private DataDynamics.ActiveReports.TextBox txtTreaterSignature;
		private DataDynamics.ActiveReports.TextBox txtPhone;
		private DataDynamics.ActiveReports.TextBox txtEmail;
		private DataDynamics.ActiveReports.TextBox txtCity;
		private DataDynamics.ActiveReports.TextBox txtAddress;
		private DataDynamics.ActiveReports.TextBox txtCounty;
		private DataDynamics.ActiveReports.TextBox txtPatientName2;
		private DataDynamics.ActiveReports.TextBox txtZipCode;
		private DataDynamics.ActiveReports.TextBox txtIBAN;
		private DataDynamics.ActiveReports.TextBox txtBIC;
		private DataDynamics.ActiveReports.TextBox txtTotalCost;
		private DataDynamics.ActiveReports.TextBox txtPatientAmount;
		private DataDynamics.ActiveReports.TextBox txtReimbursementBase;
		private DataDynamics.ActiveReports.TextBox txtReimbursement;
		private DataDynamics.ActiveReports.TextBox txtOtherLocation;
		private DataDynamics.ActiveReports.TextBox txtApplicantSignature;

		#region ActiveReport Designer generated code
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(rptFiSV3));
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.textBox1 = new DataDynamics.ActiveReports.TextBox();
			this.line1 = new DataDynamics.ActiveReports.Line();
			this.line2 = new DataDynamics.ActiveReports.Line();
			this.line3 = new DataDynamics.ActiveReports.Line();
			this.line7 = new DataDynamics.ActiveReports.Line();
			this.line8 = new DataDynamics.ActiveReports.Line();
			this.line9 = new DataDynamics.ActiveReports.Line();
			this.textBox2 = new DataDynamics.ActiveReports.TextBox();
			this.label7 = new DataDynamics.ActiveReports.Label();
			this.label5 = new DataDynamics.ActiveReports.Label();
			this.label6 = new DataDynamics.ActiveReports.Label();
			this.groupHeader1 = new DataDynamics.ActiveReports.GroupHeader();
			this.txtTreatment = new DataDynamics.ActiveReports.TextBox();
			this.lblTreatmentDate = new DataDynamics.ActiveReports.Label();
			this.line13 = new DataDynamics.ActiveReports.Line();
			this.imgSicknessYes = new DataDynamics.ActiveReports.Picture();
			this.shape1 = new DataDynamics.ActiveReports.Shape();
			this.imgVeteranYes = new DataDynamics.ActiveReports.Picture();
			this.txtSSN1 = new DataDynamics.ActiveReports.TextBox();
			this.lblItIsAQuestionAbout = new DataDynamics.ActiveReports.Label();
			this.line4 = new DataDynamics.ActiveReports.Line();
			this.line10 = new DataDynamics.ActiveReports.Line();
			this.line11 = new DataDynamics.ActiveReports.Line();
			this.txtTreatmentCode = new DataDynamics.ActiveReports.TextBox();
			this.line12 = new DataDynamics.ActiveReports.Line();
			this.lblPatientName = new DataDynamics.ActiveReports.Label();
			this.lblFillInWhenApplying = new DataDynamics.ActiveReports.Label();
			this.labelHeader = new DataDynamics.ActiveReports.Label();
			this.lblSickness = new DataDynamics.ActiveReports.Label();
			this.lblVeteran = new DataDynamics.ActiveReports.Label();
			this.lblSSN = new DataDynamics.ActiveReports.Label();
			this.line21 = new DataDynamics.ActiveReports.Line();
			this.line5 = new DataDynamics.ActiveReports.Line();
			this.lblRecommendedTreatments = new DataDynamics.ActiveReports.Label();
			this.shape2 = new DataDynamics.ActiveReports.Shape();
			this.txtPatientName = new DataDynamics.ActiveReports.TextBox();
			this.line6 = new DataDynamics.ActiveReports.Line();
			this.lblReimbursementTableHeader = new DataDynamics.ActiveReports.Label();
			this.lblCost = new DataDynamics.ActiveReports.Label();
			this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
			this.txtTreaterSignature = new DataDynamics.ActiveReports.TextBox();
			this.txtRefererSignature = new DataDynamics.ActiveReports.TextBox();
			this.lblReferrerSignature = new DataDynamics.ActiveReports.Label();
			this.lblTreaterSignature = new DataDynamics.ActiveReports.Label();
			this.lblReimbursementBase = new DataDynamics.ActiveReports.Label();
			this.lblReimbursement = new DataDynamics.ActiveReports.Label();
			this.lblExcess = new DataDynamics.ActiveReports.Label();
			this.lblTotalCost = new DataDynamics.ActiveReports.Label();
			this.line14 = new DataDynamics.ActiveReports.Line();
			this.line15 = new DataDynamics.ActiveReports.Line();
			this.line16 = new DataDynamics.ActiveReports.Line();
			this.line17 = new DataDynamics.ActiveReports.Line();
			this.line18 = new DataDynamics.ActiveReports.Line();
			this.line20 = new DataDynamics.ActiveReports.Line();
			this.lblAnalysisUnitName = new DataDynamics.ActiveReports.Label();
			this.lblFormLabelPageOne = new DataDynamics.ActiveReports.Label();
			this.line19 = new DataDynamics.ActiveReports.Line();
			this.txtTotalCost = new DataDynamics.ActiveReports.TextBox();
			this.txtPatientAmount = new DataDynamics.ActiveReports.TextBox();
			this.txtReimbursementBase = new DataDynamics.ActiveReports.TextBox();
			this.txtReimbursement = new DataDynamics.ActiveReports.TextBox();
			this.txtOtherLocation = new DataDynamics.ActiveReports.TextBox();
			this.lblApplicationOnPageTwo = new DataDynamics.ActiveReports.Label();
			this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
			this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
			this.txtPhone = new DataDynamics.ActiveReports.TextBox();
			this.txtEmail = new DataDynamics.ActiveReports.TextBox();
			this.txtCity = new DataDynamics.ActiveReports.TextBox();
			this.txtAddress = new DataDynamics.ActiveReports.TextBox();
			this.txtCounty = new DataDynamics.ActiveReports.TextBox();
			this.txtPatientName2 = new DataDynamics.ActiveReports.TextBox();
			this.imgOccupationalAccident = new DataDynamics.ActiveReports.Picture();
			this.imgTrafickInjury = new DataDynamics.ActiveReports.Picture();
			this.lblEmployerPhone = new DataDynamics.ActiveReports.Label();
			this.lblCorrectnessAssurance = new DataDynamics.ActiveReports.Label();
			this.lblBicCode = new DataDynamics.ActiveReports.Label();
			this.lblIBAN = new DataDynamics.ActiveReports.Label();
			this.lblSourceOfCost = new DataDynamics.ActiveReports.Label();
			this.line22 = new DataDynamics.ActiveReports.Line();
			this.line23 = new DataDynamics.ActiveReports.Line();
			this.line25 = new DataDynamics.ActiveReports.Line();
			this.line26 = new DataDynamics.ActiveReports.Line();
			this.line27 = new DataDynamics.ActiveReports.Line();
			this.line31 = new DataDynamics.ActiveReports.Line();
			this.lblApplicationHeader1 = new DataDynamics.ActiveReports.Label();
			this.lblApplicationHeader2 = new DataDynamics.ActiveReports.Label();
			this.lblAppendices = new DataDynamics.ActiveReports.Label();
			this.lblNumber = new DataDynamics.ActiveReports.Label();
			this.lblApplicationSection1 = new DataDynamics.ActiveReports.Label();
			this.lblApplicationSection2 = new DataDynamics.ActiveReports.Label();
			this.lblApplicationSection4 = new DataDynamics.ActiveReports.Label();
			this.lblApplicationSection3 = new DataDynamics.ActiveReports.Label();
			this.lblApplicationSection5 = new DataDynamics.ActiveReports.Label();
			this.lblFullname = new DataDynamics.ActiveReports.Label();
			this.lblAddress = new DataDynamics.ActiveReports.Label();
			this.lblZipCode = new DataDynamics.ActiveReports.Label();
			this.lblPhoneNumber = new DataDynamics.ActiveReports.Label();
			this.lblWithinSixMonths = new DataDynamics.ActiveReports.Label();
			this.lblApplicantSSN = new DataDynamics.ActiveReports.Label();
			this.line37 = new DataDynamics.ActiveReports.Line();
			this.lblApplicationInterval = new DataDynamics.ActiveReports.Label();
			this.lblInsuranceCompanyName = new DataDynamics.ActiveReports.Label();
			this.lblTimePlace = new DataDynamics.ActiveReports.Label();
			this.lblApplicantSignature = new DataDynamics.ActiveReports.Label();
			this.lblProxy = new DataDynamics.ActiveReports.Label();
			this.lblProxyName = new DataDynamics.ActiveReports.Label();
			this.lblProxyEmployer = new DataDynamics.ActiveReports.Label();
			this.lblProxyZipCode = new DataDynamics.ActiveReports.Label();
			this.lblProxyTimePlace = new DataDynamics.ActiveReports.Label();
			this.lblProxyAddress = new DataDynamics.ActiveReports.Label();
			this.textBoxSSn = new DataDynamics.ActiveReports.TextBox();
			this.lblCity = new DataDynamics.ActiveReports.Label();
			this.lblProxySignature = new DataDynamics.ActiveReports.Label();
			this.line35 = new DataDynamics.ActiveReports.Line();
			this.line34 = new DataDynamics.ActiveReports.Line();
			this.line33 = new DataDynamics.ActiveReports.Line();
			this.line36 = new DataDynamics.ActiveReports.Line();
			this.lblProxySSN = new DataDynamics.ActiveReports.Label();
			this.line32 = new DataDynamics.ActiveReports.Line();
			this.lblApplicantCity = new DataDynamics.ActiveReports.Label();
			this.lblApplicantEmail = new DataDynamics.ActiveReports.Label();
			this.lblCounty = new DataDynamics.ActiveReports.Label();
			this.line28 = new DataDynamics.ActiveReports.Line();
			this.line29 = new DataDynamics.ActiveReports.Line();
			this.line30 = new DataDynamics.ActiveReports.Line();
			this.lblReimbursementDescription = new DataDynamics.ActiveReports.Label();
			this.shape3 = new DataDynamics.ActiveReports.Shape();
			this.shape4 = new DataDynamics.ActiveReports.Shape();
			this.lblTrafficInjury = new DataDynamics.ActiveReports.Label();
			this.lblAccident = new DataDynamics.ActiveReports.Label();
			this.line24 = new DataDynamics.ActiveReports.Line();
			this.lblKelaWebAddress = new DataDynamics.ActiveReports.Label();
			this.lblPageTwo = new DataDynamics.ActiveReports.Label();
			this.txtZipCode = new DataDynamics.ActiveReports.TextBox();
			this.txtIBAN = new DataDynamics.ActiveReports.TextBox();
			this.txtBIC = new DataDynamics.ActiveReports.TextBox();
			this.txtApplicantSignature = new DataDynamics.ActiveReports.TextBox();
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.label6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreatment)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTreatmentDate)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.imgSicknessYes)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.imgVeteranYes)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSSN1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItIsAQuestionAbout)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreatmentCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillInWhenApplying)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.labelHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSickness)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblVeteran)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSSN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblRecommendedTreatments)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementTableHeader)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCost)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreaterSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtRefererSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReferrerSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTreaterSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementBase)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursement)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblExcess)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalCost)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAnalysisUnitName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFormLabelPageOne)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalCost)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientAmount)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReimbursementBase)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReimbursement)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOtherLocation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationOnPageTwo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPhone)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEmail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCounty)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.imgOccupationalAccident)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.imgTrafickInjury)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployerPhone)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCorrectnessAssurance)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBicCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblIBAN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSourceOfCost)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationHeader1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationHeader2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppendices)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFullname)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblZipCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPhoneNumber)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblWithinSixMonths)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantSSN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationInterval)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblInsuranceCompanyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTimePlace)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyEmployer)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyZipCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyTimePlace)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.textBoxSSn)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxySignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxySSN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantCity)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantEmail)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCounty)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementDescription)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTrafficInjury)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAccident)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblKelaWebAddress)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPageTwo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtZipCode)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtIBAN)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtBIC)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtApplicantSignature)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.textBox1,
            this.line1,
            this.line2,
            this.line3,
            this.line7,
            this.line8,
            this.line9,
            this.textBox2,
            this.label7,
            this.label5,
            this.label6});
			this.detail.Height = 0.3149606F;
			this.detail.Name = "detail";
			this.detail.RepeatToFill = true;
			this.detail.Format += new System.EventHandler(this.detail_Format);
			// 
			// textBox1
			// 
			this.textBox1.DataField = "KelaCode";
			this.textBox1.Height = 0.2F;
			this.textBox1.Left = 0.01023622F;
			this.textBox1.Name = "textBox1";
			this.textBox1.Text = "textBox1";
			this.textBox1.Top = 0.06141733F;
			this.textBox1.Width = 0.7377953F;
			// 
			// line1
			// 
			this.line1.Height = 0F;
			this.line1.Left = 0F;
			this.line1.LineWeight = 1F;
			this.line1.Name = "line1";
			this.line1.Top = 0F;
			this.line1.Width = 6.929134F;
			this.line1.X1 = 0F;
			this.line1.X2 = 6.929134F;
			this.line1.Y1 = 0F;
			this.line1.Y2 = 0F;
			// 
			// line2
			// 
			this.line2.Height = 0F;
			this.line2.Left = 0F;
			this.line2.LineWeight = 1F;
			this.line2.Name = "line2";
			this.line2.Top = 0.3149606F;
			this.line2.Width = 6.929134F;
			this.line2.X1 = 0F;
			this.line2.X2 = 6.929134F;
			this.line2.Y1 = 0.3149606F;
			this.line2.Y2 = 0.3149606F;
			// 
			// line3
			// 
			this.line3.Height = 0.3149606F;
			this.line3.Left = 0.7480315F;
			this.line3.LineWeight = 1F;
			this.line3.Name = "line3";
			this.line3.Top = 0F;
			this.line3.Width = 0F;
			this.line3.X1 = 0.7480315F;
			this.line3.X2 = 0.7480315F;
			this.line3.Y1 = 0F;
			this.line3.Y2 = 0.3149606F;
			// 
			// line7
			// 
			this.line7.Height = 0.3149606F;
			this.line7.Left = 4.330709F;
			this.line7.LineWeight = 1F;
			this.line7.Name = "line7";
			this.line7.Top = 0F;
			this.line7.Width = 0F;
			this.line7.X1 = 4.330709F;
			this.line7.X2 = 4.330709F;
			this.line7.Y1 = 0F;
			this.line7.Y2 = 0.3149606F;
			// 
			// line8
			// 
			this.line8.Height = 0.3149606F;
			this.line8.Left = 5.19685F;
			this.line8.LineWeight = 1F;
			this.line8.Name = "line8";
			this.line8.Top = 0F;
			this.line8.Width = 0F;
			this.line8.X1 = 5.19685F;
			this.line8.X2 = 5.19685F;
			this.line8.Y1 = 0F;
			this.line8.Y2 = 0.3149606F;
			// 
			// line9
			// 
			this.line9.Height = 0.3149606F;
			this.line9.Left = 6.062992F;
			this.line9.LineWeight = 1F;
			this.line9.Name = "line9";
			this.line9.Top = 0F;
			this.line9.Width = 0F;
			this.line9.X1 = 6.062992F;
			this.line9.X2 = 6.062992F;
			this.line9.Y1 = 0F;
			this.line9.Y2 = 0.3149606F;
			// 
			// textBox2
			// 
			this.textBox2.DataField = "KelaTreatmentName";
			this.textBox2.Height = 0.2F;
			this.textBox2.Left = 0.7480316F;
			this.textBox2.Name = "textBox2";
			this.textBox2.Text = "textBox2";
			this.textBox2.Top = 0.06141733F;
			this.textBox2.Width = 3.582677F;
			// 
			// label7
			// 
			this.label7.DataField = "Reimbursement";
			this.label7.Height = 0.2F;
			this.label7.HyperLink = null;
			this.label7.Left = 6.073229F;
			this.label7.Name = "label7";
			this.label7.Style = "";
			this.label7.Text = "label1";
			this.label7.Top = 0.06141734F;
			this.label7.Width = 0.7724409F;
			// 
			// label5
			// 
			this.label5.DataField = "TreatmentCost";
			this.label5.Height = 0.2F;
			this.label5.HyperLink = null;
			this.label5.Left = 5.207087F;
			this.label5.Name = "label5";
			this.label5.Style = "";
			this.label5.Text = "label1";
			this.label5.Top = 0.06141734F;
			this.label5.Width = 0.8559055F;
			// 
			// label6
			// 
			this.label6.DataField = "VisitDate";
			this.label6.Height = 0.2F;
			this.label6.HyperLink = null;
			this.label6.Left = 4.340945F;
			this.label6.Name = "label6";
			this.label6.Style = "";
			this.label6.Text = "label1";
			this.label6.Top = 0.06141734F;
			this.label6.Width = 0.8011813F;
			// 
			// groupHeader1
			// 
			this.groupHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtTreatment,
            this.lblTreatmentDate,
            this.line13,
            this.imgSicknessYes,
            this.shape1,
            this.imgVeteranYes,
            this.txtSSN1,
            this.lblItIsAQuestionAbout,
            this.line4,
            this.line10,
            this.line11,
            this.txtTreatmentCode,
            this.line12,
            this.lblPatientName,
            this.lblFillInWhenApplying,
            this.labelHeader,
            this.lblSickness,
            this.lblVeteran,
            this.lblSSN,
            this.line21,
            this.line5,
            this.lblRecommendedTreatments,
            this.shape2,
            this.txtPatientName,
            this.line6,
            this.lblReimbursementTableHeader,
            this.lblCost});
			this.groupHeader1.Height = 2.802362F;
			this.groupHeader1.Name = "groupHeader1";
			// 
			// txtTreatment
			// 
			this.txtTreatment.ClassName = "TableHeader";
			this.txtTreatment.Height = 0.2433071F;
			this.txtTreatment.Left = 0.8102363F;
			this.txtTreatment.Name = "txtTreatment";
			this.txtTreatment.Style = "vertical-align: middle";
			this.txtTreatment.Text = "Tutkimus- tai hoitotoimenpide";
			this.txtTreatment.Top = 2.559055F;
			this.txtTreatment.Width = 3.450394F;
			// 
			// lblTreatmentDate
			// 
			this.lblTreatmentDate.ClassName = "TableHeader";
			this.lblTreatmentDate.Height = 0.2433071F;
			this.lblTreatmentDate.HyperLink = null;
			this.lblTreatmentDate.Left = 4.340945F;
			this.lblTreatmentDate.Name = "lblTreatmentDate";
			this.lblTreatmentDate.Style = "vertical-align: middle";
			this.lblTreatmentDate.Text = "Käyntipäivä";
			this.lblTreatmentDate.Top = 2.559055F;
			this.lblTreatmentDate.Width = 0.8559055F;
			// 
			// line13
			// 
			this.line13.Height = 0F;
			this.line13.Left = 0F;
			this.line13.LineWeight = 1F;
			this.line13.Name = "line13";
			this.line13.Top = 2.559055F;
			this.line13.Width = 6.929134F;
			this.line13.X1 = 0F;
			this.line13.X2 = 6.929134F;
			this.line13.Y1 = 2.559055F;
			this.line13.Y2 = 2.559055F;
			// 
			// imgSicknessYes
			// 
			this.imgSicknessYes.Height = 0.1736111F;
			this.imgSicknessYes.HyperLink = null;
			this.imgSicknessYes.ImageData = ((System.IO.Stream)(resources.GetObject("imgSicknessYes.ImageData")));
			this.imgSicknessYes.Left = 1.146063F;
			this.imgSicknessYes.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
			this.imgSicknessYes.LineWeight = 1F;
			this.imgSicknessYes.Name = "imgSicknessYes";
			this.imgSicknessYes.Top = 2.086614F;
			this.imgSicknessYes.Visible = false;
			this.imgSicknessYes.Width = 0.1736111F;
			// 
			// shape1
			// 
			this.shape1.Height = 0.1574803F;
			this.shape1.Left = 1.141732F;
			this.shape1.Name = "shape1";
			this.shape1.RoundingRadius = 0F;
			this.shape1.Top = 2.086614F;
			this.shape1.Width = 0.1574803F;
			// 
			// imgVeteranYes
			// 
			this.imgVeteranYes.Height = 0.1736111F;
			this.imgVeteranYes.HyperLink = null;
			this.imgVeteranYes.ImageData = ((System.IO.Stream)(resources.GetObject("imgVeteranYes.ImageData")));
			this.imgVeteranYes.Left = 3.464567F;
			this.imgVeteranYes.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
			this.imgVeteranYes.LineWeight = 1F;
			this.imgVeteranYes.Name = "imgVeteranYes";
			this.imgVeteranYes.Top = 2.086614F;
			this.imgVeteranYes.Visible = false;
			this.imgVeteranYes.Width = 0.1736111F;
			// 
			// txtSSN1
			// 
			this.txtSSN1.Height = 0.2F;
			this.txtSSN1.Left = 5.479134F;
			this.txtSSN1.Name = "txtSSN1";
			this.txtSSN1.Text = null;
			this.txtSSN1.Top = 1.807874F;
			this.txtSSN1.Width = 1.429528F;
			// 
			// lblItIsAQuestionAbout
			// 
			this.lblItIsAQuestionAbout.Height = 0.3149604F;
			this.lblItIsAQuestionAbout.HyperLink = null;
			this.lblItIsAQuestionAbout.Left = 0F;
			this.lblItIsAQuestionAbout.Name = "lblItIsAQuestionAbout";
			this.lblItIsAQuestionAbout.Style = "vertical-align: middle";
			this.lblItIsAQuestionAbout.Text = "Kysymyksessä on";
			this.lblItIsAQuestionAbout.Top = 2.007874F;
			this.lblItIsAQuestionAbout.Width = 1.141732F;
			// 
			// line4
			// 
			this.line4.Height = 0.2740159F;
			this.line4.Left = 5.19685F;
			this.line4.LineWeight = 1F;
			this.line4.Name = "line4";
			this.line4.Top = 2.559055F;
			this.line4.Width = 0F;
			this.line4.X1 = 5.19685F;
			this.line4.X2 = 5.19685F;
			this.line4.Y1 = 2.559055F;
			this.line4.Y2 = 2.833071F;
			// 
			// line10
			// 
			this.line10.Height = 0.2740159F;
			this.line10.Left = 6.062992F;
			this.line10.LineWeight = 1F;
			this.line10.Name = "line10";
			this.line10.Top = 2.559055F;
			this.line10.Width = 0F;
			this.line10.X1 = 6.062992F;
			this.line10.X2 = 6.062992F;
			this.line10.Y1 = 2.559055F;
			this.line10.Y2 = 2.833071F;
			// 
			// line11
			// 
			this.line11.Height = 0.2740159F;
			this.line11.Left = 4.330709F;
			this.line11.LineWeight = 1F;
			this.line11.Name = "line11";
			this.line11.Top = 2.559055F;
			this.line11.Width = 0F;
			this.line11.X1 = 4.330709F;
			this.line11.X2 = 4.330709F;
			this.line11.Y1 = 2.559055F;
			this.line11.Y2 = 2.833071F;
			// 
			// txtTreatmentCode
			// 
			this.txtTreatmentCode.ClassName = "TableHeader";
			this.txtTreatmentCode.Height = 0.2433071F;
			this.txtTreatmentCode.Left = 0.01023622F;
			this.txtTreatmentCode.Name = "txtTreatmentCode";
			this.txtTreatmentCode.Style = "vertical-align: middle";
			this.txtTreatmentCode.Text = "Koodi";
			this.txtTreatmentCode.Top = 2.559055F;
			this.txtTreatmentCode.Width = 0.6334646F;
			// 
			// line12
			// 
			this.line12.Height = 0.2740159F;
			this.line12.Left = 0.7480315F;
			this.line12.LineWeight = 1F;
			this.line12.Name = "line12";
			this.line12.Top = 2.559055F;
			this.line12.Width = 0F;
			this.line12.X1 = 0.7480315F;
			this.line12.X2 = 0.7480315F;
			this.line12.Y1 = 2.559055F;
			this.line12.Y2 = 2.833071F;
			// 
			// lblPatientName
			// 
			this.lblPatientName.Height = 0.2F;
			this.lblPatientName.HyperLink = null;
			this.lblPatientName.Left = 0.01023626F;
			this.lblPatientName.Name = "lblPatientName";
			this.lblPatientName.Style = "";
			this.lblPatientName.Text = "Potilaan nimi";
			this.lblPatientName.Top = 1.692914F;
			this.lblPatientName.Width = 1F;
			// 
			// lblFillInWhenApplying
			// 
			this.lblFillInWhenApplying.Height = 0.2F;
			this.lblFillInWhenApplying.HyperLink = null;
			this.lblFillInWhenApplying.Left = 0.01023626F;
			this.lblFillInWhenApplying.Name = "lblFillInWhenApplying";
			this.lblFillInWhenApplying.Style = "";
			this.lblFillInWhenApplying.Text = "*) Täytetään haettaessa korvausta suorakorvaustilityksenä.";
			this.lblFillInWhenApplying.Top = 1.492913F;
			this.lblFillInWhenApplying.Width = 5.468898F;
			// 
			// labelHeader
			// 
			this.labelHeader.ClassName = "Heading3";
			this.labelHeader.Height = 0.3988189F;
			this.labelHeader.HyperLink = null;
			this.labelHeader.Left = 3.267717F;
			this.labelHeader.MultiLine = false;
			this.labelHeader.Name = "labelHeader";
			this.labelHeader.Style = "font-size: 12pt; white-space: nowrap; ddo-char-set: 1";
			this.labelHeader.Text = "Tutkimus- tai hoitomääräys";
			this.labelHeader.Top = 0.6692914F;
			this.labelHeader.Width = 3.211417F;
			// 
			// lblSickness
			// 
			this.lblSickness.Height = 0.3149604F;
			this.lblSickness.HyperLink = null;
			this.lblSickness.Left = 1.377953F;
			this.lblSickness.Name = "lblSickness";
			this.lblSickness.Style = "";
			this.lblSickness.Text = "sairaus, raskaus tai synnytys";
			this.lblSickness.Top = 2.007874F;
			this.lblSickness.Width = 1.889764F;
			// 
			// lblVeteran
			// 
			this.lblVeteran.Height = 0.3149604F;
			this.lblVeteran.HyperLink = null;
			this.lblVeteran.Left = 3.661417F;
			this.lblVeteran.Name = "lblVeteran";
			this.lblVeteran.Style = "font-weight: normal; white-space: nowrap; ddo-char-set: 1";
			this.lblVeteran.Text = "rintamaveteraanin tai miinanraivaajan \r\nkokoproteesihoito erikoishammasteknikolla";
			this.lblVeteran.Top = 2.007874F;
			this.lblVeteran.Width = 3.481103F;
			// 
			// lblSSN
			// 
			this.lblSSN.Height = 0.2F;
			this.lblSSN.HyperLink = null;
			this.lblSSN.Left = 5.479134F;
			this.lblSSN.Name = "lblSSN";
			this.lblSSN.Style = "";
			this.lblSSN.Text = "Henkilötunnus";
			this.lblSSN.Top = 1.692914F;
			this.lblSSN.Width = 1F;
			// 
			// line21
			// 
			this.line21.Height = 0F;
			this.line21.Left = 0F;
			this.line21.LineWeight = 3F;
			this.line21.Name = "line21";
			this.line21.Top = 1.692914F;
			this.line21.Width = 6.929134F;
			this.line21.X1 = 0F;
			this.line21.X2 = 6.929134F;
			this.line21.Y1 = 1.692914F;
			this.line21.Y2 = 1.692914F;
			// 
			// line5
			// 
			this.line5.Height = 0F;
			this.line5.Left = 0F;
			this.line5.LineWeight = 3F;
			this.line5.Name = "line5";
			this.line5.Top = 2.322835F;
			this.line5.Width = 6.929134F;
			this.line5.X1 = 0F;
			this.line5.X2 = 6.929134F;
			this.line5.Y1 = 2.322835F;
			this.line5.Y2 = 2.322835F;
			// 
			// lblRecommendedTreatments
			// 
			this.lblRecommendedTreatments.Height = 0.2F;
			this.lblRecommendedTreatments.HyperLink = null;
			this.lblRecommendedTreatments.Left = 2.793968E-09F;
			this.lblRecommendedTreatments.Name = "lblRecommendedTreatments";
			this.lblRecommendedTreatments.Style = "white-space: nowrap";
			this.lblRecommendedTreatments.Text = "LÄÄKÄRIN MÄÄRÄÄMÄT TUTKIMUS- TAI HOITOTOIMENPITEET. Merkitään sairausvakuutustaksan mukainen koodi.";
			this.lblRecommendedTreatments.Top = 2.322835F;
			this.lblRecommendedTreatments.Width = 6.748819F;
			// 
			// shape2
			// 
			this.shape2.Height = 0.1574803F;
			this.shape2.Left = 3.464567F;
			this.shape2.Name = "shape2";
			this.shape2.RoundingRadius = 0F;
			this.shape2.Top = 2.086614F;
			this.shape2.Width = 0.1574803F;
			// 
			// txtPatientName
			// 
			this.txtPatientName.Height = 0.2F;
			this.txtPatientName.Left = 0F;
			this.txtPatientName.Name = "txtPatientName";
			this.txtPatientName.Text = null;
			this.txtPatientName.Top = 1.807874F;
			this.txtPatientName.Width = 5.479134F;
			// 
			// line6
			// 
			this.line6.Height = 0F;
			this.line6.Left = 0F;
			this.line6.LineWeight = 1F;
			this.line6.Name = "line6";
			this.line6.Top = 2.007874F;
			this.line6.Width = 6.929134F;
			this.line6.X1 = 0F;
			this.line6.X2 = 6.929134F;
			this.line6.Y1 = 2.007874F;
			this.line6.Y2 = 2.007874F;
			// 
			// lblReimbursementTableHeader
			// 
			this.lblReimbursementTableHeader.ClassName = "TableHeader";
			this.lblReimbursementTableHeader.Height = 0.2952755F;
			this.lblReimbursementTableHeader.HyperLink = null;
			this.lblReimbursementTableHeader.Left = 6.062992F;
			this.lblReimbursementTableHeader.Name = "lblReimbursementTableHeader";
			this.lblReimbursementTableHeader.Style = "font-family: Arial Narrow; font-size: 8pt; font-weight: bold; text-justify: auto; vertical-align: top; ddo-char-set: 1";
			this.lblReimbursementTableHeader.Text = "Korvauksen\r\nperuste *)";
			this.lblReimbursementTableHeader.Top = 2.533071F;
			this.lblReimbursementTableHeader.Width = 0.854331F;
			// 
			// lblCost
			// 
			this.lblCost.ClassName = "TableHeader";
			this.lblCost.Height = 0.2433071F;
			this.lblCost.HyperLink = null;
			this.lblCost.Left = 5.207087F;
			this.lblCost.Name = "lblCost";
			this.lblCost.Style = "vertical-align: middle";
			this.lblCost.Text = "Kustannus";
			this.lblCost.Top = 2.559055F;
			this.lblCost.Width = 0.8456693F;
			// 
			// groupFooter1
			// 
			this.groupFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtTreaterSignature,
            this.txtRefererSignature,
            this.lblReferrerSignature,
            this.lblTreaterSignature,
            this.lblReimbursementBase,
            this.lblReimbursement,
            this.lblExcess,
            this.lblTotalCost,
            this.line14,
            this.line15,
            this.line16,
            this.line17,
            this.line18,
            this.line20,
            this.lblAnalysisUnitName,
            this.lblFormLabelPageOne,
            this.line19,
            this.txtTotalCost,
            this.txtPatientAmount,
            this.txtReimbursementBase,
            this.txtReimbursement,
            this.txtOtherLocation,
            this.lblApplicationOnPageTwo});
			this.groupFooter1.Height = 2.795276F;
			this.groupFooter1.Name = "groupFooter1";
			// 
			// txtTreaterSignature
			// 
			this.txtTreaterSignature.Height = 0.2F;
			this.txtTreaterSignature.Left = 0F;
			this.txtTreaterSignature.Name = "txtTreaterSignature";
			this.txtTreaterSignature.Text = null;
			this.txtTreaterSignature.Top = 1.571654F;
			this.txtTreaterSignature.Width = 6.84567F;
			// 
			// txtRefererSignature
			// 
			this.txtRefererSignature.Height = 0.2F;
			this.txtRefererSignature.Left = 0F;
			this.txtRefererSignature.Name = "txtRefererSignature";
			this.txtRefererSignature.Text = null;
			this.txtRefererSignature.Top = 0.7448819F;
			this.txtRefererSignature.Width = 5.142127F;
			// 
			// lblReferrerSignature
			// 
			this.lblReferrerSignature.Height = 0.472441F;
			this.lblReferrerSignature.HyperLink = null;
			this.lblReferrerSignature.Left = 0F;
			this.lblReferrerSignature.Name = "lblReferrerSignature";
			this.lblReferrerSignature.Style = "";
			this.lblReferrerSignature.Text = "Paikka ja aika. Tutkimuksen / hoidon määränneen lääkärin / hammaslääkärin allekirjoitus ja leima tai\r\nnimen selvennys ja yksilöintitunnus sekä puhelinnumero";
			this.lblReferrerSignature.Top = 0F;
			this.lblReferrerSignature.Width = 5.196851F;
			// 
			// lblTreaterSignature
			// 
			this.lblTreaterSignature.Height = 0.2F;
			this.lblTreaterSignature.HyperLink = null;
			this.lblTreaterSignature.Left = 0F;
			this.lblTreaterSignature.Name = "lblTreaterSignature";
			this.lblTreaterSignature.Style = "";
			this.lblTreaterSignature.Text = "Paikka ja aika. Näytteen ottaneen, tutkimuksen tehneen tai hoidon antaneen henkilön / palvelujen tuottajan nimi tai leima ja allekirjoitus";
			this.lblTreaterSignature.Top = 0.944882F;
			this.lblTreaterSignature.Width = 6.84567F;
			// 
			// lblReimbursementBase
			// 
			this.lblReimbursementBase.Height = 0.2728347F;
			this.lblReimbursementBase.HyperLink = null;
			this.lblReimbursementBase.Left = 6.073229F;
			this.lblReimbursementBase.Name = "lblReimbursementBase";
			this.lblReimbursementBase.Style = "";
			this.lblReimbursementBase.Text = "Korvausperusteet\r\nyhteensä";
			this.lblReimbursementBase.Top = 0F;
			this.lblReimbursementBase.Width = 0.8559056F;
			// 
			// lblReimbursement
			// 
			this.lblReimbursement.Height = 0.2728347F;
			this.lblReimbursement.HyperLink = null;
			this.lblReimbursement.Left = 6.062993F;
			this.lblReimbursement.Name = "lblReimbursement";
			this.lblReimbursement.Style = "";
			this.lblReimbursement.Text = "Korvaus";
			this.lblReimbursement.Top = 0.472441F;
			this.lblReimbursement.Width = 0.8559056F;
			// 
			// lblExcess
			// 
			this.lblExcess.Height = 0.2728347F;
			this.lblExcess.HyperLink = null;
			this.lblExcess.Left = 5.196851F;
			this.lblExcess.Name = "lblExcess";
			this.lblExcess.Style = "";
			this.lblExcess.Text = "Omavastuu-\r\nosuus";
			this.lblExcess.Top = 0.472441F;
			this.lblExcess.Width = 0.8559056F;
			// 
			// lblTotalCost
			// 
			this.lblTotalCost.Height = 0.2728347F;
			this.lblTotalCost.HyperLink = null;
			this.lblTotalCost.Left = 5.207087F;
			this.lblTotalCost.Name = "lblTotalCost";
			this.lblTotalCost.Style = "";
			this.lblTotalCost.Text = "Kustannukset\r\nyhteensä";
			this.lblTotalCost.Top = 0F;
			this.lblTotalCost.Width = 0.8559055F;
			// 
			// line14
			// 
			this.line14.Height = 0.944882F;
			this.line14.Left = 5.19685F;
			this.line14.LineWeight = 1F;
			this.line14.Name = "line14";
			this.line14.Top = 0F;
			this.line14.Width = 0F;
			this.line14.X1 = 5.19685F;
			this.line14.X2 = 5.19685F;
			this.line14.Y1 = 0F;
			this.line14.Y2 = 0.944882F;
			// 
			// line15
			// 
			this.line15.Height = 0F;
			this.line15.Left = 5.19685F;
			this.line15.LineWeight = 1F;
			this.line15.Name = "line15";
			this.line15.Top = 0.472441F;
			this.line15.Width = 1.732284F;
			this.line15.X1 = 5.19685F;
			this.line15.X2 = 6.929134F;
			this.line15.Y1 = 0.472441F;
			this.line15.Y2 = 0.472441F;
			// 
			// line16
			// 
			this.line16.Height = 0F;
			this.line16.Left = 5.19685F;
			this.line16.LineWeight = 3F;
			this.line16.Name = "line16";
			this.line16.Top = 0.944882F;
			this.line16.Width = 1.732284F;
			this.line16.X1 = 5.19685F;
			this.line16.X2 = 6.929134F;
			this.line16.Y1 = 0.944882F;
			this.line16.Y2 = 0.944882F;
			// 
			// line17
			// 
			this.line17.Height = 0F;
			this.line17.Left = 0F;
			this.line17.LineWeight = 1F;
			this.line17.Name = "line17";
			this.line17.Top = 0.944882F;
			this.line17.Width = 6.929134F;
			this.line17.X1 = 0F;
			this.line17.X2 = 6.929134F;
			this.line17.Y1 = 0.944882F;
			this.line17.Y2 = 0.944882F;
			// 
			// line18
			// 
			this.line18.Height = 0.944882F;
			this.line18.Left = 6.062993F;
			this.line18.LineWeight = 1F;
			this.line18.Name = "line18";
			this.line18.Top = 0F;
			this.line18.Width = 0F;
			this.line18.X1 = 6.062993F;
			this.line18.X2 = 6.062993F;
			this.line18.Y1 = 0F;
			this.line18.Y2 = 0.944882F;
			// 
			// line20
			// 
			this.line20.Height = 0F;
			this.line20.Left = 0F;
			this.line20.LineWeight = 3F;
			this.line20.Name = "line20";
			this.line20.Top = 2.086614F;
			this.line20.Width = 6.929134F;
			this.line20.X1 = 0F;
			this.line20.X2 = 6.929134F;
			this.line20.Y1 = 2.086614F;
			this.line20.Y2 = 2.086614F;
			// 
			// lblAnalysisUnitName
			// 
			this.lblAnalysisUnitName.Height = 0.2F;
			this.lblAnalysisUnitName.HyperLink = null;
			this.lblAnalysisUnitName.Left = 0F;
			this.lblAnalysisUnitName.Name = "lblAnalysisUnitName";
			this.lblAnalysisUnitName.Style = "";
			this.lblAnalysisUnitName.Text = "Tutkivan yksikön nimi, kun näyte on lähetetty muualle";
			this.lblAnalysisUnitName.Top = 1.771654F;
			this.lblAnalysisUnitName.Width = 6.84567F;
			// 
			// lblFormLabelPageOne
			// 
			this.lblFormLabelPageOne.Height = 0.2F;
			this.lblFormLabelPageOne.HyperLink = null;
			this.lblFormLabelPageOne.Left = 0F;
			this.lblFormLabelPageOne.Name = "lblFormLabelPageOne";
			this.lblFormLabelPageOne.Style = "";
			this.lblFormLabelPageOne.Text = "SV 3  07.11  Kelan hyväksymä lomake 1865  sivu 1";
			this.lblFormLabelPageOne.Top = 2.086614F;
			this.lblFormLabelPageOne.Width = 2.679134F;
			// 
			// line19
			// 
			this.line19.Height = 0F;
			this.line19.Left = 0F;
			this.line19.LineWeight = 1F;
			this.line19.Name = "line19";
			this.line19.Top = 1.771654F;
			this.line19.Width = 6.929134F;
			this.line19.X1 = 0F;
			this.line19.X2 = 6.929134F;
			this.line19.Y1 = 1.771654F;
			this.line19.Y2 = 1.771654F;
			// 
			// txtTotalCost
			// 
			this.txtTotalCost.Height = 0.2F;
			this.txtTotalCost.Left = 5.196851F;
			this.txtTotalCost.Name = "txtTotalCost";
			this.txtTotalCost.Text = null;
			this.txtTotalCost.Top = 0.272441F;
			this.txtTotalCost.Width = 0.8559055F;
			// 
			// txtPatientAmount
			// 
			this.txtPatientAmount.Height = 0.2F;
			this.txtPatientAmount.Left = 5.196851F;
			this.txtPatientAmount.Name = "txtPatientAmount";
			this.txtPatientAmount.Text = null;
			this.txtPatientAmount.Top = 0.7397639F;
			this.txtPatientAmount.Width = 0.8559056F;
			// 
			// txtReimbursementBase
			// 
			this.txtReimbursementBase.Height = 0.2F;
			this.txtReimbursementBase.Left = 6.062993F;
			this.txtReimbursementBase.Name = "txtReimbursementBase";
			this.txtReimbursementBase.Text = null;
			this.txtReimbursementBase.Top = 0.2728347F;
			this.txtReimbursementBase.Width = 0.8559056F;
			// 
			// txtReimbursement
			// 
			this.txtReimbursement.Height = 0.2F;
			this.txtReimbursement.Left = 6.052756F;
			this.txtReimbursement.Name = "txtReimbursement";
			this.txtReimbursement.Text = null;
			this.txtReimbursement.Top = 0.7397639F;
			this.txtReimbursement.Width = 0.8559056F;
			// 
			// txtOtherLocation
			// 
			this.txtOtherLocation.Height = 0.2F;
			this.txtOtherLocation.Left = 0F;
			this.txtOtherLocation.Name = "txtOtherLocation";
			this.txtOtherLocation.Text = null;
			this.txtOtherLocation.Top = 1.886614F;
			this.txtOtherLocation.Width = 6.84567F;
			// 
			// lblApplicationOnPageTwo
			// 
			this.lblApplicationOnPageTwo.Height = 0.2F;
			this.lblApplicationOnPageTwo.HyperLink = null;
			this.lblApplicationOnPageTwo.Left = 5.217324F;
			this.lblApplicationOnPageTwo.Name = "lblApplicationOnPageTwo";
			this.lblApplicationOnPageTwo.Style = "font-weight: bold; text-align: right";
			this.lblApplicationOnPageTwo.Text = "Korvaushakemus sivulla 2";
			this.lblApplicationOnPageTwo.Top = 2.086614F;
			this.lblApplicationOnPageTwo.Width = 1.71181F;
			// 
			// reportHeader1
			// 
			this.reportHeader1.Height = 0F;
			this.reportHeader1.Name = "reportHeader1";
			// 
			// reportFooter1
			// 
			this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblKelaWebAddress,
            this.txtPhone,
            this.txtEmail,
            this.txtCity,
            this.txtAddress,
            this.txtCounty,
            this.txtPatientName2,
            this.imgOccupationalAccident,
            this.imgTrafickInjury,
            this.lblEmployerPhone,
            this.lblCorrectnessAssurance,
            this.lblBicCode,
            this.lblIBAN,
            this.lblSourceOfCost,
            this.line22,
            this.line23,
            this.line25,
            this.line26,
            this.line27,
            this.line31,
            this.lblApplicationHeader1,
            this.lblApplicationHeader2,
            this.lblAppendices,
            this.lblNumber,
            this.lblApplicationSection1,
            this.lblApplicationSection2,
            this.lblApplicationSection4,
            this.lblApplicationSection3,
            this.lblApplicationSection5,
            this.lblFullname,
            this.lblAddress,
            this.lblZipCode,
            this.lblPhoneNumber,
            this.lblWithinSixMonths,
            this.lblApplicantSSN,
            this.line37,
            this.lblApplicationInterval,
            this.lblInsuranceCompanyName,
            this.lblTimePlace,
            this.lblApplicantSignature,
            this.lblProxy,
            this.lblProxyName,
            this.lblProxyEmployer,
            this.lblProxyZipCode,
            this.lblProxyTimePlace,
            this.lblProxyAddress,
            this.textBoxSSn,
            this.lblCity,
            this.lblProxySignature,
            this.line35,
            this.line34,
            this.line33,
            this.line36,
            this.lblProxySSN,
            this.line32,
            this.lblApplicantCity,
            this.lblApplicantEmail,
            this.lblCounty,
            this.line28,
            this.line29,
            this.line30,
            this.lblReimbursementDescription,
            this.shape3,
            this.shape4,
            this.lblTrafficInjury,
            this.lblAccident,
            this.line24,
            this.lblPageTwo,
            this.txtZipCode,
            this.txtIBAN,
            this.txtBIC,
            this.txtApplicantSignature});
			this.reportFooter1.Height = 11.69291F;
			this.reportFooter1.Name = "reportFooter1";
			// 
			// txtPhone
			// 
			this.txtPhone.Height = 0.2F;
			this.txtPhone.Left = 0.8559054F;
			this.txtPhone.Name = "txtPhone";
			this.txtPhone.Style = "vertical-align: middle";
			this.txtPhone.Text = null;
			this.txtPhone.Top = 4.52441F;
			this.txtPhone.Width = 1.70315F;
			// 
			// txtEmail
			// 
			this.txtEmail.Height = 0.2F;
			this.txtEmail.Left = 2.559055F;
			this.txtEmail.Name = "txtEmail";
			this.txtEmail.Style = "vertical-align: middle";
			this.txtEmail.Text = null;
			this.txtEmail.Top = 4.52441F;
			this.txtEmail.Width = 4.107874F;
			// 
			// txtCity
			// 
			this.txtCity.Height = 0.2F;
			this.txtCity.Left = 2.559055F;
			this.txtCity.Name = "txtCity";
			this.txtCity.Style = "vertical-align: middle";
			this.txtCity.Text = null;
			this.txtCity.Top = 4.203544F;
			this.txtCity.Width = 4.107875F;
			// 
			// txtAddress
			// 
			this.txtAddress.Height = 0.2F;
			this.txtAddress.Left = 0.8661418F;
			this.txtAddress.Name = "txtAddress";
			this.txtAddress.Style = "vertical-align: middle";
			this.txtAddress.Text = null;
			this.txtAddress.Top = 3.855118F;
			this.txtAddress.Width = 2.819685F;
			// 
			// txtCounty
			// 
			this.txtCounty.Height = 0.2F;
			this.txtCounty.Left = 4.291338F;
			this.txtCounty.Name = "txtCounty";
			this.txtCounty.Style = "vertical-align: middle";
			this.txtCounty.Text = null;
			this.txtCounty.Top = 3.855118F;
			this.txtCounty.Width = 2.375592F;
			// 
			// txtPatientName2
			// 
			this.txtPatientName2.Height = 0.2F;
			this.txtPatientName2.Left = 0.8661418F;
			this.txtPatientName2.Name = "txtPatientName2";
			this.txtPatientName2.Style = "vertical-align: middle";
			this.txtPatientName2.Text = null;
			this.txtPatientName2.Top = 3.540158F;
			this.txtPatientName2.Width = 4.551969F;
			// 
			// imgOccupationalAccident
			// 
			this.imgOccupationalAccident.Height = 0.1736111F;
			this.imgOccupationalAccident.HyperLink = null;
			this.imgOccupationalAccident.ImageData = ((System.IO.Stream)(resources.GetObject("imgOccupationalAccident.ImageData")));
			this.imgOccupationalAccident.Left = 5.196851F;
			this.imgOccupationalAccident.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
			this.imgOccupationalAccident.LineWeight = 1F;
			this.imgOccupationalAccident.Name = "imgOccupationalAccident";
			this.imgOccupationalAccident.Top = 5.348425F;
			this.imgOccupationalAccident.Visible = false;
			this.imgOccupationalAccident.Width = 0.1736111F;
			// 
			// imgTrafickInjury
			// 
			this.imgTrafickInjury.Height = 0.1736111F;
			this.imgTrafickInjury.HyperLink = null;
			this.imgTrafickInjury.ImageData = ((System.IO.Stream)(resources.GetObject("imgTrafickInjury.ImageData")));
			this.imgTrafickInjury.Left = 3.455906F;
			this.imgTrafickInjury.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
			this.imgTrafickInjury.LineWeight = 1F;
			this.imgTrafickInjury.Name = "imgTrafickInjury";
			this.imgTrafickInjury.Top = 5.354331F;
			this.imgTrafickInjury.Visible = false;
			this.imgTrafickInjury.Width = 0.1736111F;
			// 
			// lblEmployerPhone
			// 
			this.lblEmployerPhone.Height = 0.1586615F;
			this.lblEmployerPhone.HyperLink = null;
			this.lblEmployerPhone.Left = 3.425197F;
			this.lblEmployerPhone.Name = "lblEmployerPhone";
			this.lblEmployerPhone.Style = "";
			this.lblEmployerPhone.Text = "Työnantajan edustajan nimi ja puhelinnumero";
			this.lblEmployerPhone.Top = 7.598426F;
			this.lblEmployerPhone.Width = 2.910236F;
			// 
			// lblCorrectnessAssurance
			// 
			this.lblCorrectnessAssurance.Height = 0.1586615F;
			this.lblCorrectnessAssurance.HyperLink = null;
			this.lblCorrectnessAssurance.Left = 0.8559056F;
			this.lblCorrectnessAssurance.Name = "lblCorrectnessAssurance";
			this.lblCorrectnessAssurance.Style = "font-weight: bold";
			this.lblCorrectnessAssurance.Text = "Vakuutan antamani tiedot oikeiksi.";
			this.lblCorrectnessAssurance.Top = 5.905512F;
			this.lblCorrectnessAssurance.Width = 3.022441F;
			// 
			// lblBicCode
			// 
			this.lblBicCode.Height = 0.1586615F;
			this.lblBicCode.HyperLink = null;
			this.lblBicCode.Left = 0.8559056F;
			this.lblBicCode.Name = "lblBicCode";
			this.lblBicCode.Style = "";
			this.lblBicCode.Text = "BIC-pankkitunniste";
			this.lblBicCode.Top = 5.046457F;
			this.lblBicCode.Width = 1.126772F;
			// 
			// lblIBAN
			// 
			this.lblIBAN.Height = 0.1586615F;
			this.lblIBAN.HyperLink = null;
			this.lblIBAN.Left = 0.8559056F;
			this.lblIBAN.Name = "lblIBAN";
			this.lblIBAN.Style = "";
			this.lblIBAN.Text = "IBAN-tilinumero";
			this.lblIBAN.Top = 4.733071F;
			this.lblIBAN.Width = 1.126772F;
			// 
			// lblSourceOfCost
			// 
			this.lblSourceOfCost.Height = 0.1586615F;
			this.lblSourceOfCost.HyperLink = null;
			this.lblSourceOfCost.Left = 0.8661418F;
			this.lblSourceOfCost.Name = "lblSourceOfCost";
			this.lblSourceOfCost.Style = "";
			this.lblSourceOfCost.Text = "Ovatko kustannukset aiheutuneet";
			this.lblSourceOfCost.Top = 5.354331F;
			this.lblSourceOfCost.Width = 1.653543F;
			// 
			// line22
			// 
			this.line22.Height = 0F;
			this.line22.Left = 0.01023622F;
			this.line22.LineWeight = 3F;
			this.line22.Name = "line22";
			this.line22.Top = 3.425197F;
			this.line22.Width = 6.929134F;
			this.line22.X1 = 0.01023622F;
			this.line22.X2 = 6.93937F;
			this.line22.Y1 = 3.425197F;
			this.line22.Y2 = 3.425197F;
			// 
			// line23
			// 
			this.line23.Height = 0F;
			this.line23.Left = 0F;
			this.line23.LineWeight = 3F;
			this.line23.Name = "line23";
			this.line23.Top = 4.72441F;
			this.line23.Width = 6.929134F;
			this.line23.X1 = 0F;
			this.line23.X2 = 6.929134F;
			this.line23.Y1 = 4.72441F;
			this.line23.Y2 = 4.72441F;
			// 
			// line25
			// 
			this.line25.Height = 0F;
			this.line25.Left = 0F;
			this.line25.LineWeight = 3F;
			this.line25.Name = "line25";
			this.line25.Top = 5.905512F;
			this.line25.Width = 6.929134F;
			this.line25.X1 = 0F;
			this.line25.X2 = 6.929134F;
			this.line25.Y1 = 5.905512F;
			this.line25.Y2 = 5.905512F;
			// 
			// line26
			// 
			this.line26.Height = 0F;
			this.line26.Left = 0F;
			this.line26.LineWeight = 3F;
			this.line26.Name = "line26";
			this.line26.Top = 6.968504F;
			this.line26.Width = 6.929134F;
			this.line26.X1 = 0F;
			this.line26.X2 = 6.929134F;
			this.line26.Y1 = 6.968504F;
			this.line26.Y2 = 6.968504F;
			// 
			// line27
			// 
			this.line27.Height = 0F;
			this.line27.Left = 0F;
			this.line27.LineWeight = 3F;
			this.line27.Name = "line27";
			this.line27.Top = 9.370079F;
			this.line27.Width = 6.929134F;
			this.line27.X1 = 0F;
			this.line27.X2 = 6.929134F;
			this.line27.Y1 = 9.370079F;
			this.line27.Y2 = 9.370079F;
			// 
			// line31
			// 
			this.line31.Height = 0F;
			this.line31.Left = 0.8661417F;
			this.line31.LineWeight = 1F;
			this.line31.Name = "line31";
			this.line31.Top = 5.03937F;
			this.line31.Width = 6.062992F;
			this.line31.X1 = 0.8661417F;
			this.line31.X2 = 6.929134F;
			this.line31.Y1 = 5.03937F;
			this.line31.Y2 = 5.03937F;
			// 
			// lblApplicationHeader1
			// 
			this.lblApplicationHeader1.Height = 0.2625984F;
			this.lblApplicationHeader1.HyperLink = null;
			this.lblApplicationHeader1.Left = 4.100788F;
			this.lblApplicationHeader1.Name = "lblApplicationHeader1";
			this.lblApplicationHeader1.Style = "font-size: 12pt; font-weight: bold; ddo-char-set: 1";
			this.lblApplicationHeader1.Text = "Korvaushakemus";
			this.lblApplicationHeader1.Top = 0.5311024F;
			this.lblApplicationHeader1.Width = 1.762205F;
			// 
			// lblApplicationHeader2
			// 
			this.lblApplicationHeader2.Height = 0.5749016F;
			this.lblApplicationHeader2.HyperLink = null;
			this.lblApplicationHeader2.Left = 4.100788F;
			this.lblApplicationHeader2.Name = "lblApplicationHeader2";
			this.lblApplicationHeader2.Style = "font-size: 12pt; ddo-char-set: 1";
			this.lblApplicationHeader2.Text = "Suomessa syntyneistä sairausvakuutuslain\r\nmukaisista sairaanhoitokustannuksista";
			this.lblApplicationHeader2.Top = 0.7936024F;
			this.lblApplicationHeader2.Width = 2.648032F;
			// 
			// lblAppendices
			// 
			this.lblAppendices.Height = 0.2F;
			this.lblAppendices.HyperLink = null;
			this.lblAppendices.Left = 3.625197F;
			this.lblAppendices.Name = "lblAppendices";
			this.lblAppendices.Style = "text-align: right; vertical-align: bottom";
			this.lblAppendices.Text = "Liitteet";
			this.lblAppendices.Top = 2.066535F;
			this.lblAppendices.Width = 0.772441F;
			// 
			// lblNumber
			// 
			this.lblNumber.Height = 0.2F;
			this.lblNumber.HyperLink = null;
			this.lblNumber.Left = 5.196851F;
			this.lblNumber.Name = "lblNumber";
			this.lblNumber.Style = "vertical-align: bottom";
			this.lblNumber.Text = "kpl";
			this.lblNumber.Top = 2.066535F;
			this.lblNumber.Width = 0.8559056F;
			// 
			// lblApplicationSection1
			// 
			this.lblApplicationSection1.ClassName = "SectionLabel";
			this.lblApplicationSection1.Height = 1.299213F;
			this.lblApplicationSection1.HyperLink = null;
			this.lblApplicationSection1.Left = 0.01023626F;
			this.lblApplicationSection1.Name = "lblApplicationSection1";
			this.lblApplicationSection1.Style = "";
			this.lblApplicationSection1.Text = "1\r\nHAKIJA\r\n(potilas)";
			this.lblApplicationSection1.Top = 3.425197F;
			this.lblApplicationSection1.Width = 0.7724409F;
			// 
			// lblApplicationSection2
			// 
			this.lblApplicationSection2.ClassName = "SectionLabel";
			this.lblApplicationSection2.Height = 0.6299211F;
			this.lblApplicationSection2.HyperLink = null;
			this.lblApplicationSection2.Left = 0F;
			this.lblApplicationSection2.Name = "lblApplicationSection2";
			this.lblApplicationSection2.Style = "";
			this.lblApplicationSection2.Text = "2\r\nMAKSUOSOITE";
			this.lblApplicationSection2.Top = 4.72441F;
			this.lblApplicationSection2.Width = 0.7724409F;
			// 
			// lblApplicationSection4
			// 
			this.lblApplicationSection4.ClassName = "SectionLabel";
			this.lblApplicationSection4.Height = 0.8456699F;
			this.lblApplicationSection4.HyperLink = null;
			this.lblApplicationSection4.Left = 0.01023622F;
			this.lblApplicationSection4.Name = "lblApplicationSection4";
			this.lblApplicationSection4.Style = "";
			this.lblApplicationSection4.Text = "4\r\nALLEKIRJOITUS";
			this.lblApplicationSection4.Top = 5.905512F;
			this.lblApplicationSection4.Width = 0.7724409F;
			// 
			// lblApplicationSection3
			// 
			this.lblApplicationSection3.ClassName = "SectionLabel";
			this.lblApplicationSection3.Height = 0.5511815F;
			this.lblApplicationSection3.HyperLink = null;
			this.lblApplicationSection3.Left = 0F;
			this.lblApplicationSection3.Name = "lblApplicationSection3";
			this.lblApplicationSection3.Style = "";
			this.lblApplicationSection3.Text = "3\r\nKORVAAJA MUU\r\nKUIN KELA";
			this.lblApplicationSection3.Top = 5.354331F;
			this.lblApplicationSection3.Width = 0.7724409F;
			// 
			// lblApplicationSection5
			// 
			this.lblApplicationSection5.ClassName = "SectionLabel";
			this.lblApplicationSection5.Height = 0.6299221F;
			this.lblApplicationSection5.HyperLink = null;
			this.lblApplicationSection5.Left = -9.313226E-10F;
			this.lblApplicationSection5.Name = "lblApplicationSection5";
			this.lblApplicationSection5.Style = "";
			this.lblApplicationSection5.Text = "5\r\nVALTAKIRJA";
			this.lblApplicationSection5.Top = 6.968504F;
			this.lblApplicationSection5.Width = 0.7724409F;
			// 
			// lblFullname
			// 
			this.lblFullname.Height = 0.1586616F;
			this.lblFullname.HyperLink = null;
			this.lblFullname.Left = 0.8661418F;
			this.lblFullname.Name = "lblFullname";
			this.lblFullname.Style = "";
			this.lblFullname.Text = "Sukunimi ja etunimet";
			this.lblFullname.Top = 3.425197F;
			this.lblFullname.Width = 4.551969F;
			// 
			// lblAddress
			// 
			this.lblAddress.Height = 0.1586616F;
			this.lblAddress.HyperLink = null;
			this.lblAddress.Left = 0.8661418F;
			this.lblAddress.Name = "lblAddress";
			this.lblAddress.Style = "";
			this.lblAddress.Text = "Lähiosoite";
			this.lblAddress.Top = 3.740158F;
			this.lblAddress.Width = 2.819685F;
			// 
			// lblZipCode
			// 
			this.lblZipCode.Height = 0.1586616F;
			this.lblZipCode.HyperLink = null;
			this.lblZipCode.Left = 0.8661418F;
			this.lblZipCode.Name = "lblZipCode";
			this.lblZipCode.Style = "";
			this.lblZipCode.Text = "Postinumero";
			this.lblZipCode.Top = 4.055119F;
			this.lblZipCode.Width = 1.692914F;
			// 
			// lblPhoneNumber
			// 
			this.lblPhoneNumber.Height = 0.1586616F;
			this.lblPhoneNumber.HyperLink = null;
			this.lblPhoneNumber.Left = 0.8559056F;
			this.lblPhoneNumber.Name = "lblPhoneNumber";
			this.lblPhoneNumber.Style = "";
			this.lblPhoneNumber.Text = "Puhelinnumero";
			this.lblPhoneNumber.Top = 4.409449F;
			this.lblPhoneNumber.Width = 1.70315F;
			// 
			// lblWithinSixMonths
			// 
			this.lblWithinSixMonths.Height = 0.2F;
			this.lblWithinSixMonths.HyperLink = null;
			this.lblWithinSixMonths.Left = 0.8661418F;
			this.lblWithinSixMonths.Name = "lblWithinSixMonths";
			this.lblWithinSixMonths.Style = "";
			this.lblWithinSixMonths.Text = "6 kuukautta maksun suorittamisesta.";
			this.lblWithinSixMonths.Top = 3.225197F;
			this.lblWithinSixMonths.Width = 3.022441F;
			// 
			// lblApplicantSSN
			// 
			this.lblApplicantSSN.Height = 0.2F;
			this.lblApplicantSSN.HyperLink = null;
			this.lblApplicantSSN.Left = 4.823229F;
			this.lblApplicantSSN.Name = "lblApplicantSSN";
			this.lblApplicantSSN.Style = "";
			this.lblApplicantSSN.Text = "Hakijan henkilötunnus";
			this.lblApplicantSSN.Top = 2.703937F;
			this.lblApplicantSSN.Width = 1.843701F;
			// 
			// line37
			// 
			this.line37.Height = 0F;
			this.line37.Left = 4.397638F;
			this.line37.LineWeight = 1F;
			this.line37.Name = "line37";
			this.line37.Top = 2.266536F;
			this.line37.Width = 0.8094492F;
			this.line37.X1 = 4.397638F;
			this.line37.X2 = 5.207087F;
			this.line37.Y1 = 2.266536F;
			this.line37.Y2 = 2.266536F;
			// 
			// lblApplicationInterval
			// 
			this.lblApplicationInterval.ClassName = "SectionLabel";
			this.lblApplicationInterval.Height = 0.2F;
			this.lblApplicationInterval.HyperLink = null;
			this.lblApplicationInterval.Left = 0F;
			this.lblApplicationInterval.Name = "lblApplicationInterval";
			this.lblApplicationInterval.Style = "";
			this.lblApplicationInterval.Text = "HAKUAIKA";
			this.lblApplicationInterval.Top = 3.225197F;
			this.lblApplicationInterval.Width = 0.8559056F;
			// 
			// lblInsuranceCompanyName
			// 
			this.lblInsuranceCompanyName.Height = 0.1586615F;
			this.lblInsuranceCompanyName.HyperLink = null;
			this.lblInsuranceCompanyName.Left = 0.8559056F;
			this.lblInsuranceCompanyName.Name = "lblInsuranceCompanyName";
			this.lblInsuranceCompanyName.Style = "";
			this.lblInsuranceCompanyName.Text = "Vakuutusyhtiön nimi";
			this.lblInsuranceCompanyName.Top = 5.668111F;
			this.lblInsuranceCompanyName.Width = 1.126772F;
			// 
			// lblTimePlace
			// 
			this.lblTimePlace.Height = 0.1586615F;
			this.lblTimePlace.HyperLink = null;
			this.lblTimePlace.Left = 0.8559056F;
			this.lblTimePlace.Name = "lblTimePlace";
			this.lblTimePlace.Style = "";
			this.lblTimePlace.Text = "Paikka ja aika";
			this.lblTimePlace.Top = 6.102362F;
			this.lblTimePlace.Width = 3.022441F;
			// 
			// lblApplicantSignature
			// 
			this.lblApplicantSignature.Height = 0.5618111F;
			this.lblApplicantSignature.HyperLink = null;
			this.lblApplicantSignature.Left = 3.916929F;
			this.lblApplicantSignature.Name = "lblApplicantSignature";
			this.lblApplicantSignature.Style = "";
			this.lblApplicantSignature.Text = "Hakijan, hänen huoltajansa, edunvalvojansa, lähiomaisen tai\r\nmuun pääasiallisesti hakijasta huolehtivan henkilön allekirjoitus\r\nja nimen selvennys";
			this.lblApplicantSignature.Top = 6.102362F;
			this.lblApplicantSignature.Width = 3.022441F;
			// 
			// lblProxy
			// 
			this.lblProxy.Height = 0.3149607F;
			this.lblProxy.HyperLink = null;
			this.lblProxy.Left = 0.8559056F;
			this.lblProxy.Name = "lblProxy";
			this.lblProxy.Style = "";
			this.lblProxy.Text = "Valtuutan alla mainitun henkilön / työnantajan saamaan minulle myönnettävän sairausvakuutuslain mukaisen\r\nkorvauksen.";
			this.lblProxy.Top = 6.968504F;
			this.lblProxy.Width = 5.965355F;
			// 
			// lblProxyName
			// 
			this.lblProxyName.Height = 0.1586615F;
			this.lblProxyName.HyperLink = null;
			this.lblProxyName.Left = 0.8559056F;
			this.lblProxyName.Name = "lblProxyName";
			this.lblProxyName.Style = "";
			this.lblProxyName.Text = "Valtuutetun henkilön nimi";
			this.lblProxyName.Top = 7.283465F;
			this.lblProxyName.Width = 2.569292F;
			// 
			// lblProxyEmployer
			// 
			this.lblProxyEmployer.Height = 0.1586615F;
			this.lblProxyEmployer.HyperLink = null;
			this.lblProxyEmployer.Left = 0.8559056F;
			this.lblProxyEmployer.Name = "lblProxyEmployer";
			this.lblProxyEmployer.Style = "";
			this.lblProxyEmployer.Text = "Valtuutetun työnantajan nimi";
			this.lblProxyEmployer.Top = 7.598426F;
			this.lblProxyEmployer.Width = 2.569292F;
			// 
			// lblProxyZipCode
			// 
			this.lblProxyZipCode.Height = 0.1586615F;
			this.lblProxyZipCode.HyperLink = null;
			this.lblProxyZipCode.Left = 0.8559056F;
			this.lblProxyZipCode.Name = "lblProxyZipCode";
			this.lblProxyZipCode.Style = "";
			this.lblProxyZipCode.Text = "Postinumero";
			this.lblProxyZipCode.Top = 8.228347F;
			this.lblProxyZipCode.Width = 1.66378F;
			// 
			// lblProxyTimePlace
			// 
			this.lblProxyTimePlace.Height = 0.1586615F;
			this.lblProxyTimePlace.HyperLink = null;
			this.lblProxyTimePlace.Left = 0.8559056F;
			this.lblProxyTimePlace.Name = "lblProxyTimePlace";
			this.lblProxyTimePlace.Style = "";
			this.lblProxyTimePlace.Text = "Paikka ja aika";
			this.lblProxyTimePlace.Top = 8.543307F;
			this.lblProxyTimePlace.Width = 1.66378F;
			// 
			// lblProxyAddress
			// 
			this.lblProxyAddress.Height = 0.1586615F;
			this.lblProxyAddress.HyperLink = null;
			this.lblProxyAddress.Left = 0.8559056F;
			this.lblProxyAddress.Name = "lblProxyAddress";
			this.lblProxyAddress.Style = "";
			this.lblProxyAddress.Text = "Lähiosoite";
			this.lblProxyAddress.Top = 7.913386F;
			this.lblProxyAddress.Width = 1.66378F;
			// 
			// textBoxSSn
			// 
			this.textBoxSSn.Height = 0.3212599F;
			this.textBoxSSn.Left = 4.823229F;
			this.textBoxSSn.Name = "textBoxSSn";
			this.textBoxSSn.Text = null;
			this.textBoxSSn.Top = 2.903937F;
			this.textBoxSSn.Width = 1.843701F;
			// 
			// lblCity
			// 
			this.lblCity.Height = 0.1586615F;
			this.lblCity.HyperLink = null;
			this.lblCity.Left = 2.519685F;
			this.lblCity.Name = "lblCity";
			this.lblCity.Style = "";
			this.lblCity.Text = "Postitoimipaikka";
			this.lblCity.Top = 8.228347F;
			this.lblCity.Width = 1.823228F;
			// 
			// lblProxySignature
			// 
			this.lblProxySignature.Height = 0.3358266F;
			this.lblProxySignature.HyperLink = null;
			this.lblProxySignature.Left = 3.425197F;
			this.lblProxySignature.Name = "lblProxySignature";
			this.lblProxySignature.Style = "";
			this.lblProxySignature.Text = "Hakijan, hänen huoltajansa tai edunvalvojansa allekirjoitus ja\r\nnimen selvennys";
			this.lblProxySignature.Top = 8.543307F;
			this.lblProxySignature.Width = 2.910236F;
			// 
			// line35
			// 
			this.line35.Height = 0F;
			this.line35.Left = 0.8661417F;
			this.line35.LineWeight = 1F;
			this.line35.Name = "line35";
			this.line35.Top = 8.228347F;
			this.line35.Width = 6.062992F;
			this.line35.X1 = 0.8661417F;
			this.line35.X2 = 6.929134F;
			this.line35.Y1 = 8.228347F;
			this.line35.Y2 = 8.228347F;
			// 
			// line34
			// 
			this.line34.Height = 0F;
			this.line34.Left = 0.8661417F;
			this.line34.LineWeight = 1F;
			this.line34.Name = "line34";
			this.line34.Top = 7.913386F;
			this.line34.Width = 6.062992F;
			this.line34.X1 = 0.8661417F;
			this.line34.X2 = 6.929134F;
			this.line34.Y1 = 7.913386F;
			this.line34.Y2 = 7.913386F;
			// 
			// line33
			// 
			this.line33.Height = 0F;
			this.line33.Left = 0.8661417F;
			this.line33.LineWeight = 1F;
			this.line33.Name = "line33";
			this.line33.Top = 7.598425F;
			this.line33.Width = 6.062992F;
			this.line33.X1 = 0.8661417F;
			this.line33.X2 = 6.929134F;
			this.line33.Y1 = 7.598425F;
			this.line33.Y2 = 7.598425F;
			// 
			// line36
			// 
			this.line36.Height = 0F;
			this.line36.Left = 0.8661417F;
			this.line36.LineWeight = 1F;
			this.line36.Name = "line36";
			this.line36.Top = 8.543307F;
			this.line36.Width = 6.062992F;
			this.line36.X1 = 0.8661417F;
			this.line36.X2 = 6.929134F;
			this.line36.Y1 = 8.543307F;
			this.line36.Y2 = 8.543307F;
			// 
			// lblProxySSN
			// 
			this.lblProxySSN.Height = 0.1586615F;
			this.lblProxySSN.HyperLink = null;
			this.lblProxySSN.Left = 5.157481F;
			this.lblProxySSN.Name = "lblProxySSN";
			this.lblProxySSN.Style = "";
			this.lblProxySSN.Text = "Henkilötunnus";
			this.lblProxySSN.Top = 7.283465F;
			this.lblProxySSN.Width = 1.66378F;
			// 
			// line32
			// 
			this.line32.Height = 0F;
			this.line32.Left = 0.8661417F;
			this.line32.LineWeight = 1F;
			this.line32.Name = "line32";
			this.line32.Top = 7.283465F;
			this.line32.Width = 6.062992F;
			this.line32.X1 = 0.8661417F;
			this.line32.X2 = 6.929134F;
			this.line32.Y1 = 7.283465F;
			this.line32.Y2 = 7.283465F;
			// 
			// lblApplicantCity
			// 
			this.lblApplicantCity.Height = 0.1586615F;
			this.lblApplicantCity.HyperLink = null;
			this.lblApplicantCity.Left = 2.559055F;
			this.lblApplicantCity.Name = "lblApplicantCity";
			this.lblApplicantCity.Style = "";
			this.lblApplicantCity.Text = "Postitoimipaikka";
			this.lblApplicantCity.Top = 4.055118F;
			this.lblApplicantCity.Width = 4.107874F;
			// 
			// lblApplicantEmail
			// 
			this.lblApplicantEmail.Height = 0.1586615F;
			this.lblApplicantEmail.HyperLink = null;
			this.lblApplicantEmail.Left = 2.559055F;
			this.lblApplicantEmail.Name = "lblApplicantEmail";
			this.lblApplicantEmail.Style = "";
			this.lblApplicantEmail.Text = "Sähköpostiosoite";
			this.lblApplicantEmail.Top = 4.409449F;
			this.lblApplicantEmail.Width = 4.107874F;
			// 
			// lblCounty
			// 
			this.lblCounty.Height = 0.1586615F;
			this.lblCounty.HyperLink = null;
			this.lblCounty.Left = 4.291338F;
			this.lblCounty.Name = "lblCounty";
			this.lblCounty.Style = "";
			this.lblCounty.Text = "Vakinainen asuinkunta";
			this.lblCounty.Top = 3.740158F;
			this.lblCounty.Width = 2.375592F;
			// 
			// line28
			// 
			this.line28.Height = 0F;
			this.line28.Left = 0.8661417F;
			this.line28.LineWeight = 1F;
			this.line28.Name = "line28";
			this.line28.Top = 3.740158F;
			this.line28.Width = 6.062992F;
			this.line28.X1 = 0.8661417F;
			this.line28.X2 = 6.929134F;
			this.line28.Y1 = 3.740158F;
			this.line28.Y2 = 3.740158F;
			// 
			// line29
			// 
			this.line29.Height = 0F;
			this.line29.Left = 0.8661417F;
			this.line29.LineWeight = 1F;
			this.line29.Name = "line29";
			this.line29.Top = 4.055118F;
			this.line29.Width = 6.062992F;
			this.line29.X1 = 0.8661417F;
			this.line29.X2 = 6.929134F;
			this.line29.Y1 = 4.055118F;
			this.line29.Y2 = 4.055118F;
			// 
			// line30
			// 
			this.line30.Height = 0F;
			this.line30.Left = 0.8661417F;
			this.line30.LineWeight = 1F;
			this.line30.Name = "line30";
			this.line30.Top = 4.409449F;
			this.line30.Width = 6.062992F;
			this.line30.X1 = 0.8661417F;
			this.line30.X2 = 6.929134F;
			this.line30.Y1 = 4.409449F;
			this.line30.Y2 = 4.409449F;
			// 
			// lblReimbursementDescription
			// 
			this.lblReimbursementDescription.Height = 1.417323F;
			this.lblReimbursementDescription.HyperLink = null;
			this.lblReimbursementDescription.Left = 0F;
			this.lblReimbursementDescription.Name = "lblReimbursementDescription";
			this.lblReimbursementDescription.Style = "font-family: Arial; font-size: 8pt; ddo-char-set: 1";
			this.lblReimbursementDescription.Text = resources.GetString("lblReimbursementDescription.Text");
			this.lblReimbursementDescription.Top = 9.409449F;
			this.lblReimbursementDescription.Width = 6.929134F;
			// 
			// shape3
			// 
			this.shape3.Height = 0.1574803F;
			this.shape3.Left = 3.464567F;
			this.shape3.Name = "shape3";
			this.shape3.RoundingRadius = 0F;
			this.shape3.Top = 5.354331F;
			this.shape3.Width = 0.1574803F;
			// 
			// shape4
			// 
			this.shape4.Height = 0.1574803F;
			this.shape4.Left = 5.19685F;
			this.shape4.Name = "shape4";
			this.shape4.RoundingRadius = 0F;
			this.shape4.Top = 5.354331F;
			this.shape4.Width = 0.1574803F;
			// 
			// lblTrafficInjury
			// 
			this.lblTrafficInjury.Height = 0.2F;
			this.lblTrafficInjury.HyperLink = null;
			this.lblTrafficInjury.Left = 3.661417F;
			this.lblTrafficInjury.Name = "lblTrafficInjury";
			this.lblTrafficInjury.Style = "";
			this.lblTrafficInjury.Text = "liikennevahingosta";
			this.lblTrafficInjury.Top = 5.354331F;
			this.lblTrafficInjury.Width = 0.8559056F;
			// 
			// lblAccident
			// 
			this.lblAccident.Height = 0.2F;
			this.lblAccident.HyperLink = null;
			this.lblAccident.Left = 5.393701F;
			this.lblAccident.Name = "lblAccident";
			this.lblAccident.Style = "";
			this.lblAccident.Text = "työtapaturmasta";
			this.lblAccident.Top = 5.354331F;
			this.lblAccident.Width = 0.8559056F;
			// 
			// line24
			// 
			this.line24.Height = 0F;
			this.line24.Left = 0F;
			this.line24.LineWeight = 3F;
			this.line24.Name = "line24";
			this.line24.Top = 5.354331F;
			this.line24.Width = 6.929134F;
			this.line24.X1 = 0F;
			this.line24.X2 = 6.929134F;
			this.line24.Y1 = 5.354331F;
			this.line24.Y2 = 5.354331F;
			// 
			// lblKelaWebAddress
			// 
			this.lblKelaWebAddress.Height = 0.1586615F;
			this.lblKelaWebAddress.HyperLink = null;
			this.lblKelaWebAddress.Left = 2.681102F;
			this.lblKelaWebAddress.Name = "lblKelaWebAddress";
			this.lblKelaWebAddress.Style = "font-family: Arial; font-size: 8.25pt; font-weight: bold; text-align: center";
			this.lblKelaWebAddress.Text = "www.kela.fi";
			this.lblKelaWebAddress.Top = 10.98425F;
			this.lblKelaWebAddress.Width = 1.823228F;
			// 
			// lblPageTwo
			// 
			this.lblPageTwo.Height = 0.1586615F;
			this.lblPageTwo.HyperLink = null;
			this.lblPageTwo.Left = 0F;
			this.lblPageTwo.Name = "lblPageTwo";
			this.lblPageTwo.Style = "font-family: Arial; font-size: 8.25pt; font-weight: normal; text-align: left";
			this.lblPageTwo.Text = "SV 3  07.11  Kelan hyväksymä lomake 1865  sivu 2";
			this.lblPageTwo.Top = 10.98425F;
			this.lblPageTwo.Width = 2.9F;
			// 
			// txtZipCode
			// 
			this.txtZipCode.Height = 0.2F;
			this.txtZipCode.Left = 0.8559056F;
			this.txtZipCode.Name = "txtZipCode";
			this.txtZipCode.Style = "vertical-align: middle";
			this.txtZipCode.Text = null;
			this.txtZipCode.Top = 4.209449F;
			this.txtZipCode.Width = 1.70315F;
			// 
			// txtIBAN
			// 
			this.txtIBAN.Height = 0.2F;
			this.txtIBAN.Left = 0.8661418F;
			this.txtIBAN.Name = "txtIBAN";
			this.txtIBAN.Style = "vertical-align: middle";
			this.txtIBAN.Text = null;
			this.txtIBAN.Top = 4.83937F;
			this.txtIBAN.Width = 5.800788F;
			// 
			// txtBIC
			// 
			this.txtBIC.Height = 0.2F;
			this.txtBIC.Left = 0.8661418F;
			this.txtBIC.Name = "txtBIC";
			this.txtBIC.Style = "vertical-align: middle";
			this.txtBIC.Text = null;
			this.txtBIC.Top = 5.154331F;
			this.txtBIC.Width = 5.800788F;
			// 
			// txtApplicantSignature
			// 
			this.txtApplicantSignature.Height = 0.2F;
			this.txtApplicantSignature.Left = 0.8559056F;
			this.txtApplicantSignature.Name = "txtApplicantSignature";
			this.txtApplicantSignature.Text = null;
			this.txtApplicantSignature.Top = 6.261024F;
			this.txtApplicantSignature.Width = 3.022441F;
			// 
			// rptFiSV3
			// 
			this.MasterReport = false;
			this.MaxPages = ((long)(2));
			this.PageSettings.Margins.Bottom = 0F;
			this.PageSettings.Margins.Left = 0.8858268F;
			this.PageSettings.Margins.Right = 0.3937008F;
			this.PageSettings.Margins.Top = 0F;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.PrintWidth = 6.929134F;
			this.Sections.Add(this.reportHeader1);
			this.Sections.Add(this.groupHeader1);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.groupFooter1);
			this.Sections.Add(this.reportFooter1);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-style: normal; text-decoration: none; font-weight: normal; color: Black; font-size: 8pt; font-family: \"Arial Narrow\"; ddo-char-set: 186", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ddo-char-set: 186", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-weight: bold; ddo-char-set: 186; font-size: 10pt", "Heading3", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("ddo-char-set: 186", "Label", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("ddo-char-set: 186; text-decoration: none", "SectionLabel", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: \"Arial Narrow\"; ddo-char-set: 186; font-size: 8pt; font-weight: bold; vertical-align: bottom", "TableHeader", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.label6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreatment)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTreatmentDate)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.imgSicknessYes)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.imgVeteranYes)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSSN1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItIsAQuestionAbout)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreatmentCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillInWhenApplying)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.labelHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSickness)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblVeteran)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSSN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblRecommendedTreatments)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementTableHeader)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCost)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTreaterSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtRefererSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReferrerSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTreaterSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementBase)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursement)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblExcess)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTotalCost)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAnalysisUnitName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFormLabelPageOne)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtTotalCost)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientAmount)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReimbursementBase)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtReimbursement)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOtherLocation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationOnPageTwo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPhone)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEmail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCounty)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.imgOccupationalAccident)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.imgTrafickInjury)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployerPhone)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCorrectnessAssurance)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblBicCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblIBAN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSourceOfCost)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationHeader1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationHeader2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAppendices)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationSection5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFullname)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblZipCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPhoneNumber)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblWithinSixMonths)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantSSN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicationInterval)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblInsuranceCompanyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTimePlace)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyEmployer)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyZipCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyTimePlace)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxyAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.textBoxSSn)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxySignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProxySSN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantCity)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblApplicantEmail)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCounty)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblReimbursementDescription)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblTrafficInjury)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblAccident)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblKelaWebAddress)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPageTwo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtZipCode)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtIBAN)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtBIC)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtApplicantSignature)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();
		}
		#endregion
	}
}

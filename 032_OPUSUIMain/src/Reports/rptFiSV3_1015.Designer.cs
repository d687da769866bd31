namespace OPUS.UI.Main.Reports
{
    public partial class rptFiSV3_1015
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
        private DataDynamics.ActiveReports.Label lblSignatureOfDentistDescription;
        private DataDynamics.ActiveReports.Label lblSignatureOfSampleTakerDescription;
        private DataDynamics.ActiveReports.Label lblReimbursementBase;
        private DataDynamics.ActiveReports.Label lblExcess;
        private DataDynamics.ActiveReports.Label lblTotalCost;
        private DataDynamics.ActiveReports.Label lblFormLabelPageOne;
        private DataDynamics.ActiveReports.Label lblPageNumber;
        private DataDynamics.ActiveReports.Label lblRecommendedTreatments;
        private DataDynamics.ActiveReports.Label lblSickness;
        private DataDynamics.ActiveReports.Label lblVeteran;
        private DataDynamics.ActiveReports.Shape shape1;
        private DataDynamics.ActiveReports.Shape shape2;
        private DataDynamics.ActiveReports.Picture imgSicknessYes;
        private DataDynamics.ActiveReports.TextBox txtSSN1;
        private DataDynamics.ActiveReports.TextBox txtPatientName;
        private DataDynamics.ActiveReports.Picture imgVeteranYes;
        private DataDynamics.ActiveReports.TextBox txtSignatureOfDentist;
        private DataDynamics.ActiveReports.TextBox txtSignatureOfSampleTaker;
        private DataDynamics.ActiveReports.TextBox txtTotalCost;
        private DataDynamics.ActiveReports.TextBox txtPatientAmount;
        private DataDynamics.ActiveReports.TextBox txtReimbursementBase;
        private DataDynamics.ActiveReports.TextBox txtAnalyzingUnit;
        private DataDynamics.ActiveReports.Label lblAnalyzingUnitDescription;
        private DataDynamics.ActiveReports.Label lblAnalyzingUnit;
        private DataDynamics.ActiveReports.Line line38;
        private DataDynamics.ActiveReports.Label lblMoreInformation;
        private DataDynamics.ActiveReports.Line line39;
        private DataDynamics.ActiveReports.Label lblSignatureOfDentist;
        private DataDynamics.ActiveReports.Line line40;
        private DataDynamics.ActiveReports.Label lblPrescriptionGiven;
        private DataDynamics.ActiveReports.Picture imgWithinPublicHealthcare;
        private DataDynamics.ActiveReports.Shape shape6;
        private DataDynamics.ActiveReports.Picture imgWithinPrivateHealthcare;
        private DataDynamics.ActiveReports.Shape shape5;
        private DataDynamics.ActiveReports.Label lblWithinPrivateHealthcare;
        private DataDynamics.ActiveReports.Label lblWithinPublicHealthcare;
        private DataDynamics.ActiveReports.Label lblSignatureOfSampleTaker;
        private DataDynamics.ActiveReports.Label lblRecommendedTreatmentsInfo;
        private DataDynamics.ActiveReports.Barcode barcode1;
        private DataDynamics.ActiveReports.SubReport subReport1;

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(rptFiSV3_1015));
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
            this.lblRecommendedTreatmentsInfo = new DataDynamics.ActiveReports.Label();
            this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
            this.imgWithinPublicHealthcare = new DataDynamics.ActiveReports.Picture();
            this.shape6 = new DataDynamics.ActiveReports.Shape();
            this.imgWithinPrivateHealthcare = new DataDynamics.ActiveReports.Picture();
            this.shape5 = new DataDynamics.ActiveReports.Shape();
            this.lblPrescriptionGiven = new DataDynamics.ActiveReports.Label();
            this.lblSignatureOfDentistDescription = new DataDynamics.ActiveReports.Label();
            this.lblMoreInformation = new DataDynamics.ActiveReports.Label();
            this.line17 = new DataDynamics.ActiveReports.Line();
            this.txtAnalyzingUnit = new DataDynamics.ActiveReports.TextBox();
            this.txtReimbursementBase = new DataDynamics.ActiveReports.TextBox();
            this.txtTotalCost = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientAmount = new DataDynamics.ActiveReports.TextBox();
            this.lblAnalyzingUnitDescription = new DataDynamics.ActiveReports.Label();
            this.txtSignatureOfSampleTaker = new DataDynamics.ActiveReports.TextBox();
            this.txtSignatureOfDentist = new DataDynamics.ActiveReports.TextBox();
            this.lblSignatureOfSampleTakerDescription = new DataDynamics.ActiveReports.Label();
            this.lblReimbursementBase = new DataDynamics.ActiveReports.Label();
            this.lblExcess = new DataDynamics.ActiveReports.Label();
            this.lblTotalCost = new DataDynamics.ActiveReports.Label();
            this.line14 = new DataDynamics.ActiveReports.Line();
            this.line15 = new DataDynamics.ActiveReports.Line();
            this.line16 = new DataDynamics.ActiveReports.Line();
            this.line18 = new DataDynamics.ActiveReports.Line();
            this.lblFormLabelPageOne = new DataDynamics.ActiveReports.Label();
            this.lblPageNumber = new DataDynamics.ActiveReports.Label();
            this.lblAnalyzingUnit = new DataDynamics.ActiveReports.Label();
            this.line38 = new DataDynamics.ActiveReports.Line();
            this.line39 = new DataDynamics.ActiveReports.Line();
            this.lblSignatureOfDentist = new DataDynamics.ActiveReports.Label();
            this.line40 = new DataDynamics.ActiveReports.Line();
            this.lblWithinPrivateHealthcare = new DataDynamics.ActiveReports.Label();
            this.lblWithinPublicHealthcare = new DataDynamics.ActiveReports.Label();
            this.lblSignatureOfSampleTaker = new DataDynamics.ActiveReports.Label();
            this.line19 = new DataDynamics.ActiveReports.Line();
            this.barcode1 = new DataDynamics.ActiveReports.Barcode();
            this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            this.subReport1 = new DataDynamics.ActiveReports.SubReport();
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
            ((System.ComponentModel.ISupportInitialize)(this.lblRecommendedTreatmentsInfo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.imgWithinPublicHealthcare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.imgWithinPrivateHealthcare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPrescriptionGiven)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfDentistDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMoreInformation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAnalyzingUnit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReimbursementBase)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAnalyzingUnitDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSignatureOfSampleTaker)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSignatureOfDentist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfSampleTakerDescription)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReimbursementBase)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExcess)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalCost)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFormLabelPageOne)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPageNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAnalyzingUnit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfDentist)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWithinPrivateHealthcare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWithinPublicHealthcare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfSampleTaker)).BeginInit();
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
            this.textBox1.Left = 0.4712047F;
            this.textBox1.Name = "textBox1";
            this.textBox1.Text = "textBox1";
            this.textBox1.Top = 0.06141733F;
            this.textBox1.Width = 0.7377953F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 0.4609685F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 0F;
            this.line1.Width = 6.929133F;
            this.line1.X1 = 0.4609685F;
            this.line1.X2 = 7.390102F;
            this.line1.Y1 = 0F;
            this.line1.Y2 = 0F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 0.4609685F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0.3149606F;
            this.line2.Width = 6.929133F;
            this.line2.X1 = 0.4609685F;
            this.line2.X2 = 7.390102F;
            this.line2.Y1 = 0.3149606F;
            this.line2.Y2 = 0.3149606F;
            // 
            // line3
            // 
            this.line3.Height = 0.3149606F;
            this.line3.Left = 1.209F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 0F;
            this.line3.Width = 0F;
            this.line3.X1 = 1.209F;
            this.line3.X2 = 1.209F;
            this.line3.Y1 = 0F;
            this.line3.Y2 = 0.3149606F;
            // 
            // line7
            // 
            this.line7.Height = 0.3149606F;
            this.line7.Left = 4.791677F;
            this.line7.LineWeight = 1F;
            this.line7.Name = "line7";
            this.line7.Top = 0F;
            this.line7.Width = 0F;
            this.line7.X1 = 4.791677F;
            this.line7.X2 = 4.791677F;
            this.line7.Y1 = 0F;
            this.line7.Y2 = 0.3149606F;
            // 
            // line8
            // 
            this.line8.Height = 0.3149606F;
            this.line8.Left = 5.657818F;
            this.line8.LineWeight = 1F;
            this.line8.Name = "line8";
            this.line8.Top = 0F;
            this.line8.Width = 0F;
            this.line8.X1 = 5.657818F;
            this.line8.X2 = 5.657818F;
            this.line8.Y1 = 0F;
            this.line8.Y2 = 0.3149606F;
            // 
            // line9
            // 
            this.line9.Height = 0.3149606F;
            this.line9.Left = 6.523961F;
            this.line9.LineWeight = 1F;
            this.line9.Name = "line9";
            this.line9.Top = 0F;
            this.line9.Width = 0F;
            this.line9.X1 = 6.523961F;
            this.line9.X2 = 6.523961F;
            this.line9.Y1 = 0F;
            this.line9.Y2 = 0.3149606F;
            // 
            // textBox2
            // 
            this.textBox2.DataField = "KelaTreatmentName";
            this.textBox2.Height = 0.2F;
            this.textBox2.Left = 1.209F;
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
            this.label7.Left = 6.534197F;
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
            this.label5.Left = 5.668056F;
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
            this.label6.Left = 4.801913F;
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
            this.lblCost,
            this.lblRecommendedTreatmentsInfo});
            this.groupHeader1.Height = 2.960142F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // txtTreatment
            // 
            this.txtTreatment.ClassName = "TableHeader";
            this.txtTreatment.Height = 0.2433071F;
            this.txtTreatment.Left = 1.271F;
            this.txtTreatment.Name = "txtTreatment";
            this.txtTreatment.Style = "vertical-align: middle";
            this.txtTreatment.Text = "Tutkimus tai hoitotoimenpide";
            this.txtTreatment.Top = 2.686F;
            this.txtTreatment.Width = 3.450394F;
            // 
            // lblTreatmentDate
            // 
            this.lblTreatmentDate.ClassName = "TableHeader";
            this.lblTreatmentDate.Height = 0.2433071F;
            this.lblTreatmentDate.HyperLink = null;
            this.lblTreatmentDate.Left = 4.801709F;
            this.lblTreatmentDate.Name = "lblTreatmentDate";
            this.lblTreatmentDate.Style = "vertical-align: middle";
            this.lblTreatmentDate.Text = "Käyntipäivä";
            this.lblTreatmentDate.Top = 2.686F;
            this.lblTreatmentDate.Width = 0.8559055F;
            // 
            // line13
            // 
            this.line13.Height = 0F;
            this.line13.Left = 0.460764F;
            this.line13.LineWeight = 1F;
            this.line13.Name = "line13";
            this.line13.Top = 2.686F;
            this.line13.Width = 6.929134F;
            this.line13.X1 = 0.460764F;
            this.line13.X2 = 7.389898F;
            this.line13.Y1 = 2.686F;
            this.line13.Y2 = 2.686F;
            // 
            // imgSicknessYes
            // 
            this.imgSicknessYes.Height = 0.1736111F;
            this.imgSicknessYes.HyperLink = null;
            this.imgSicknessYes.ImageData = ((System.IO.Stream)(resources.GetObject("imgSicknessYes.ImageData")));
            this.imgSicknessYes.Left = 1.606827F;
            this.imgSicknessYes.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.imgSicknessYes.LineWeight = 1F;
            this.imgSicknessYes.Name = "imgSicknessYes";
            this.imgSicknessYes.Top = 2.093614F;
            this.imgSicknessYes.Visible = false;
            this.imgSicknessYes.Width = 0.1736111F;
            // 
            // shape1
            // 
            this.shape1.Height = 0.1574803F;
            this.shape1.Left = 1.602496F;
            this.shape1.Name = "shape1";
            this.shape1.RoundingRadius = 0F;
            this.shape1.Top = 2.093614F;
            this.shape1.Width = 0.1574803F;
            // 
            // imgVeteranYes
            // 
            this.imgVeteranYes.Height = 0.1736111F;
            this.imgVeteranYes.HyperLink = null;
            this.imgVeteranYes.ImageData = ((System.IO.Stream)(resources.GetObject("imgVeteranYes.ImageData")));
            this.imgVeteranYes.Left = 3.925331F;
            this.imgVeteranYes.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.imgVeteranYes.LineWeight = 1F;
            this.imgVeteranYes.Name = "imgVeteranYes";
            this.imgVeteranYes.Top = 2.093614F;
            this.imgVeteranYes.Visible = false;
            this.imgVeteranYes.Width = 0.1736111F;
            // 
            // txtSSN1
            // 
            this.txtSSN1.Height = 0.2F;
            this.txtSSN1.Left = 5.939898F;
            this.txtSSN1.Name = "txtSSN1";
            this.txtSSN1.Text = null;
            this.txtSSN1.Top = 1.814874F;
            this.txtSSN1.Width = 1.429528F;
            // 
            // lblItIsAQuestionAbout
            // 
            this.lblItIsAQuestionAbout.Height = 0.3149604F;
            this.lblItIsAQuestionAbout.HyperLink = null;
            this.lblItIsAQuestionAbout.Left = 0.460764F;
            this.lblItIsAQuestionAbout.Name = "lblItIsAQuestionAbout";
            this.lblItIsAQuestionAbout.Style = "vertical-align: middle";
            this.lblItIsAQuestionAbout.Text = "Kysymyksessä on";
            this.lblItIsAQuestionAbout.Top = 2.014874F;
            this.lblItIsAQuestionAbout.Width = 1.141732F;
            // 
            // line4
            // 
            this.line4.Height = 0.2740159F;
            this.line4.Left = 5.657614F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 2.686F;
            this.line4.Width = 0F;
            this.line4.X1 = 5.657614F;
            this.line4.X2 = 5.657614F;
            this.line4.Y1 = 2.686F;
            this.line4.Y2 = 2.960016F;
            // 
            // line10
            // 
            this.line10.Height = 0.2740159F;
            this.line10.Left = 6.523756F;
            this.line10.LineWeight = 1F;
            this.line10.Name = "line10";
            this.line10.Top = 2.686F;
            this.line10.Width = 0F;
            this.line10.X1 = 6.523756F;
            this.line10.X2 = 6.523756F;
            this.line10.Y1 = 2.686F;
            this.line10.Y2 = 2.960016F;
            // 
            // line11
            // 
            this.line11.Height = 0.2740159F;
            this.line11.Left = 4.791473F;
            this.line11.LineWeight = 1F;
            this.line11.Name = "line11";
            this.line11.Top = 2.686F;
            this.line11.Width = 0F;
            this.line11.X1 = 4.791473F;
            this.line11.X2 = 4.791473F;
            this.line11.Y1 = 2.686F;
            this.line11.Y2 = 2.960016F;
            // 
            // txtTreatmentCode
            // 
            this.txtTreatmentCode.ClassName = "TableHeader";
            this.txtTreatmentCode.Height = 0.2433071F;
            this.txtTreatmentCode.Left = 0.4710003F;
            this.txtTreatmentCode.Name = "txtTreatmentCode";
            this.txtTreatmentCode.Style = "vertical-align: middle";
            this.txtTreatmentCode.Text = "Koodi";
            this.txtTreatmentCode.Top = 2.686F;
            this.txtTreatmentCode.Width = 0.6334646F;
            // 
            // line12
            // 
            this.line12.Height = 0.2740159F;
            this.line12.Left = 1.208796F;
            this.line12.LineWeight = 1F;
            this.line12.Name = "line12";
            this.line12.Top = 2.686F;
            this.line12.Width = 0F;
            this.line12.X1 = 1.208796F;
            this.line12.X2 = 1.208796F;
            this.line12.Y1 = 2.686F;
            this.line12.Y2 = 2.960016F;
            // 
            // lblPatientName
            // 
            this.lblPatientName.Height = 0.2F;
            this.lblPatientName.HyperLink = null;
            this.lblPatientName.Left = 0.4710003F;
            this.lblPatientName.Name = "lblPatientName";
            this.lblPatientName.Style = "";
            this.lblPatientName.Text = "Potilaan nimi";
            this.lblPatientName.Top = 1.699914F;
            this.lblPatientName.Width = 1F;
            // 
            // lblFillInWhenApplying
            // 
            this.lblFillInWhenApplying.Height = 0.2F;
            this.lblFillInWhenApplying.HyperLink = null;
            this.lblFillInWhenApplying.Left = 0.4710003F;
            this.lblFillInWhenApplying.Name = "lblFillInWhenApplying";
            this.lblFillInWhenApplying.Style = "";
            this.lblFillInWhenApplying.Text = "*) Täytä suorakorvausmenettelyssä.";
            this.lblFillInWhenApplying.Top = 1.499913F;
            this.lblFillInWhenApplying.Width = 5.468898F;
            // 
            // labelHeader
            // 
            this.labelHeader.ClassName = "Heading3";
            this.labelHeader.Height = 0.3988189F;
            this.labelHeader.HyperLink = null;
            this.labelHeader.Left = 3.728481F;
            this.labelHeader.MultiLine = false;
            this.labelHeader.Name = "labelHeader";
            this.labelHeader.Style = "font-size: 12pt; white-space: nowrap; ddo-char-set: 1";
            this.labelHeader.Text = "Tutkimus- tai hoitomääräys";
            this.labelHeader.Top = 0.6762916F;
            this.labelHeader.Width = 3.211417F;
            // 
            // lblSickness
            // 
            this.lblSickness.Height = 0.3149604F;
            this.lblSickness.HyperLink = null;
            this.lblSickness.Left = 1.838717F;
            this.lblSickness.Name = "lblSickness";
            this.lblSickness.Style = "vertical-align: middle";
            this.lblSickness.Text = "sairaus, raskaus tai synnytys";
            this.lblSickness.Top = 2.014874F;
            this.lblSickness.Width = 1.889764F;
            // 
            // lblVeteran
            // 
            this.lblVeteran.Height = 0.3149604F;
            this.lblVeteran.HyperLink = null;
            this.lblVeteran.Left = 4.122181F;
            this.lblVeteran.Name = "lblVeteran";
            this.lblVeteran.Style = "font-weight: normal; white-space: nowrap; ddo-char-set: 1";
            this.lblVeteran.Text = "rintamaveteraanin tai miinanraivaajan \r\nkokoproteesihoito erikoishammasteknikolla";
            this.lblVeteran.Top = 2.014874F;
            this.lblVeteran.Width = 3.481103F;
            // 
            // lblSSN
            // 
            this.lblSSN.Height = 0.2F;
            this.lblSSN.HyperLink = null;
            this.lblSSN.Left = 5.939898F;
            this.lblSSN.Name = "lblSSN";
            this.lblSSN.Style = "";
            this.lblSSN.Text = "Henkilötunnus";
            this.lblSSN.Top = 1.699914F;
            this.lblSSN.Width = 1F;
            // 
            // line21
            // 
            this.line21.Height = 0F;
            this.line21.Left = 0.460764F;
            this.line21.LineWeight = 3F;
            this.line21.Name = "line21";
            this.line21.Top = 1.699914F;
            this.line21.Width = 6.929134F;
            this.line21.X1 = 0.460764F;
            this.line21.X2 = 7.389898F;
            this.line21.Y1 = 1.699914F;
            this.line21.Y2 = 1.699914F;
            // 
            // line5
            // 
            this.line5.Height = 0F;
            this.line5.Left = 0.460764F;
            this.line5.LineWeight = 3F;
            this.line5.Name = "line5";
            this.line5.Top = 2.329835F;
            this.line5.Width = 6.929134F;
            this.line5.X1 = 0.460764F;
            this.line5.X2 = 7.389898F;
            this.line5.Y1 = 2.329835F;
            this.line5.Y2 = 2.329835F;
            // 
            // lblRecommendedTreatments
            // 
            this.lblRecommendedTreatments.Height = 0.18F;
            this.lblRecommendedTreatments.HyperLink = null;
            this.lblRecommendedTreatments.Left = 0.460764F;
            this.lblRecommendedTreatments.Name = "lblRecommendedTreatments";
            this.lblRecommendedTreatments.Style = "font-weight: bold; white-space: nowrap";
            this.lblRecommendedTreatments.Text = "Lääkärin tai hammaslääkärin määräämät tutkimukset tai hoitotoimenpiteet";
            this.lblRecommendedTreatments.Top = 2.329835F;
            this.lblRecommendedTreatments.Width = 6.748819F;
            // 
            // shape2
            // 
            this.shape2.Height = 0.1574803F;
            this.shape2.Left = 3.925331F;
            this.shape2.Name = "shape2";
            this.shape2.RoundingRadius = 0F;
            this.shape2.Top = 2.093614F;
            this.shape2.Width = 0.1574803F;
            // 
            // txtPatientName
            // 
            this.txtPatientName.Height = 0.2F;
            this.txtPatientName.Left = 0.460764F;
            this.txtPatientName.Name = "txtPatientName";
            this.txtPatientName.Text = null;
            this.txtPatientName.Top = 1.814874F;
            this.txtPatientName.Width = 5.479134F;
            // 
            // line6
            // 
            this.line6.Height = 0F;
            this.line6.Left = 0.460764F;
            this.line6.LineWeight = 1F;
            this.line6.Name = "line6";
            this.line6.Top = 2.014874F;
            this.line6.Width = 6.929134F;
            this.line6.X1 = 0.460764F;
            this.line6.X2 = 7.389898F;
            this.line6.Y1 = 2.014874F;
            this.line6.Y2 = 2.014874F;
            // 
            // lblReimbursementTableHeader
            // 
            this.lblReimbursementTableHeader.ClassName = "TableHeader";
            this.lblReimbursementTableHeader.Height = 0.2952755F;
            this.lblReimbursementTableHeader.HyperLink = null;
            this.lblReimbursementTableHeader.Left = 6.523756F;
            this.lblReimbursementTableHeader.Name = "lblReimbursementTableHeader";
            this.lblReimbursementTableHeader.Style = "font-family: Arial Narrow; font-size: 8pt; font-weight: bold; text-justify: auto; vertical-align: middle; ddo-char-set: 1";
            this.lblReimbursementTableHeader.Text = "Korvaus *)";
            this.lblReimbursementTableHeader.Top = 2.660016F;
            this.lblReimbursementTableHeader.Width = 0.854331F;
            // 
            // lblCost
            // 
            this.lblCost.ClassName = "TableHeader";
            this.lblCost.Height = 0.2433071F;
            this.lblCost.HyperLink = null;
            this.lblCost.Left = 5.667851F;
            this.lblCost.Name = "lblCost";
            this.lblCost.Style = "vertical-align: middle";
            this.lblCost.Text = "Kustannus";
            this.lblCost.Top = 2.686F;
            this.lblCost.Width = 0.8456693F;
            // 
            // lblRecommendedTreatmentsInfo
            // 
            this.lblRecommendedTreatmentsInfo.Height = 0.18F;
            this.lblRecommendedTreatmentsInfo.HyperLink = null;
            this.lblRecommendedTreatmentsInfo.Left = 0.460764F;
            this.lblRecommendedTreatmentsInfo.Name = "lblRecommendedTreatmentsInfo";
            this.lblRecommendedTreatmentsInfo.Style = "white-space: nowrap";
            this.lblRecommendedTreatmentsInfo.Text = "Merkitse taksan mukainen koodi. Ilmoita sarjahoidoissa hoitokertojen määrä, enintään 15 kertaa.";
            this.lblRecommendedTreatmentsInfo.Top = 2.497F;
            this.lblRecommendedTreatmentsInfo.Width = 6.748818F;
            // 
            // groupFooter1
            // 
            this.groupFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.imgWithinPublicHealthcare,
            this.shape6,
            this.imgWithinPrivateHealthcare,
            this.shape5,
            this.lblPrescriptionGiven,
            this.lblSignatureOfDentistDescription,
            this.lblMoreInformation,
            this.line17,
            this.txtAnalyzingUnit,
            this.txtReimbursementBase,
            this.txtTotalCost,
            this.txtPatientAmount,
            this.lblAnalyzingUnitDescription,
            this.txtSignatureOfSampleTaker,
            this.txtSignatureOfDentist,
            this.lblSignatureOfSampleTakerDescription,
            this.lblReimbursementBase,
            this.lblExcess,
            this.lblTotalCost,
            this.line14,
            this.line15,
            this.line16,
            this.line18,
            this.lblFormLabelPageOne,
            this.lblPageNumber,
            this.lblAnalyzingUnit,
            this.line38,
            this.line39,
            this.lblSignatureOfDentist,
            this.line40,
            this.lblWithinPrivateHealthcare,
            this.lblWithinPublicHealthcare,
            this.lblSignatureOfSampleTaker,
            this.line19,
            this.barcode1});
            this.groupFooter1.Height = 3.386F;
            this.groupFooter1.Name = "groupFooter1";
            // 
            // imgWithinPublicHealthcare
            // 
            this.imgWithinPublicHealthcare.Height = 0.1736111F;
            this.imgWithinPublicHealthcare.HyperLink = null;
            this.imgWithinPublicHealthcare.ImageData = ((System.IO.Stream)(resources.GetObject("imgWithinPublicHealthcare.ImageData")));
            this.imgWithinPublicHealthcare.Left = 5.707F;
            this.imgWithinPublicHealthcare.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.imgWithinPublicHealthcare.LineWeight = 1F;
            this.imgWithinPublicHealthcare.Name = "imgWithinPublicHealthcare";
            this.imgWithinPublicHealthcare.Top = 1.41F;
            this.imgWithinPublicHealthcare.Visible = false;
            this.imgWithinPublicHealthcare.Width = 0.1736111F;
            // 
            // shape6
            // 
            this.shape6.Height = 0.1574803F;
            this.shape6.Left = 5.712F;
            this.shape6.Name = "shape6";
            this.shape6.RoundingRadius = 0F;
            this.shape6.Top = 1.42F;
            this.shape6.Width = 0.1574803F;
            // 
            // imgWithinPrivateHealthcare
            // 
            this.imgWithinPrivateHealthcare.Height = 0.1736111F;
            this.imgWithinPrivateHealthcare.HyperLink = null;
            this.imgWithinPrivateHealthcare.ImageData = ((System.IO.Stream)(resources.GetObject("imgWithinPrivateHealthcare.ImageData")));
            this.imgWithinPrivateHealthcare.Left = 5.71F;
            this.imgWithinPrivateHealthcare.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.imgWithinPrivateHealthcare.LineWeight = 1F;
            this.imgWithinPrivateHealthcare.Name = "imgWithinPrivateHealthcare";
            this.imgWithinPrivateHealthcare.Top = 1.257F;
            this.imgWithinPrivateHealthcare.Visible = false;
            this.imgWithinPrivateHealthcare.Width = 0.1736111F;
            // 
            // shape5
            // 
            this.shape5.Height = 0.1574803F;
            this.shape5.Left = 5.713F;
            this.shape5.Name = "shape5";
            this.shape5.RoundingRadius = 0F;
            this.shape5.Top = 1.265F;
            this.shape5.Width = 0.1574803F;
            // 
            // lblPrescriptionGiven
            // 
            this.lblPrescriptionGiven.Height = 0.2728347F;
            this.lblPrescriptionGiven.HyperLink = null;
            this.lblPrescriptionGiven.Left = 5.691F;
            this.lblPrescriptionGiven.Name = "lblPrescriptionGiven";
            this.lblPrescriptionGiven.Style = "";
            this.lblPrescriptionGiven.Text = "Lääkärin tai hammaslääkärin toimipaikka määräystä kirjoitettaessa";
            this.lblPrescriptionGiven.Top = 0.9450001F;
            this.lblPrescriptionGiven.Width = 1.689F;
            // 
            // lblSignatureOfDentistDescription
            // 
            this.lblSignatureOfDentistDescription.Height = 0.337F;
            this.lblSignatureOfDentistDescription.HyperLink = null;
            this.lblSignatureOfDentistDescription.Left = 1.336F;
            this.lblSignatureOfDentistDescription.Name = "lblSignatureOfDentistDescription";
            this.lblSignatureOfDentistDescription.Style = "";
            this.lblSignatureOfDentistDescription.Text = "Paikka ja aika. Tutkimuksen tai hoidon määränneen lääkärin tai hammaslääkärin allekirjoitus ja leima tai nimen selvennys ja yksilöintitunnus sekä puhelinnumero";
            this.lblSignatureOfDentistDescription.Top = 0.9400001F;
            this.lblSignatureOfDentistDescription.Width = 4.332F;
            // 
            // lblMoreInformation
            // 
            this.lblMoreInformation.Height = 0.384F;
            this.lblMoreInformation.HyperLink = null;
            this.lblMoreInformation.Left = 0.471F;
            this.lblMoreInformation.Name = "lblMoreInformation";
            this.lblMoreInformation.Style = "font-weight: bold";
            this.lblMoreInformation.Text = "Lisätietoja";
            this.lblMoreInformation.Top = 0.41F;
            this.lblMoreInformation.Width = 0.84F;
            // 
            // line17
            // 
            this.line17.Height = 0F;
            this.line17.Left = 0.471F;
            this.line17.LineWeight = 1F;
            this.line17.Name = "line17";
            this.line17.Top = 0.9452279F;
            this.line17.Width = 6.929134F;
            this.line17.X1 = 0.471F;
            this.line17.X2 = 7.400134F;
            this.line17.Y1 = 0.9452279F;
            this.line17.Y2 = 0.9452279F;
            // 
            // txtAnalyzingUnit
            // 
            this.txtAnalyzingUnit.Height = 0.214F;
            this.txtAnalyzingUnit.Left = 1.336F;
            this.txtAnalyzingUnit.Name = "txtAnalyzingUnit";
            this.txtAnalyzingUnit.Text = null;
            this.txtAnalyzingUnit.Top = 0.18F;
            this.txtAnalyzingUnit.Width = 4.312F;
            // 
            // txtReimbursementBase
            // 
            this.txtReimbursementBase.Height = 0.2F;
            this.txtReimbursementBase.Left = 6.561F;
            this.txtReimbursementBase.Name = "txtReimbursementBase";
            this.txtReimbursementBase.Text = null;
            this.txtReimbursementBase.Top = 0.2728346F;
            this.txtReimbursementBase.Width = 0.84F;
            // 
            // txtTotalCost
            // 
            this.txtTotalCost.Height = 0.2F;
            this.txtTotalCost.Left = 5.691F;
            this.txtTotalCost.Name = "txtTotalCost";
            this.txtTotalCost.Text = null;
            this.txtTotalCost.Top = 0.272441F;
            this.txtTotalCost.Width = 0.8430004F;
            // 
            // txtPatientAmount
            // 
            this.txtPatientAmount.Height = 0.2F;
            this.txtPatientAmount.Left = 5.691F;
            this.txtPatientAmount.Name = "txtPatientAmount";
            this.txtPatientAmount.Text = null;
            this.txtPatientAmount.Top = 0.7397637F;
            this.txtPatientAmount.Width = 0.8430005F;
            // 
            // lblAnalyzingUnitDescription
            // 
            this.lblAnalyzingUnitDescription.Height = 0.18F;
            this.lblAnalyzingUnitDescription.HyperLink = null;
            this.lblAnalyzingUnitDescription.Left = 1.336F;
            this.lblAnalyzingUnitDescription.Name = "lblAnalyzingUnitDescription";
            this.lblAnalyzingUnitDescription.Style = "";
            this.lblAnalyzingUnitDescription.Text = "Tutkivan yksikön nimi, kun näyte on lähetetty muualle tutkittavaksi";
            this.lblAnalyzingUnitDescription.Top = 0F;
            this.lblAnalyzingUnitDescription.Width = 4.312F;
            // 
            // txtSignatureOfSampleTaker
            // 
            this.txtSignatureOfSampleTaker.Height = 0.4290001F;
            this.txtSignatureOfSampleTaker.Left = 1.336F;
            this.txtSignatureOfSampleTaker.Name = "txtSignatureOfSampleTaker";
            this.txtSignatureOfSampleTaker.Style = "vertical-align: bottom";
            this.txtSignatureOfSampleTaker.Text = null;
            this.txtSignatureOfSampleTaker.Top = 2.144F;
            this.txtSignatureOfSampleTaker.Width = 6.03F;
            // 
            // txtSignatureOfDentist
            // 
            this.txtSignatureOfDentist.Height = 0.47F;
            this.txtSignatureOfDentist.Left = 1.336F;
            this.txtSignatureOfDentist.Name = "txtSignatureOfDentist";
            this.txtSignatureOfDentist.Style = "vertical-align: bottom";
            this.txtSignatureOfDentist.Text = null;
            this.txtSignatureOfDentist.Top = 1.277F;
            this.txtSignatureOfDentist.Width = 4.332F;
            // 
            // lblSignatureOfSampleTakerDescription
            // 
            this.lblSignatureOfSampleTakerDescription.Height = 0.3040001F;
            this.lblSignatureOfSampleTakerDescription.HyperLink = null;
            this.lblSignatureOfSampleTakerDescription.Left = 1.336F;
            this.lblSignatureOfSampleTakerDescription.Name = "lblSignatureOfSampleTakerDescription";
            this.lblSignatureOfSampleTakerDescription.Style = "";
            this.lblSignatureOfSampleTakerDescription.Text = "Paikka ja aika. Näytteen ottaneen, tutkimuksen tehneen tai hoidon antaneen henkilön nimi ja rekisteröintinumero; palvelujen tuottajan nimi tai leima ja allekirjoitus";
            this.lblSignatureOfSampleTakerDescription.Top = 1.84F;
            this.lblSignatureOfSampleTakerDescription.Width = 6.03F;
            // 
            // lblReimbursementBase
            // 
            this.lblReimbursementBase.Height = 0.2728347F;
            this.lblReimbursementBase.HyperLink = null;
            this.lblReimbursementBase.Left = 6.56F;
            this.lblReimbursementBase.Name = "lblReimbursementBase";
            this.lblReimbursementBase.Style = "";
            this.lblReimbursementBase.Text = "Korvaukset\r\nyhteensä *)";
            this.lblReimbursementBase.Top = 0F;
            this.lblReimbursementBase.Width = 0.84F;
            // 
            // lblExcess
            // 
            this.lblExcess.Height = 0.2728347F;
            this.lblExcess.HyperLink = null;
            this.lblExcess.Left = 5.691F;
            this.lblExcess.Name = "lblExcess";
            this.lblExcess.Style = "";
            this.lblExcess.Text = "Omavastuu-\r\nosuus *)";
            this.lblExcess.Top = 0.4724408F;
            this.lblExcess.Width = 0.8430004F;
            // 
            // lblTotalCost
            // 
            this.lblTotalCost.Height = 0.2728347F;
            this.lblTotalCost.HyperLink = null;
            this.lblTotalCost.Left = 5.691F;
            this.lblTotalCost.Name = "lblTotalCost";
            this.lblTotalCost.Style = "";
            this.lblTotalCost.Text = "Kustannukset\r\nyhteensä";
            this.lblTotalCost.Top = 0F;
            this.lblTotalCost.Width = 0.8430004F;
            // 
            // line14
            // 
            this.line14.Height = 0.9448818F;
            this.line14.Left = 5.66785F;
            this.line14.LineWeight = 2F;
            this.line14.Name = "line14";
            this.line14.Top = 0.0003461242F;
            this.line14.Width = 0F;
            this.line14.X1 = 5.66785F;
            this.line14.X2 = 5.66785F;
            this.line14.Y1 = 0.0003461242F;
            this.line14.Y2 = 0.9452279F;
            // 
            // line15
            // 
            this.line15.Height = 0F;
            this.line15.Left = 5.667621F;
            this.line15.LineWeight = 2F;
            this.line15.Name = "line15";
            this.line15.Top = 0.4724408F;
            this.line15.Width = 1.732284F;
            this.line15.X1 = 5.667621F;
            this.line15.X2 = 7.399905F;
            this.line15.Y1 = 0.4724408F;
            this.line15.Y2 = 0.4724408F;
            // 
            // line16
            // 
            this.line16.Height = 0F;
            this.line16.Left = 5.66785F;
            this.line16.LineWeight = 2F;
            this.line16.Name = "line16";
            this.line16.Top = 0.9452279F;
            this.line16.Width = 1.732284F;
            this.line16.X1 = 5.66785F;
            this.line16.X2 = 7.400134F;
            this.line16.Y1 = 0.9452279F;
            this.line16.Y2 = 0.9452279F;
            // 
            // line18
            // 
            this.line18.Height = 0.473F;
            this.line18.Left = 6.533765F;
            this.line18.LineWeight = 2F;
            this.line18.Name = "line18";
            this.line18.Top = 0F;
            this.line18.Width = 0.0002350807F;
            this.line18.X1 = 6.533765F;
            this.line18.X2 = 6.534F;
            this.line18.Y1 = 0F;
            this.line18.Y2 = 0.473F;
            // 
            // lblFormLabelPageOne
            // 
            this.lblFormLabelPageOne.Height = 0.2F;
            this.lblFormLabelPageOne.HyperLink = null;
            this.lblFormLabelPageOne.Left = 0.471F;
            this.lblFormLabelPageOne.Name = "lblFormLabelPageOne";
            this.lblFormLabelPageOne.Style = "";
            this.lblFormLabelPageOne.Text = "SV 3 10.15 Kelan hyväksymä lomake 1865";
            this.lblFormLabelPageOne.Top = 2.647F;
            this.lblFormLabelPageOne.Width = 3.917F;
            // 
            // lblPageNumber
            // 
            this.lblPageNumber.Height = 0.2F;
            this.lblPageNumber.HyperLink = null;
            this.lblPageNumber.Left = 5.648F;
            this.lblPageNumber.Name = "lblPageNumber";
            this.lblPageNumber.Style = "font-weight: bold; text-align: right";
            this.lblPageNumber.Text = "Sivu 1 (1)";
            this.lblPageNumber.Top = 2.647F;
            this.lblPageNumber.Width = 1.71181F;
            // 
            // lblAnalyzingUnit
            // 
            this.lblAnalyzingUnit.Height = 0.384F;
            this.lblAnalyzingUnit.HyperLink = null;
            this.lblAnalyzingUnit.Left = 0.471F;
            this.lblAnalyzingUnit.Name = "lblAnalyzingUnit";
            this.lblAnalyzingUnit.Style = "font-weight: bold";
            this.lblAnalyzingUnit.Text = "Tutkivan\r\nyksikön nimi";
            this.lblAnalyzingUnit.Top = 0.01F;
            this.lblAnalyzingUnit.Width = 0.84F;
            // 
            // line38
            // 
            this.line38.Height = 0F;
            this.line38.Left = 0.471F;
            this.line38.LineWeight = 1F;
            this.line38.Name = "line38";
            this.line38.Top = 0.394F;
            this.line38.Width = 5.197F;
            this.line38.X1 = 0.471F;
            this.line38.X2 = 5.668F;
            this.line38.Y1 = 0.394F;
            this.line38.Y2 = 0.394F;
            // 
            // line39
            // 
            this.line39.Height = 0F;
            this.line39.Left = 0.471F;
            this.line39.LineWeight = 2F;
            this.line39.Name = "line39";
            this.line39.Top = 0F;
            this.line39.Width = 6.929134F;
            this.line39.X1 = 0.471F;
            this.line39.X2 = 7.400134F;
            this.line39.Y1 = 0F;
            this.line39.Y2 = 0F;
            // 
            // lblSignatureOfDentist
            // 
            this.lblSignatureOfDentist.Height = 0.866F;
            this.lblSignatureOfDentist.HyperLink = null;
            this.lblSignatureOfDentist.Left = 0.471F;
            this.lblSignatureOfDentist.Name = "lblSignatureOfDentist";
            this.lblSignatureOfDentist.Style = "font-weight: bold";
            this.lblSignatureOfDentist.Text = "Tutkimuksen tai\r\nhoidon\r\nmääränneen\r\nlääkärin tai\r\nhammaslääkärin\r\nallekirjoitus";
            this.lblSignatureOfDentist.Top = 0.95F;
            this.lblSignatureOfDentist.Width = 0.84F;
            // 
            // line40
            // 
            this.line40.Height = 0F;
            this.line40.Left = 0.471F;
            this.line40.LineWeight = 1F;
            this.line40.Name = "line40";
            this.line40.Top = 1.836F;
            this.line40.Width = 6.929134F;
            this.line40.X1 = 0.471F;
            this.line40.X2 = 7.400134F;
            this.line40.Y1 = 1.836F;
            this.line40.Y2 = 1.836F;
            // 
            // lblWithinPrivateHealthcare
            // 
            this.lblWithinPrivateHealthcare.Height = 0.18F;
            this.lblWithinPrivateHealthcare.HyperLink = null;
            this.lblWithinPrivateHealthcare.Left = 5.921F;
            this.lblWithinPrivateHealthcare.Name = "lblWithinPrivateHealthcare";
            this.lblWithinPrivateHealthcare.Style = "";
            this.lblWithinPrivateHealthcare.Text = "Yksityinen terveydenhuolto";
            this.lblWithinPrivateHealthcare.Top = 1.265F;
            this.lblWithinPrivateHealthcare.Width = 1.459F;
            // 
            // lblWithinPublicHealthcare
            // 
            this.lblWithinPublicHealthcare.Height = 0.284F;
            this.lblWithinPublicHealthcare.HyperLink = null;
            this.lblWithinPublicHealthcare.Left = 5.921F;
            this.lblWithinPublicHealthcare.Name = "lblWithinPublicHealthcare";
            this.lblWithinPublicHealthcare.Style = "";
            this.lblWithinPublicHealthcare.Text = "Julkinen terveydenhuolto";
            this.lblWithinPublicHealthcare.Top = 1.421F;
            this.lblWithinPublicHealthcare.Width = 1.459F;
            // 
            // lblSignatureOfSampleTaker
            // 
            this.lblSignatureOfSampleTaker.Height = 0.8F;
            this.lblSignatureOfSampleTaker.HyperLink = null;
            this.lblSignatureOfSampleTaker.Left = 0.471F;
            this.lblSignatureOfSampleTaker.Name = "lblSignatureOfSampleTaker";
            this.lblSignatureOfSampleTaker.Style = "font-size: 8pt; font-weight: bold";
            this.lblSignatureOfSampleTaker.Text = "Näytteen \r\nottaneen, \r\ntutkimuksen \r\ntehneen tai hoidon \r\nantaneen henkilön \r\nallekirjoitus";
            this.lblSignatureOfSampleTaker.Top = 1.84F;
            this.lblSignatureOfSampleTaker.Width = 0.84F;
            // 
            // line19
            // 
            this.line19.Height = 0F;
            this.line19.Left = 0.471F;
            this.line19.LineWeight = 2F;
            this.line19.Name = "line19";
            this.line19.Top = 2.647F;
            this.line19.Width = 6.929134F;
            this.line19.X1 = 0.471F;
            this.line19.X2 = 7.400134F;
            this.line19.Y1 = 2.647F;
            this.line19.Y2 = 2.647F;
            // 
            // barcode1
            // 
            this.barcode1.Direction = DataDynamics.ActiveReports.BarCodeDirection.BottomToTop;
            this.barcode1.Font = new System.Drawing.Font("Courier New", 8F);
            this.barcode1.Height = 2.3333F;
            this.barcode1.Left = 0F;
            this.barcode1.Name = "barcode1";
            this.barcode1.Style = DataDynamics.ActiveReports.BarCodeStyle.Code_128_A;
            this.barcode1.Text = "SV 3 SIVU 1";
            this.barcode1.Top = 0.56F;
            this.barcode1.Width = 0.3937F;
            // 
            // reportHeader1
            // 
            this.reportHeader1.Height = 0F;
            this.reportHeader1.Name = "reportHeader1";
            // 
            // reportFooter1
            // 
            this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.subReport1});
            this.reportFooter1.Height = 1F;
            this.reportFooter1.Name = "reportFooter1";
            // 
            // subReport1
            // 
            this.subReport1.CloseBorder = false;
            this.subReport1.Height = 0.25F;
            this.subReport1.Left = 0F;
            this.subReport1.Name = "subReport1";
            this.subReport1.Report = null;
            this.subReport1.ReportName = "subReport1";
            this.subReport1.Top = 0F;
            this.subReport1.Visible = false;
            this.subReport1.Width = 7.603F;
            // 
            // rptFiSV3_1015
            // 
            this.MasterReport = false;
            this.MaxPages = 2L;
            this.PageSettings.Margins.Bottom = 0F;
            this.PageSettings.Margins.Left = 0.8858268F;
            this.PageSettings.Margins.Right = 0.3937008F;
            this.PageSettings.Margins.Top = 0F;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 7.613567F;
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
            ((System.ComponentModel.ISupportInitialize)(this.lblRecommendedTreatmentsInfo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.imgWithinPublicHealthcare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.imgWithinPrivateHealthcare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPrescriptionGiven)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfDentistDescription)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMoreInformation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAnalyzingUnit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReimbursementBase)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTotalCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAnalyzingUnitDescription)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSignatureOfSampleTaker)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSignatureOfDentist)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfSampleTakerDescription)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblReimbursementBase)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExcess)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTotalCost)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFormLabelPageOne)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPageNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAnalyzingUnit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfDentist)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWithinPrivateHealthcare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWithinPublicHealthcare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSignatureOfSampleTaker)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
    }
}

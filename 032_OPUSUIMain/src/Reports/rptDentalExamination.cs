/*
 * Builds a single-page ActiveReports layout for a dental examination record. The page header holds
 * a picture and four blank print-info lines above a title. The detail section holds name, SSN,
 * visit date and provider fields, three bordered free-text boxes, ruled lines and four check
 * boxes. The constructor builds every control first and then swaps the designer's caption text for
 * resource strings. The class never fills the public fields, so callers must set them before the
 * report runs.
 */
namespace OPUS.UI.Main.Reports {
    
    
    /// <summary>
    /// Summary description for rptDentalExamination.
    /// </summary>
    public class rptDentalExamination : DataDynamics.ActiveReports.ActiveReport {
        
        private System.Data.DataSet _dsDataSource;        
        
		public rptDentalExamination()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
            // Must follow InitializeComponent, because the labels it writes to are only created
            // there and would still be null if it ran earlier.
            Translate();
		}

        /// <summary>
        /// Replaces each caption's designer default with its resource string, so printed captions
        /// follow the resource culture; the data text boxes are left untouched.
        /// </summary>
        private void Translate()
        {
            arlblHeader.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblHeader_Text;
            arlblName.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblName_Text;
            arlblSSN.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblSSN_Text;
            arlblDate.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblDate_Text;
            arlblProvider.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblProvider_Text;
            arlblHealthStatus.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblHealthStatus_Text;
            arlblRisk.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblRisk_Text;
            // The four numbered labels take the risk-category strings in order 1 to 4.
            arlblDiagnosis1.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblRiskCaries_Text;
            arlblDiagnosis2.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblRiskPeriodontal_Text;
            arlblDiagnosis3.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblRiskMalocclusion_Text;
            arlblDiagnosis4.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblRiskErosion_Text;
            arlblDiagnosis.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblDiagnosis_Text;
            arlblCare.Text = OPUS.UI.Main.Properties.Resources.rptDentalExamination_lblCare_Text;
        }
		
		#region ActiveReports Designer generated code
        /// <summary>
        /// InitializeComponent creates these and adds them to Sections in header, detail, footer
        /// order.
        /// </summary>
        private DataDynamics.ActiveReports.PageHeader pageHeader = null;
        private DataDynamics.ActiveReports.Detail detail = null;
        private DataDynamics.ActiveReports.PageFooter pageFooter = null;
        /// <summary>
        /// Public so a caller can fill them; nothing here sets their values, so each prints blank
        /// unless set first.
        /// </summary>
        public DataDynamics.ActiveReports.TextBox artxtName;
        public DataDynamics.ActiveReports.TextBox artxtSSN;
        public DataDynamics.ActiveReports.TextBox artxtDateOfVisit;
        public DataDynamics.ActiveReports.TextBox artxtProvider;
        public DataDynamics.ActiveReports.TextBox artxtHealthStatus;
        public DataDynamics.ActiveReports.CheckBox archkDiagnosis1;
        public DataDynamics.ActiveReports.CheckBox archkDiagnosis2;
        public DataDynamics.ActiveReports.CheckBox archkDiagnosis3;
        public DataDynamics.ActiveReports.CheckBox archkDiagnosis4;
        public DataDynamics.ActiveReports.TextBox artxtDiagnosis;
        /// <summary>
        /// These start with empty text, and pic1 starts with no image, so the header shows only the
        /// title until a caller fills them.
        /// </summary>
        public DataDynamics.ActiveReports.Label arlblPrintInfo1;
        public DataDynamics.ActiveReports.Label arlblPrintInfo3;
        public DataDynamics.ActiveReports.Label arlblPrintInfo2;
        public DataDynamics.ActiveReports.Label arlblPrintInfo4;
        public DataDynamics.ActiveReports.Picture pic1;
        public DataDynamics.ActiveReports.TextBox artxtRecommendation;

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}
		
		#region ActiveReports Designer generated code
        private DataDynamics.ActiveReports.Label arlblHeader;
        private DataDynamics.ActiveReports.Line line1;
        private DataDynamics.ActiveReports.Line line2;
        private DataDynamics.ActiveReports.Line line3;
        private DataDynamics.ActiveReports.Line line4;
        private DataDynamics.ActiveReports.Line line5;
        private DataDynamics.ActiveReports.Line line6;
        private DataDynamics.ActiveReports.Line line7;
        private DataDynamics.ActiveReports.Label arlblName;
        private DataDynamics.ActiveReports.Label arlblSSN;
        private DataDynamics.ActiveReports.Label arlblDate;
        private DataDynamics.ActiveReports.Label arlblProvider;
        private DataDynamics.ActiveReports.Label arlblHealthStatus;
        private DataDynamics.ActiveReports.Label arlblRisk;
        private DataDynamics.ActiveReports.Label arlblDiagnosis;
        private DataDynamics.ActiveReports.Label arlblCare;
        private DataDynamics.ActiveReports.Label arlblDiagnosis1;
        private DataDynamics.ActiveReports.Label arlblDiagnosis2;
        private DataDynamics.ActiveReports.Label arlblDiagnosis3;
        private DataDynamics.ActiveReports.Label arlblDiagnosis4;
        /// <summary>
        /// Units are inches and the paper is A4 (8.27 by 11.69). Width fits: left margin 0.315 plus
        /// print width 7.854 gives 8.169, under 8.27. Height allows at most one detail band per
        /// page: header 1.531 plus detail 8.156 plus footer 0.25 gives 9.938, and adding the 0.709
        /// and 0.315 margins reaches 10.962, under 11.69. BeginInit and EndInit bracket every
        /// property assignment.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptDentalExamination));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo1 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo3 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo4 = new DataDynamics.ActiveReports.Label();
            this.pic1 = new DataDynamics.ActiveReports.Picture();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.artxtDiagnosis = new DataDynamics.ActiveReports.TextBox();
            this.artxtHealthStatus = new DataDynamics.ActiveReports.TextBox();
            this.artxtRecommendation = new DataDynamics.ActiveReports.TextBox();
            this.arlblName = new DataDynamics.ActiveReports.Label();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.line6 = new DataDynamics.ActiveReports.Line();
            this.line7 = new DataDynamics.ActiveReports.Line();
            this.artxtName = new DataDynamics.ActiveReports.TextBox();
            this.artxtSSN = new DataDynamics.ActiveReports.TextBox();
            this.artxtDateOfVisit = new DataDynamics.ActiveReports.TextBox();
            this.artxtProvider = new DataDynamics.ActiveReports.TextBox();
            this.arlblSSN = new DataDynamics.ActiveReports.Label();
            this.arlblDate = new DataDynamics.ActiveReports.Label();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            this.arlblHealthStatus = new DataDynamics.ActiveReports.Label();
            this.arlblRisk = new DataDynamics.ActiveReports.Label();
            this.archkDiagnosis1 = new DataDynamics.ActiveReports.CheckBox();
            this.archkDiagnosis2 = new DataDynamics.ActiveReports.CheckBox();
            this.archkDiagnosis3 = new DataDynamics.ActiveReports.CheckBox();
            this.archkDiagnosis4 = new DataDynamics.ActiveReports.CheckBox();
            this.arlblDiagnosis = new DataDynamics.ActiveReports.Label();
            this.arlblCare = new DataDynamics.ActiveReports.Label();
            this.arlblDiagnosis1 = new DataDynamics.ActiveReports.Label();
            this.arlblDiagnosis2 = new DataDynamics.ActiveReports.Label();
            this.arlblDiagnosis3 = new DataDynamics.ActiveReports.Label();
            this.arlblDiagnosis4 = new DataDynamics.ActiveReports.Label();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDiagnosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtHealthStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtRecommendation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDateOfVisit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHealthStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.arlblPrintInfo1,
            this.arlblPrintInfo3,
            this.arlblPrintInfo2,
            this.arlblPrintInfo4,
            this.pic1});
            this.pageHeader.Height = 1.53125F;
            this.pageHeader.Name = "pageHeader";
            // 
            // arlblHeader
            // 
            this.arlblHeader.Height = 0.2708333F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 0F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "font-size: 14pt; font-weight: bold";
            this.arlblHeader.Text = "Undersökningsprotokoll";
            this.arlblHeader.Top = 1.260417F;
            this.arlblHeader.Width = 3.427083F;
            // 
            // arlblPrintInfo1
            // 
            this.arlblPrintInfo1.Height = 0.1979167F;
            this.arlblPrintInfo1.HyperLink = null;
            this.arlblPrintInfo1.Left = 0.90625F;
            this.arlblPrintInfo1.Name = "arlblPrintInfo1";
            this.arlblPrintInfo1.Style = "";
            this.arlblPrintInfo1.Text = "";
            this.arlblPrintInfo1.Top = 0.05208333F;
            this.arlblPrintInfo1.Width = 3.458333F;
            // 
            // arlblPrintInfo3
            // 
            this.arlblPrintInfo3.Height = 0.1979167F;
            this.arlblPrintInfo3.HyperLink = null;
            this.arlblPrintInfo3.Left = 0.9055118F;
            this.arlblPrintInfo3.Name = "arlblPrintInfo3";
            this.arlblPrintInfo3.Style = "";
            this.arlblPrintInfo3.Text = "";
            this.arlblPrintInfo3.Top = 0.4583333F;
            this.arlblPrintInfo3.Width = 3.458333F;
            // 
            // arlblPrintInfo2
            // 
            this.arlblPrintInfo2.Height = 0.1979167F;
            this.arlblPrintInfo2.HyperLink = null;
            this.arlblPrintInfo2.Left = 0.9055118F;
            this.arlblPrintInfo2.Name = "arlblPrintInfo2";
            this.arlblPrintInfo2.Style = "";
            this.arlblPrintInfo2.Text = "";
            this.arlblPrintInfo2.Top = 0.2708333F;
            this.arlblPrintInfo2.Width = 3.46875F;
            // 
            // arlblPrintInfo4
            // 
            this.arlblPrintInfo4.Height = 0.1979167F;
            this.arlblPrintInfo4.HyperLink = null;
            this.arlblPrintInfo4.Left = 0.90625F;
            this.arlblPrintInfo4.Name = "arlblPrintInfo4";
            this.arlblPrintInfo4.Style = "";
            this.arlblPrintInfo4.Text = "";
            this.arlblPrintInfo4.Top = 0.6458333F;
            this.arlblPrintInfo4.Width = 3.427083F;
            // 
            // pic1
            // 
            this.pic1.Height = 0.8854167F;
            this.pic1.ImageData = null;
            this.pic1.Left = 0.03125F;
            this.pic1.Name = "pic1";
            this.pic1.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.pic1.Top = 0.04166667F;
            this.pic1.Width = 0.8645833F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.artxtDiagnosis,
            this.artxtHealthStatus,
            this.artxtRecommendation,
            this.arlblName,
            this.line1,
            this.line2,
            this.line4,
            this.line5,
            this.line6,
            this.line7,
            this.artxtName,
            this.artxtSSN,
            this.artxtDateOfVisit,
            this.artxtProvider,
            this.arlblSSN,
            this.arlblDate,
            this.arlblProvider,
            this.arlblHealthStatus,
            this.arlblRisk,
            this.archkDiagnosis1,
            this.archkDiagnosis2,
            this.archkDiagnosis3,
            this.archkDiagnosis4,
            this.arlblDiagnosis,
            this.arlblCare,
            this.arlblDiagnosis1,
            this.arlblDiagnosis2,
            this.arlblDiagnosis3,
            this.arlblDiagnosis4,
            this.line3});
            this.detail.Height = 8.15625F;
            this.detail.Name = "detail";
            // 
            // artxtDiagnosis
            // 
            this.artxtDiagnosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtDiagnosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtDiagnosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtDiagnosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtDiagnosis.Height = 1.697917F;
            this.artxtDiagnosis.Left = 0.04166667F;
            this.artxtDiagnosis.Name = "artxtDiagnosis";
            this.artxtDiagnosis.Text = null;
            this.artxtDiagnosis.Top = 4.958333F;
            this.artxtDiagnosis.Width = 7.46875F;
            // 
            // artxtHealthStatus
            // 
            this.artxtHealthStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtHealthStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtHealthStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtHealthStatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtHealthStatus.Height = 1.125F;
            this.artxtHealthStatus.Left = 0.04166667F;
            this.artxtHealthStatus.Name = "artxtHealthStatus";
            this.artxtHealthStatus.Text = null;
            this.artxtHealthStatus.Top = 1.760417F;
            this.artxtHealthStatus.Width = 7.458333F;
            // 
            // artxtRecommendation
            // 
            this.artxtRecommendation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtRecommendation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtRecommendation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtRecommendation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.artxtRecommendation.Height = 1.125F;
            this.artxtRecommendation.Left = 0.04166667F;
            this.artxtRecommendation.Name = "artxtRecommendation";
            this.artxtRecommendation.Text = null;
            this.artxtRecommendation.Top = 6.947917F;
            this.artxtRecommendation.Width = 7.46875F;
            // 
            // arlblName
            // 
            this.arlblName.Height = 0.1377953F;
            this.arlblName.HyperLink = null;
            this.arlblName.Left = 0.05208333F;
            this.arlblName.Name = "arlblName";
            this.arlblName.Style = "font-size: 8pt";
            this.arlblName.Text = "Namn";
            this.arlblName.Top = 0.08333334F;
            this.arlblName.Width = 0.9270833F;
            // 
            // line1
            // 
            this.line1.Height = 0F;
            this.line1.Left = 0.03125F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 0.08333334F;
            this.line1.Width = 7.425443F;
            this.line1.X1 = 0.03125F;
            this.line1.X2 = 7.456693F;
            this.line1.Y1 = 0.08333334F;
            this.line1.Y2 = 0.08333334F;
            // 
            // line2
            // 
            this.line2.Height = 1.181103F;
            this.line2.Left = 0.01829068F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 0.07874016F;
            this.line2.Width = 0F;
            this.line2.X1 = 0.01829068F;
            this.line2.X2 = 0.01829068F;
            this.line2.Y1 = 1.259843F;
            this.line2.Y2 = 0.07874016F;
            // 
            // line4
            // 
            this.line4.Height = 0F;
            this.line4.Left = 0.03125F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 0.46875F;
            this.line4.Width = 7.425443F;
            this.line4.X1 = 0.03125F;
            this.line4.X2 = 7.456693F;
            this.line4.Y1 = 0.46875F;
            this.line4.Y2 = 0.46875F;
            // 
            // line5
            // 
            this.line5.Height = 0F;
            this.line5.Left = 0.03125F;
            this.line5.LineWeight = 1F;
            this.line5.Name = "line5";
            this.line5.Top = 0.8645833F;
            this.line5.Width = 7.425443F;
            this.line5.X1 = 0.03125F;
            this.line5.X2 = 7.456693F;
            this.line5.Y1 = 0.8645833F;
            this.line5.Y2 = 0.8645833F;
            // 
            // line6
            // 
            this.line6.Height = 0F;
            this.line6.Left = 0.03125F;
            this.line6.LineWeight = 1F;
            this.line6.Name = "line6";
            this.line6.Top = 1.260417F;
            this.line6.Width = 7.425443F;
            this.line6.X1 = 0.03125F;
            this.line6.X2 = 7.456693F;
            this.line6.Y1 = 1.260417F;
            this.line6.Y2 = 1.260417F;
            // 
            // line7
            // 
            this.line7.Height = 0.7834645F;
            this.line7.Left = 3.497458F;
            this.line7.LineWeight = 1F;
            this.line7.Name = "line7";
            this.line7.Top = 0.08267716F;
            this.line7.Width = 0F;
            this.line7.X1 = 3.497458F;
            this.line7.X2 = 3.497458F;
            this.line7.Y1 = 0.8661417F;
            this.line7.Y2 = 0.08267716F;
            // 
            // artxtName
            // 
            this.artxtName.Height = 0.1979167F;
            this.artxtName.Left = 0.04166667F;
            this.artxtName.Name = "artxtName";
            this.artxtName.Text = null;
            this.artxtName.Top = 0.25F;
            this.artxtName.Width = 3.447917F;
            // 
            // artxtSSN
            // 
            this.artxtSSN.Height = 0.1979167F;
            this.artxtSSN.Left = 3.53125F;
            this.artxtSSN.Name = "artxtSSN";
            this.artxtSSN.Text = null;
            this.artxtSSN.Top = 0.25F;
            this.artxtSSN.Width = 3.9375F;
            // 
            // artxtDateOfVisit
            // 
            this.artxtDateOfVisit.Height = 0.1979167F;
            this.artxtDateOfVisit.Left = 0.04166667F;
            this.artxtDateOfVisit.Name = "artxtDateOfVisit";
            this.artxtDateOfVisit.Text = null;
            this.artxtDateOfVisit.Top = 0.6354167F;
            this.artxtDateOfVisit.Width = 3.4375F;
            // 
            // artxtProvider
            // 
            this.artxtProvider.Height = 0.1979167F;
            this.artxtProvider.Left = 0.04166667F;
            this.artxtProvider.Name = "artxtProvider";
            this.artxtProvider.Text = null;
            this.artxtProvider.Top = 1.041667F;
            this.artxtProvider.Width = 7.416667F;
            // 
            // arlblSSN
            // 
            this.arlblSSN.Height = 0.1377953F;
            this.arlblSSN.HyperLink = null;
            this.arlblSSN.Left = 3.520833F;
            this.arlblSSN.Name = "arlblSSN";
            this.arlblSSN.Style = "font-size: 8pt";
            this.arlblSSN.Text = "Personnummer";
            this.arlblSSN.Top = 0.09375F;
            this.arlblSSN.Width = 1.65625F;
            // 
            // arlblDate
            // 
            this.arlblDate.Height = 0.1377953F;
            this.arlblDate.HyperLink = null;
            this.arlblDate.Left = 0.05208333F;
            this.arlblDate.Name = "arlblDate";
            this.arlblDate.Style = "font-size: 8pt";
            this.arlblDate.Text = "Besöksdatum";
            this.arlblDate.Top = 0.4791667F;
            this.arlblDate.Width = 2.072917F;
            // 
            // arlblProvider
            // 
            this.arlblProvider.Height = 0.1377953F;
            this.arlblProvider.HyperLink = null;
            this.arlblProvider.Left = 0.05208333F;
            this.arlblProvider.Name = "arlblProvider";
            this.arlblProvider.Style = "font-size: 8pt";
            this.arlblProvider.Text = "Du har varit på besök hos";
            this.arlblProvider.Top = 0.8854167F;
            this.arlblProvider.Width = 3.552084F;
            // 
            // arlblHealthStatus
            // 
            this.arlblHealthStatus.Height = 0.1979167F;
            this.arlblHealthStatus.HyperLink = null;
            this.arlblHealthStatus.Left = 0.052F;
            this.arlblHealthStatus.Name = "arlblHealthStatus";
            this.arlblHealthStatus.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0";
            this.arlblHealthStatus.Text = "Din tandhälsostatus";
            this.arlblHealthStatus.Top = 1.51F;
            this.arlblHealthStatus.Width = 2.114583F;
            // 
            // arlblRisk
            // 
            this.arlblRisk.Height = 0.1979167F;
            this.arlblRisk.HyperLink = null;
            this.arlblRisk.Left = 0.02083333F;
            this.arlblRisk.Name = "arlblRisk";
            this.arlblRisk.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0";
            this.arlblRisk.Text = "Ökad risk förekommer för:";
            this.arlblRisk.Top = 3.135417F;
            this.arlblRisk.Width = 2.114583F;
            // 
            // archkDiagnosis1
            // 
            this.archkDiagnosis1.Height = 0.1979167F;
            this.archkDiagnosis1.Left = 0.125F;
            this.archkDiagnosis1.Name = "archkDiagnosis1";
            this.archkDiagnosis1.Style = "";
            this.archkDiagnosis1.Text = "";
            this.archkDiagnosis1.Top = 3.447917F;
            this.archkDiagnosis1.Width = 0.15625F;
            // 
            // archkDiagnosis2
            // 
            this.archkDiagnosis2.Height = 0.1979167F;
            this.archkDiagnosis2.Left = 0.125F;
            this.archkDiagnosis2.Name = "archkDiagnosis2";
            this.archkDiagnosis2.Style = "";
            this.archkDiagnosis2.Text = "";
            this.archkDiagnosis2.Top = 3.989583F;
            this.archkDiagnosis2.Width = 0.15625F;
            // 
            // archkDiagnosis3
            // 
            this.archkDiagnosis3.Height = 0.1979167F;
            this.archkDiagnosis3.Left = 0.125F;
            this.archkDiagnosis3.Name = "archkDiagnosis3";
            this.archkDiagnosis3.Style = "";
            this.archkDiagnosis3.Text = "";
            this.archkDiagnosis3.Top = 3.71875F;
            this.archkDiagnosis3.Width = 0.15625F;
            // 
            // archkDiagnosis4
            // 
            this.archkDiagnosis4.Height = 0.1979167F;
            this.archkDiagnosis4.Left = 0.125F;
            this.archkDiagnosis4.Name = "archkDiagnosis4";
            this.archkDiagnosis4.Style = "";
            this.archkDiagnosis4.Text = "";
            this.archkDiagnosis4.Top = 4.260417F;
            this.archkDiagnosis4.Width = 0.15625F;
            // 
            // arlblDiagnosis
            // 
            this.arlblDiagnosis.Height = 0.1979167F;
            this.arlblDiagnosis.HyperLink = null;
            this.arlblDiagnosis.Left = 0.02083333F;
            this.arlblDiagnosis.Name = "arlblDiagnosis";
            this.arlblDiagnosis.Style = "font-size: 11.25pt; font-weight: bold; vertical-align: top; ddo-char-set: 0";
            this.arlblDiagnosis.Text = "Diagnos för de tänder som behöver behandlas";
            this.arlblDiagnosis.Top = 4.697917F;
            this.arlblDiagnosis.Width = 3.520833F;
            // 
            // arlblCare
            // 
            this.arlblCare.Height = 0.1979167F;
            this.arlblCare.HyperLink = null;
            this.arlblCare.Left = 0.02083333F;
            this.arlblCare.Name = "arlblCare";
            this.arlblCare.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0";
            this.arlblCare.Text = "Rekommendation om egenvård";
            this.arlblCare.Top = 6.697917F;
            this.arlblCare.Width = 3.15625F;
            // 
            // arlblDiagnosis1
            // 
            this.arlblDiagnosis1.Height = 0.1979167F;
            this.arlblDiagnosis1.HyperLink = null;
            this.arlblDiagnosis1.Left = 0.3958333F;
            this.arlblDiagnosis1.Name = "arlblDiagnosis1";
            this.arlblDiagnosis1.Style = "";
            this.arlblDiagnosis1.Text = "Karies";
            this.arlblDiagnosis1.Top = 3.447917F;
            this.arlblDiagnosis1.Width = 3.552083F;
            // 
            // arlblDiagnosis2
            // 
            this.arlblDiagnosis2.Height = 0.1979167F;
            this.arlblDiagnosis2.HyperLink = null;
            this.arlblDiagnosis2.Left = 0.40625F;
            this.arlblDiagnosis2.Name = "arlblDiagnosis2";
            this.arlblDiagnosis2.Style = "";
            this.arlblDiagnosis2.Text = "Tandlossning (parodontit)";
            this.arlblDiagnosis2.Top = 3.736111F;
            this.arlblDiagnosis2.Width = 3.510417F;
            // 
            // arlblDiagnosis3
            // 
            this.arlblDiagnosis3.Height = 0.1979167F;
            this.arlblDiagnosis3.HyperLink = null;
            this.arlblDiagnosis3.Left = 0.4166667F;
            this.arlblDiagnosis3.Name = "arlblDiagnosis3";
            this.arlblDiagnosis3.Style = "";
            this.arlblDiagnosis3.Text = "Problem med bettet (bettdysfunktion) ";
            this.arlblDiagnosis3.Top = 4.003472F;
            this.arlblDiagnosis3.Width = 3.479167F;
            // 
            // arlblDiagnosis4
            // 
            this.arlblDiagnosis4.Height = 0.1979167F;
            this.arlblDiagnosis4.HyperLink = null;
            this.arlblDiagnosis4.Left = 0.4375F;
            this.arlblDiagnosis4.Name = "arlblDiagnosis4";
            this.arlblDiagnosis4.Style = "";
            this.arlblDiagnosis4.Text = "Frätskador (erosion)";
            this.arlblDiagnosis4.Top = 4.270833F;
            this.arlblDiagnosis4.Width = 3.53125F;
            // 
            // line3
            // 
            this.line3.Height = 1.181103F;
            this.line3.Left = 7.455791F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 0.07874016F;
            this.line3.Width = 0F;
            this.line3.X1 = 7.455791F;
            this.line3.X2 = 7.455791F;
            this.line3.Y1 = 1.259843F;
            this.line3.Y2 = 0.07874016F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // rptDentalExamination
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0.3149606F;
            this.PageSettings.Margins.Left = 0.3149606F;
            this.PageSettings.Margins.Right = 0F;
            this.PageSettings.Margins.Top = 0.7086614F;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 7.854167F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; " +
            "font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pic1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDiagnosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtHealthStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtRecommendation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtDateOfVisit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHealthStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.archkDiagnosis4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDiagnosis4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

		#endregion
		#endregion
	}
}

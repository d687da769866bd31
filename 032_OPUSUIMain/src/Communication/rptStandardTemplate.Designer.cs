namespace OPUS.UI.Main.Communication
{
    partial class rptStandardTemplate
    {
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(rptStandardTemplate));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.rtbHeader = new DataDynamics.ActiveReports.RichTextBox();
            this.rtbAddress = new DataDynamics.ActiveReports.RichTextBox();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.rtbBody = new DataDynamics.ActiveReports.RichTextBox();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.rtbFooter = new DataDynamics.ActiveReports.RichTextBox();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.rtbHeader,
            this.rtbAddress});
            this.pageHeader.Height = 2.4F;
            this.pageHeader.Name = "pageHeader";
            this.pageHeader.Format += new System.EventHandler(this.pageHeader_Format);
            // 
            // rtbHeader
            // 
            this.rtbHeader.AutoReplaceFields = true;
            this.rtbHeader.Font = new System.Drawing.Font("Arial", 10F);
            this.rtbHeader.Height = 1F;
            this.rtbHeader.Left = 0.01F;
            this.rtbHeader.Name = "rtbHeader";
            this.rtbHeader.RTF = resources.GetString("rtbHeader.RTF");
            this.rtbHeader.Top = 0F;
            this.rtbHeader.Width = 6.44F;
            // 
            // rtbAddress
            // 
            this.rtbAddress.AutoReplaceFields = true;
            this.rtbAddress.Font = new System.Drawing.Font("Arial", 10F);
            this.rtbAddress.Height = 1.2F;
            this.rtbAddress.Left = 0F;
            this.rtbAddress.Name = "rtbAddress";
            this.rtbAddress.RTF = resources.GetString("rtbAddress.RTF");
            this.rtbAddress.Top = 1.1F;
            this.rtbAddress.Width = 3.25F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.rtbBody});
            this.detail.Height = 2F;
            this.detail.Name = "detail";
            // 
            // rtbBody
            // 
            this.rtbBody.AutoReplaceFields = true;
            this.rtbBody.Font = new System.Drawing.Font("Arial", 10F);
            this.rtbBody.Height = 1.9F;
            this.rtbBody.Left = 0F;
            this.rtbBody.Name = "rtbBody";
            this.rtbBody.RTF = resources.GetString("rtbBody.RTF");
            this.rtbBody.Top = 0F;
            this.rtbBody.Width = 6.44F;
            // 
            // pageFooter
            // 
            this.pageFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.rtbFooter});
            this.pageFooter.Height = 1F;
            this.pageFooter.Name = "pageFooter";
            this.pageFooter.Format += new System.EventHandler(this.pageFooter_Format);
            // 
            // rtbFooter
            // 
            this.rtbFooter.AutoReplaceFields = true;
            this.rtbFooter.Font = new System.Drawing.Font("Arial", 10F);
            this.rtbFooter.Height = 1F;
            this.rtbFooter.Left = 0F;
            this.rtbFooter.Name = "rtbFooter";
            this.rtbFooter.RTF = resources.GetString("rtbFooter.RTF");
            this.rtbFooter.Top = 0F;
            this.rtbFooter.Width = 6.44F;
            // 
            // rptStandardTemplate
            // 
            this.MasterReport = false;
            this.MaxPages = ((long)(10000));
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 6.45F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rptCommunicationItem_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        public DataDynamics.ActiveReports.RichTextBox rtbHeader;
        public DataDynamics.ActiveReports.RichTextBox rtbBody;
        public DataDynamics.ActiveReports.RichTextBox rtbFooter;
        public DataDynamics.ActiveReports.RichTextBox rtbAddress;
        public DataDynamics.ActiveReports.PageHeader pageHeader;
    }
}

namespace OPUS.UI.Main.Communication
{
    partial class rptRecallCardsTemplate
    {
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        #region ActiveReport Designer generated code

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(rptRecallCardsTemplate));
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.rtb1 = new DataDynamics.ActiveReports.RichTextBox();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // detail
            // 
            this.detail.CanGrow = false;
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.rtb1});
            this.detail.Height = 3.811024F;
            this.detail.KeepTogether = true;
            this.detail.Name = "detail";
            this.detail.Format += new System.EventHandler(this.detail_Format);
            // 
            // rtb1
            // 
            this.rtb1.AutoReplaceFields = true;
            this.rtb1.CanGrow = false;
            this.rtb1.DataField = "Body";
            this.rtb1.Font = new System.Drawing.Font("Arial", 10F);
            this.rtb1.Height = 3.744882F;
            this.rtb1.Left = 0.02047244F;
            this.rtb1.Name = "rtb1";
            this.rtb1.RTF = resources.GetString("rtb1.RTF");
            this.rtb1.Top = 0.03543307F;
            this.rtb1.Width = 7.690158F;
            // 
            // rptRecallCardsTemplate
            // 
            this.MasterReport = false;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Margins.Bottom = 0F;
            this.PageSettings.Margins.Left = 0.2559055F;
            this.PageSettings.Margins.Right = 0F;
            this.PageSettings.Margins.Top = 0.2007874F;
            this.PageSettings.PaperHeight = 11.69291F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.267716F;
            this.PrintWidth = 7.783486F;
            this.Sections.Add(this.detail);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rptCommunicationItem_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

        #endregion

        private DataDynamics.ActiveReports.Detail detail;
        public DataDynamics.ActiveReports.RichTextBox rtb1;
    }
}

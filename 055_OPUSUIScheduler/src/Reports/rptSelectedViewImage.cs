/*
 * Builds a landscape report page that shows the given bitmap under a header holding the active
 * employee's number and name and a translated title. As with the day report, the controls are
 * created before the constructor fills them.
 */
using System.Collections.Generic;
using System.Drawing;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.Scheduler.Reports
{
    /// <summary>
    /// Summary description for rptSelectedViewImage.
    /// </summary>
    public class rptSelectedViewImage : DataDynamics.ActiveReports.ActiveReport
    {
        public rptSelectedViewImage(ref System.Drawing.Bitmap bmp)
        {
            InitializeComponent();
            this.pic.Image = bmp;
            this.arlblProvider.Text = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + " " + OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedName;
            Translate();
        }

        #region Active Reports Designer generated code
        private DataDynamics.ActiveReports.PageHeader PageHeader;
        private DataDynamics.ActiveReports.Label arlblHeader;
        private DataDynamics.ActiveReports.Detail Detail;
        /// <summary>
        /// Stretch mode makes the bitmap fill the whole picture area even if its aspect ratio
        /// differs.
        /// </summary>
        private DataDynamics.ActiveReports.Picture pic;
        private DataDynamics.ActiveReports.Label arlblProvider;
        private DataDynamics.ActiveReports.PageFooter PageFooter;
        public void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptSelectedViewImage));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.pic = new DataDynamics.ActiveReports.Picture();
            this.PageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.PageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.pic});
            this.Detail.Height = 6.645833F;
            this.Detail.Name = "Detail";
            // 
            // pic
            // 
            this.pic.Border.BottomColor = System.Drawing.Color.Black;
            this.pic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.pic.Border.LeftColor = System.Drawing.Color.Black;
            this.pic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.pic.Border.RightColor = System.Drawing.Color.Black;
            this.pic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.pic.Border.TopColor = System.Drawing.Color.Black;
            this.pic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.pic.Height = 6.520669F;
            this.pic.Image = ((System.Drawing.Image)(null));
            this.pic.ImageData = null;
            this.pic.Left = 0.02460635F;
            this.pic.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.pic.LineWeight = 0F;
            this.pic.Name = "pic";
            this.pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch; 
            this.pic.Top = 0.0492126F;
            this.pic.Width = 10.38385F;
            // 
            // PageHeader
            // 
            this.PageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.arlblProvider});
            this.PageHeader.Height = 0.4159722F;
            this.PageHeader.Name = "PageHeader";
            // 
            // arlblHeader
            // 
            this.arlblHeader.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.RightColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.TopColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Height = 0.2706693F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 8.710631F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 14.25pt; ";
            this.arlblHeader.Text = "Label";
            this.arlblHeader.Top = 0.0246063F;
            this.arlblHeader.Width = 1.688976F;
            // 
            // PageFooter
            // 
            this.PageFooter.Height = 0.375F;
            this.PageFooter.Name = "PageFooter";
            // 
            // arlblProvider
            // 
            this.arlblProvider.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.RightColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Border.TopColor = System.Drawing.Color.Black;
            this.arlblProvider.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblProvider.Height = 0.1979167F;
            this.arlblProvider.HyperLink = null;
            this.arlblProvider.Left = 0F;
            this.arlblProvider.Name = "arlblProvider";
            this.arlblProvider.Style = "font-weight: bold; font-size: 11pt; ";
            this.arlblProvider.Text = "";
            this.arlblProvider.Top = 0F;
            this.arlblProvider.Width = 3.708333F;
            // 
            // rptSelectedViewImage
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0.4097222F;
            this.PageSettings.Margins.Left = 0.4097222F;
            this.PageSettings.Margins.Right = 0.4097222F;
            this.PageSettings.Margins.Top = 0.4097222F;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 10.5F;
            this.Sections.Add(this.PageHeader);
            this.Sections.Add(this.Detail);
            this.Sections.Add(this.PageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 1" +
                        "0pt; color: Black; ", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ital" +
                        "ic; ", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.pic)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion

        /// <summary>
        /// Reads the day report's header resource, so both reports show the same title.
        /// </summary>
        private void Translate()
        {
            this.arlblHeader.Text = OPUS.UI.Scheduler.Properties.Resources.rptSelectedDayImage_arlblHeader_Text;
        }
    }
}

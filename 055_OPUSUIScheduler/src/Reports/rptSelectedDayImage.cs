/*
 * Builds a one-page portrait report for one day: a header with the active employee's number and
 * name, a translated title and the given day text, then the bitmap zoomed and centred, with the
 * planner note in a box below it. The constructor creates the controls through InitializeComponent
 * first, then fills them, and applies the translated title last.
 */
using System.Collections.Generic;
using System.Drawing;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.Scheduler.Reports
{
    /// <summary>
    /// Summary description for rptSelectedDayImage.
    /// </summary>
    public class rptSelectedDayImage : DataDynamics.ActiveReports.ActiveReport
    {
        public rptSelectedDayImage(ref System.Drawing.Bitmap bmp, string day, string PlannerNote)
        {
            InitializeComponent();
            this.pic.Image = bmp;
            this.arlblDate.Text = day;
            this.arlblProvider.Text = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo + " " + OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedName;
            this.textBox1.Text = PlannerNote;
            Translate();
        }

        #region Active Reports Designer generated code
        private DataDynamics.ActiveReports.PageHeader PageHeader;
        private DataDynamics.ActiveReports.Label arlblHeader;
        private DataDynamics.ActiveReports.Label arlblDate;
        private DataDynamics.ActiveReports.Detail Detail;
        public DataDynamics.ActiveReports.Picture pic;
        private DataDynamics.ActiveReports.Label arlblProvider;
        private DataDynamics.ActiveReports.TextBox textBox1;
        private DataDynamics.ActiveReports.PageFooter PageFooter;
        public void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptSelectedDayImage));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.pic = new DataDynamics.ActiveReports.Picture();
            this.PageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.arlblDate = new DataDynamics.ActiveReports.Label();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            this.PageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.textBox1 = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.pic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.CanShrink = true;
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.pic,
            this.textBox1});
            this.Detail.Height = 9.75F;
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
            this.pic.Height = 8.5F;
            this.pic.Image = ((System.Drawing.Image)(null));
            this.pic.ImageData = null;
            this.pic.Left = 0.03075787F;
            this.pic.LineColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.pic.LineWeight = 0F;
            this.pic.Name = "pic";
            this.pic.PictureAlignment = DataDynamics.ActiveReports.PictureAlignment.Center;
            this.pic.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.pic.Top = 0.0492126F;
            this.pic.Width = 7.33268F;
            // 
            // PageHeader
            // 
            this.PageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.arlblDate,
            this.arlblProvider});
            this.PageHeader.Height = 0.59375F;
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
            this.arlblHeader.Height = 0.2952756F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 5.561024F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 14.25pt; ";
            this.arlblHeader.Text = "Scheduler";
            this.arlblHeader.Top = 0.0246063F;
            this.arlblHeader.Width = 1.870079F;
            // 
            // arlblDate
            // 
            this.arlblDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblDate.Height = 0.2F;
            this.arlblDate.HyperLink = null;
            this.arlblDate.Left = 5.856299F;
            this.arlblDate.Name = "arlblDate";
            this.arlblDate.Style = "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 12pt; ";
            this.arlblDate.Text = "Date";
            this.arlblDate.Top = 0.3444882F;
            this.arlblDate.Width = 1.565944F;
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
            // PageFooter
            // 
            this.PageFooter.CanShrink = true;
            this.PageFooter.Height = 0F;
            this.PageFooter.Name = "PageFooter";
            // 
            // textBox1
            // 
            this.textBox1.Border.BottomColor = System.Drawing.Color.Black;
            this.textBox1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.textBox1.Border.LeftColor = System.Drawing.Color.Black;
            this.textBox1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.textBox1.Border.RightColor = System.Drawing.Color.Black;
            this.textBox1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.textBox1.Border.TopColor = System.Drawing.Color.Black;
            this.textBox1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.textBox1.Height = 1F;
            this.textBox1.Left = 0.031F;
            this.textBox1.Name = "textBox1";
            this.textBox1.Style = "";
            this.textBox1.Text = "textBox1";
            this.textBox1.Top = 8.6F;
            this.textBox1.Width = 7.333F;
            // 
            // rptSelectedDayImage
            //
            this.MasterReport = false;
            this.PageSettings.Margins.Left = 0.4097222F;
            this.PageSettings.Margins.Right = 0.4097222F;
            this.PageSettings.Margins.Top = 0.4097222F;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 7.447917F;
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
            ((System.ComponentModel.ISupportInitialize)(this.arlblDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion

        /// <summary>
        /// Runs last so that the resource string replaces the designer's "Scheduler" placeholder
        /// title.
        /// </summary>
        private void Translate()
        {
            this.arlblHeader.Text = OPUS.UI.Scheduler.Properties.Resources.rptSelectedDayImage_arlblHeader_Text;
        }
    }
}

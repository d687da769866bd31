/*
 * Builds a screen printout page: a page header whose 9.5-inch label shows the caller's header
 * text, above a detail section holding one zoomed picture, pic1.
 */
using System;
using OPUS.UI.General.Properties;
using DataDynamics.ActiveReports;

namespace OPUS.UI.General
{
    /// <summary>
    /// For PrintUI's screen printouts: a page with the given header text above one picture,
    /// pic1, that the caller fills with the captured image.
    /// </summary>
    public class rptGeneralPrint : DataDynamics.ActiveReports.ActiveReport
    {
        public rptGeneralPrint(string header)
        {
            InitializeComponent();
            // Must follow InitializeComponent, which first fills the label with the resource text;
            // set before it, the header would be overwritten.
            this.arlblHeader.Text = header;
        }

        #region ActiveReports Designer generated code
        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        public DataDynamics.ActiveReports.Label arlblHeader;
        public DataDynamics.ActiveReports.Picture pic1;

        private void InitializeComponent()
        {
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.pic1 = new DataDynamics.ActiveReports.Picture();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader});
            this.pageHeader.Height = 0.5F;
            this.pageHeader.Name = "pageHeader";
            // 
            // arlblHeader
            // 
            this.arlblHeader.Height = 0.45F;
            this.arlblHeader.Left = 0F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Text = Resources.rptGeneralPrint_arlblHeader_Text;
            this.arlblHeader.Top = 0F;
            this.arlblHeader.Width = 9.5F;
            // 
            // detail
            // 
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.pic1});
            this.detail.Height = 6.5F;
            this.detail.Name = "detail";
            // 
            // pic1
            // 
            this.pic1.Height = 6.5F;
            this.pic1.Left = 0F;
            this.pic1.Name = "pic1";
            this.pic1.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.pic1.Top = 0F;
            this.pic1.Width = 9.5F;
            // 
            // rptGeneralPrint
            // 
            this.PrintWidth = 9.5F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
        }
        #endregion
    }
}

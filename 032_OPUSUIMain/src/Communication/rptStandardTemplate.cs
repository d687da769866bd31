/*
 * Lays out one letter as an ActiveReports report with header and address in the page header, the
 * body in the detail section and a footer. The caller fills the public rich-text boxes and sets
 * Count before calling Run. While the report runs, the header and footer Format handlers replace a
 * page tag in their RTF with Count. The address is shown only on the first page.
 */
using System;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.General.Properties;
using OPUS.Data.Main;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main.Communication
{
    public partial class rptStandardTemplate : ActiveReport
    {
        /// <summary>
        /// Count is set by the caller to the letter's number in a batch. It defaults to 0.
        /// </summary>
        public int Count = 0;

        public rptStandardTemplate()
        {
            InitializeComponent();
        }

        private void rptCommunicationItem_ReportStart(object sender, EventArgs e)
        {
            // The left margin of 0.8 plus the designer's print width of 6.45 uses 7.25 of the 8.5
            // paper width.
            this.PageSettings.Margins.Bottom = 0.2f;
            this.PageSettings.Margins.Top = 0.3f;
            this.PageSettings.Margins.Left = 0.8f;
        }

        /// <summary>
        /// The RTF text stores these eight accented letters as hex escapes, for example Å as c5
        /// after the escape prefix. The tag is converted the same way so that Replace can find it.
        /// Letters outside this list are left unchanged.
        /// </summary>
        private string ConvertCharactersToRTFFormat(string tag)
        {
            tag = tag.Replace("Å", @"\" + Functions.Chr(39) + "c5");
            tag = tag.Replace("Ä", @"\" + Functions.Chr(39) + "c4");
            tag = tag.Replace("Ö", @"\" + Functions.Chr(39) + "d6");

            tag = tag.Replace("Í", @"\" + Functions.Chr(39) + "cd");
            tag = tag.Replace("Ð", @"\" + Functions.Chr(39) + "d0");
            tag = tag.Replace("Ú", @"\" + Functions.Chr(39) + "da");
            tag = tag.Replace("Ó", @"\" + Functions.Chr(39) + "d3");
            tag = tag.Replace("Æ", @"\" + Functions.Chr(39) + "c6");

            return tag;
        }

        private void pageFooter_Format(object sender, EventArgs e)
        {
            // Both the translated resource tag and the literal "[GENERAL_PAGE]" are replaced, so
            // templates written with either form get Count.
            string tagPage  = ConvertCharactersToRTFFormat(OPUS.UI.Main.Properties.Resources.rptStandardTemplate_General_Page);
            string tagPage1 = ConvertCharactersToRTFFormat("[GENERAL_PAGE]");
            rtbFooter.RTF = rtbFooter.RTF.Replace(tagPage, this.Count.ToString());
            rtbFooter.RTF = rtbFooter.RTF.Replace(tagPage1, this.Count.ToString());
        }

        private void pageHeader_Format(object sender, EventArgs e)
        {
            string tagPage  = ConvertCharactersToRTFFormat(OPUS.UI.Main.Properties.Resources.rptStandardTemplate_General_Page);
            string tagPage1 = ConvertCharactersToRTFFormat("[GENERAL_PAGE]");

            rtbHeader.RTF = rtbHeader.RTF.Replace(tagPage, this.Count.ToString());
            rtbHeader.RTF = rtbHeader.RTF.Replace(tagPage1, this.Count.ToString());
            rtbAddress.RTF = rtbAddress.RTF.Replace(tagPage, this.Count.ToString());
            rtbAddress.RTF = rtbAddress.RTF.Replace(tagPage1, this.Count.ToString());

            // From page 2 on, the address is hidden and the header band shrinks to the header box
            // height plus 0.25. With the designer's 1.0 that gives 1.25.
            if (PageNumber == 1)
            {
                rtbAddress.Visible = true;
            }
            else
            {
                rtbAddress.Visible = false;
                this.pageHeader.Height = this.rtbHeader.Height + 0.25f;
            }

        }
    }
}

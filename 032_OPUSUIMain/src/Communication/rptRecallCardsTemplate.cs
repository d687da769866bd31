using System;
using System.Drawing.Printing;

using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Data.Main;
using OPUS.Global;

namespace OPUS.UI.Main.Communication
{
	public partial class rptRecallCardsTemplate : DataDynamics.ActiveReports.ActiveReport
	{

		public rptRecallCardsTemplate()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();

		}

        private void rptCommunicationItem_ReportStart(object sender, System.EventArgs eArgs)
        {
        }

        /// <summary>
        /// Converts the characters used in the database to a internal
        /// active report representation.
        /// </summary>
        /// <param name="tag"></param>
        /// <returns></returns>
        private string ConvertCharactersToRTFFormat(string tag)
        {
            // Replaces each character with its RTF hex escape so a tag matches the text as it is
            // stored in the RTF.
            tag = tag.Replace("Å", "\\'c5");
            tag = tag.Replace("Ä", "\\'c4");
            tag = tag.Replace("Ö", "\\'d6");
            tag = tag.Replace("Í", "\\'cd");
            tag = tag.Replace("Ð", "\\'d0");
            tag = tag.Replace("Ú", "\\'da");
            tag = tag.Replace("Ó", "\\'d3");
            tag = tag.Replace("Æ", "\\'c6");
            return tag;

        }

        private void detail_Format(object sender, EventArgs e)
        {
            //Sets the page numbers because we don't use a master page
            //This is because of performance issues.
            String FormattedTag = ConvertCharactersToRTFFormat("[GENERAL_PAGE]");
            // Runs for every detail section and rewrites the whole RTF; once the tag is replaced,
            // later pages find no tag and keep the first number.
            rtb1.RTF = rtb1.RTF.Replace(FormattedTag, PageNumber.ToString());
        }

        
    }
}

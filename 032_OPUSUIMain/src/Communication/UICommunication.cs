/*
 * Prints communication documents through report templates. There are three entry points: a DataSet
 * whose "Content" table holds one letter per row, a single letter given as separate RTF strings,
 * and a stored item fetched by GUID whose XML content is loaded into a DataSet and passed to the
 * first entry point. The format value picks the layout: which header, address and footer boxes are
 * filled or hidden, and where the address box sits. In the row-based path, each letter is run as
 * its own report, and its pages are appended to one master report that is sent straight to the
 * printer.
 */
using System;
using System.Collections.Generic;
using OPUS.UI.Main.Communication;
using OPUS.Main;
using System.Data;
using DataDynamics.ActiveReports.Export.Pdf;
using System.IO;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main.Communication
{
    public static class UICommunication
    {
        //helper methods


        /// <summary>
        /// Print functions
        /// </summary>
        /// 
        public static void PrintCommunicationDocument(CommunicationTemplateFormat templateFormat, CommunicationTemplateType templateType, CommunicationTemplateSettings templateSettings, DataSet dsToPrint)
        {
            // ST, BS, CC and AL all go through the per-row letter layout, and RC goes to the
            // recall-card report. Any other format value falls to default, so nothing is printed
            // and no error is raised.
            switch (templateFormat)
            {
                case CommunicationTemplateFormat.ST:
                case CommunicationTemplateFormat.BS:
                case CommunicationTemplateFormat.CC: printRptCommunicationItem(templateFormat, templateSettings, dsToPrint);
                    break;
                case CommunicationTemplateFormat.RC: printRptRecallCards(templateFormat, dsToPrint);
                    break;
                case CommunicationTemplateFormat.AL: printRptCommunicationItem(templateFormat, templateSettings, dsToPrint);
                    break;
                default: break;
            }
        }

        /// <summary>
        /// Binds the recall-card report to the first table of the DataSet only. A DataSet with no
        /// tables prints nothing.
        /// </summary>
        private static void printRptRecallCards(CommunicationTemplateFormat format, DataSet dsToPrint)
        {
            if (dsToPrint.Tables.Count > 0)
            {
                rptRecallCardsTemplate rptDoc = new rptRecallCardsTemplate();
                rptDoc.DataSource = dsToPrint;
                rptDoc.DataMember = dsToPrint.Tables[0].TableName;
                PrintUI.PrintReport(rptDoc, PrintType.Direct);
            }
        }

        /// <summary>
        /// Renders every row of the "Content" table as its own rptStandardTemplate and appends its
        /// pages to one master report. The master is printed once after the loop, so a table with
        /// zero rows still sends an empty master to the printer.
        /// </summary>
        private static void printRptCommunicationItem(CommunicationTemplateFormat format, CommunicationTemplateSettings templateSettings, DataSet dsToPrint)
        {
            rptStandardTemplate rptDoc = null;
            rptStandardTemplateMaster rptMasterDoc = new rptStandardTemplateMaster();

            DataRow row = null;
            for (int i = 0; i < dsToPrint.Tables["Content"].Rows.Count; i++)
            {
                row = dsToPrint.Tables["Content"].Rows[i];

                rptDoc = new rptStandardTemplate();
                // Body RTF is set for every format, and a DBNull column becomes a string through
                // NotDBNullString.
                rptDoc.rtbBody.RTF = row["Body"].NotDBNullString();

                // These widths narrow the boxes from the designer's 6.44 to 6.35 for every letter
                // in this path.
                rptDoc.rtbFooter.Width = 6.35F;
                rptDoc.rtbBody.Width = 6.35F;
                rptDoc.rtbHeader.Width = 6.35F;

                switch (format)
                {
                    case CommunicationTemplateFormat.ST:
                        rptDoc.rtbHeader.RTF = row["Header"].NotDBNullString();
                        rptDoc.rtbAddress.RTF = row["Address"].NotDBNullString();
                        rptDoc.rtbFooter.RTF = row["Footer"].NotDBNullString();
                        // ST puts the address at the left edge, 1.18 below the header top. BS
                        // below moves it right to x = 4.0.
                        rptDoc.rtbAddress.Location = new System.Drawing.PointF(0, 1.18F);
                        break;
                    case CommunicationTemplateFormat.BS:
                        rptDoc.rtbHeader.RTF = row["Header"].NotDBNullString();
                        rptDoc.rtbAddress.RTF = row["Address"].NotDBNullString();
                        rptDoc.rtbFooter.RTF = row["Footer"].NotDBNullString();
                        rptDoc.rtbAddress.Location = new System.Drawing.PointF(4.0F, 1.16F);
                        break;
                    case CommunicationTemplateFormat.CC:
                        // CC keeps only the body, hiding the other three boxes and shrinking the
                        // page header to 0.5.
                        rptDoc.rtbHeader.Visible = false;
                        rptDoc.rtbAddress.Visible = false;
                        rptDoc.rtbFooter.Visible = false;
                        rptDoc.pageHeader.Height = 0.5f;
                        break;
                    case CommunicationTemplateFormat.AL:
                        rptDoc.rtbHeader.RTF = row["Header"].NotDBNullString();
                        rptDoc.rtbAddress.RTF = row["Address"].NotDBNullString();
                        // AL loads the address RTF but hides the box, and the header band is
                        // reduced from the designer's 2.4 to 1.5.
                        rptDoc.rtbAddress.Visible = false;
                        rptDoc.rtbFooter.RTF = row["Footer"].NotDBNullString();
                        rptDoc.pageHeader.Height = 1.5f;
                        break;
                }

                // Count is the letter's position in the batch, not a page number. For example, the
                // third row gets Count = 3, and the report's header and footer Format handlers
                // replace the page tag with "3".
                rptDoc.Count = i + 1;
                // Run must finish before the pages are copied, because rptDoc.Document.Pages is
                // empty until the report has been generated.
                rptDoc.Run();

                // Inserting at the master's current page count appends to the end, so letters
                // print in row order.
                rptMasterDoc.Document.Pages.InsertRange(rptMasterDoc.Document.Pages.Count, rptDoc.Document.Pages);
            }

            //prints the master doc
            PrintUI.PrintReport(rptMasterDoc, PrintType.Direct);
        }

        /// <summary>
        /// Prints one letter from ready-made RTF strings without a DataSet. CC hides header,
        /// address and footer. AL hides only the address. Every other format shows all four boxes.
        /// </summary>
        public static void PrintCommunicationDocument(CommunicationTemplateFormat templateFormat, CommunicationTemplateType templateType, string header, string address, string body, string footer)
        {
            rptStandardTemplate rptDoc = new rptStandardTemplate();

            if (templateFormat == CommunicationTemplateFormat.CC)
            {
                rptDoc.rtbHeader.Visible = false;
                rptDoc.rtbHeader.RTF = "";
            }
            else 
            {
                rptDoc.rtbHeader.RTF = header;            
            }

            if (templateFormat == CommunicationTemplateFormat.CC || templateFormat == CommunicationTemplateFormat.AL)
            {
                rptDoc.rtbAddress.Visible = false;
                rptDoc.rtbAddress.RTF = "";
            }
            else
            {
                rptDoc.rtbAddress.RTF = address;
            }

            if (templateFormat == CommunicationTemplateFormat.CC)
            {
                rptDoc.rtbFooter.Visible = false;
            }
            else
            {
                rptDoc.rtbFooter.RTF = footer;
            }
            rptDoc.rtbBody.RTF = body;

            // Only ST puts the address at x = 0. Every other format, including BS, uses x = 3.2
            // here, whereas the row-based path places BS at 4.0.
            if (templateFormat == CommunicationTemplateFormat.ST)
            {
                rptDoc.rtbAddress.Location = new System.Drawing.PointF(0, 1.18F);
            }
            else
            {
                rptDoc.rtbAddress.Location = new System.Drawing.PointF(3.2F, 1.18F);
            }

            PrintUI.PrintReport(rptDoc, PrintType.Direct);
        }

        /// <summary>
        /// Loads a stored communication item by GUID and prints it through the DataSet overload.
        /// Any exception from the fetch, the XML parsing or the printing is caught and shown to the
        /// user as an error message. A null result or an empty table prints nothing.
        /// </summary>
        public static void PrintCommunicationDocument(Guid communicationItemGUID)
        {
            try
            {
                DataSet ds = OpusGlobal.Instance().MainWebService.GetDentalRecordCommunicationItemByGUID(communicationItemGUID);

                if (ds != null && ds.Tables["DentalRecordCommunicationItem"].Rows.Count != 0)
                {
                    DataRow row = ds.Tables["DentalRecordCommunicationItem"].Rows[0];

                    dsCommunicationContent dsContent = new dsCommunicationContent();

                    if (row["CommunicationContentXML"] != DBNull.Value)
                    {
                        string content = (string)row["CommunicationContentXML"];
                        System.Xml.XmlTextReader xmlReader = new System.Xml.XmlTextReader(new System.IO.StringReader(content));
                        // With no resolver, external references in the XML are not fetched, and
                        // any DTD in the content is skipped rather than processed.
                        xmlReader.XmlResolver = null;
                        xmlReader.DtdProcessing = System.Xml.DtdProcessing.Ignore;
                        dsContent.ReadXml(xmlReader);

                        if (dsContent.Tables["Content"].Rows.Count != 0)
                        {
                            DataRow rowContent = dsContent.Tables["Content"].Rows[0];

                            string header = rowContent["Header"].NotDBNullString();
                            string address = rowContent["Address"].NotDBNullString();
                            string body = rowContent["Body"].NotDBNullString();
                            string footer = rowContent["Footer"].NotDBNullString();
                        }

                    }

                    // The stored integer is cast straight to CommunicationTemplateFormat without a
                    // check. A value matching no case reaches the switch's default and nothing is
                    // printed.
                    int templateFormat = row["CommunicationType"].NotDBNullInt();

                    CommunicationTemplateType templateType = CommunicationTemplateType.ST;
                    CommunicationTemplateSettings templateSettings = CommunicationTemplateSettings.None;

                    // When CommunicationContentXML is DBNull, dsContent is passed on without
                    // having read any XML.
                    PrintCommunicationDocument((CommunicationTemplateFormat)templateFormat, templateType, templateSettings, dsContent);
                }
            }
            catch (Exception ex)
            {
                OPUS.UI.General.UserMessage.ShowError(ex.Message);
            }
        }
    }
}

using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using System.Diagnostics;
using OPUS.UI.General.Properties;
using OPUS.Global;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Interop;
using DataDynamics.ActiveReports.Document;
using System.Drawing.Printing;

namespace OPUS.UI.General
{
    /// <summary>
    /// All working members are static, so the public constructor is not needed to print; the only
    /// shared state is the static _PrintInProgress flag and the ReportPageEnd property, both common
    /// to every caller in the process.
    /// </summary>
    public class PrintUI
    {
        /// <summary>
        /// Static, so one value is shared by every report and thread in the process;
        /// r_PrintProgress sets it back to false.
        /// </summary>
        private static bool _PrintInProgress = false;

        public PrintUI()
        {
        }

        /// <summary>
        /// The three routes a report can take once its settings are known. GetPreviewType and
        /// SetReportParams map the stored PrintDialog setting onto them (No to ShowNone, Yes to
        /// ShowPrinterDialog, Preview to ShowReportViewer), and the second switch in PrintReport
        /// branches on the result.
        /// </summary>
        public enum OpusPrintPreviewType
        {
            ShowNone = 0,
            ShowReportViewer = 1,
            ShowPrinterDialog = 2
        }

        /// <summary>
        /// Factor each stored margin is multiplied by in SetReportParams before it goes into the
        /// report's page settings; for example a stored margin of 10 becomes 10 * 0.039 = 0.39.
        /// </summary>
        private const float _inchConst = 0.039f;

        /// <summary>
        /// Hent parametere fra GUI (avhengig av brukerprofilen)
        /// Tilordne parametere til rapport (avhengig av PAPER DRIVER)
        /// Bestemme utskriftstype (avhengig av GUI)
        /// Print rapporten
        /// </summary>
        public static bool PrintReport(DataDynamics.ActiveReports.ActiveReport r, PrintType printType)
        {
            // Takes the computer ID from the active computer held by the OpusGlobal singleton and
            // passes an empty header, so a caller needs no computer or header of its own.
            return PrintReport(OpusGlobal.Instance().ActiveComputer.ComputerID, r, "", printType);
        }

        /// <summary>
        /// The one-argument form 007's prints call (mod_Print.PrintNAV0807, modFaktura's reminder list,
        /// frm_StatusSok): the standard print type.
        /// </summary>
        public static bool PrintReport(DataDynamics.ActiveReports.ActiveReport r)
        {
            // Goes through the active-computer overload, so the settings loaded are those saved
            // for PrintType.Standard on the current computer.
            return PrintReport(r, PrintType.Standard);
        }

        /// <summary>
        /// Same as the five-argument form with an empty header and a copy count of 0, which keeps
        /// whatever copy count the settings give.
        /// </summary>
        public static bool PrintReport(int computerID, DataDynamics.ActiveReports.ActiveReport r, PrintType printType)
        {
            return PrintReport(computerID, r, "", printType);
        }

        /// <summary>
        /// The orientation is written into r.PageSettings and stays on the report after the call.
        /// For report types that pass through SetReportParams, Printer.Landscape is then
        /// overwritten from the stored settings, while the PageSettings orientation set here is
        /// kept.
        /// </summary>
        public static bool PrintReport(DataDynamics.ActiveReports.ActiveReport r, PrintType printType, bool landscape)
        {
            if (landscape)
            {
                r.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            }
            else
            {
                r.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
            }

            return PrintReport(r, printType);
        }
              
        /// <summary>
        /// Header only affects the title of the preview form; the printer settings still come from
        /// the active computer.
        /// </summary>
        public static bool PrintReport(DataDynamics.ActiveReports.ActiveReport r, string reportHeader, PrintType printType)
        {
            return PrintReport(OpusGlobal.Instance().ActiveComputer.ComputerID, r, reportHeader, printType);
        }

        /// <summary>
        /// A copy count of 0 tells the main overload to leave the copy count alone.
        /// </summary>
        public static bool PrintReport(int computerID, DataDynamics.ActiveReports.ActiveReport r, string reportHeader, PrintType printType)
        {
            return PrintReport(computerID, r, reportHeader, printType, 0);
        }

        /// <summary>
        /// Main entry point. It settles the route and settings in the first switch, then prints or
        /// previews in the second. It returns true only when the preview form closes with OK or
        /// Yes; the printer-dialog and direct-print routes, and any failure in SetReportParams,
        /// leave the result false. numberOfCopies is applied only on the preview route.
        /// </summary>
        public static bool PrintReport(int computerID, DataDynamics.ActiveReports.ActiveReport r, string reportHeader, PrintType printType, short numberOfCopies)
        {
            // One SystemPrinter serves the whole call: SetReportParams fills it in through its ref
            // parameter, and the same instance goes to every frmPrintPreview built below.
            SystemPrinter sp = new SystemPrinter();
            bool printingRetVal = false;

            Cursor.Current = Cursors.WaitCursor;
            frmPrintPreview frmPP = null;
            // Starting value for the route; the rptNoTSamleregning cases keep it, and
            // SetReportParams keeps it when the stored PrintDialog value matches none of its
            // cases.
            OpusPrintPreviewType pvType = OpusPrintPreviewType.ShowReportViewer;

            // A null header is made empty so the frmPrintPreview constructors and the Trim call in
            // PrintReportWithPreview never see null.
            if (reportHeader == null)
                reportHeader = "";

            // Dispatch is on the exact runtime class name as a string, so a subclass or a renamed
            // report falls into the default branch and gets the full SetReportParams treatment.
            // The two generic types below only look up the route; SetReportParams is skipped for
            // them, so no stored printer, margins, copies or tray are applied.
            switch (r.GetType().Name)
            {
                // Ofte lagrede templates, disse trenger ikke params satt
                case "rptDynamicDataset":
                case "ActiveReport":
                    {
                        pvType = GetPreviewType(printType, computerID);
                        break;
                    }

                // The rptNoTSamleregning cases always preview, whatever the stored settings say,
                // and skip SetReportParams. The form is built here rather than in the second
                // switch so its table-of-contents pane can be sized and shown first; the second
                // switch reuses this instance.
                case "rptNoTSamleregning07":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning Folketrygden 2007 - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 230;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                // Same as the previous case apart from the window title and a wider contents pane
                // of 300 instead of 230; the cases from 09 through 20 below match this one apart
                // from their title text.
                case "rptNoTSamleregning08":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning Folketrygden 2008 - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning09":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning13":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning14":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning15":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning16":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";
                        
                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning17":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning18":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning19":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }
                           
                       
                case "rptNoTSamleregning20":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }
                
                // Andre rapporter fra web (XML lagret)
                default:
                    {
                        // Loads the settings saved for this print type and computer, applies them
                        // to r and sp, and sets pvType from the stored dialog choice. When it
                        // returns false it has already shown the user a warning or error, so this
                        // method returns quietly.
                        if (!SetReportParams(computerID, ref r, printType, ref pvType, ref sp))
                        {
                            return false;
                        }
                        break;
                    }
            }

            // Second stage: every route clears DefaultPaperSource, runs the report when its class
            // name is not on that route's skip list, then prints or shows it. The skip lists
            // differ between routes; for example rpt_HenvEpi is skipped only on the preview route
            // and run on the other two.
            switch (pvType)
            {
                case OpusPrintPreviewType.ShowPrinterDialog:
                    {
                        // With this false, the report uses the paper source set in its own
                        // PageSettings, which SetReportParams fills from the stored tray, instead
                        // of the printer's default tray.
                        r.PageSettings.DefaultPaperSource = false;
                        // Class names listed here are not run, so their Document must already hold
                        // pages when it reaches Print; any other type is run here to generate its
                        // pages first.
                        switch (r.GetType().Name)
                        {
                            case "rptNoTRefusjon141":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon151":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon161":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon171":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon181":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon191":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon201":
                                {
                                    break;
                                }

                            case "rpt_NAV080704":
                                {
                                    break;
                                }

                            case "rptNAV080704_2019A1":
                                {
                                    break;
                                }

                            case "rptStandardTemplateMaster":
                                {
                                    break;
                                }

                            // Ofte lagrede templates, disse trenger ikke params satt
                            case "ActiveReport":
                                {
                                    break;
                                }

                            case "rptKjOrtHenv":  //Fix for IE print of AR report
                                break;

                            default:
                                r.Run();
                                break;
                        }

                        Cursor.Current = Cursors.Default;
                        // Prints with the print dialog on the calling thread; the result of the
                        // dialog is not reflected in the return value.
                        Print(r, true, false);
                        break;
                    }

                case OpusPrintPreviewType.ShowReportViewer:
                    {
                        r.PageSettings.DefaultPaperSource = false;
                        // Skip list for the preview route; it adds the rptNoTSamleregning types
                        // and rpt_HenvEpi to the names skipped on the printer-dialog route.
                        switch (r.GetType().Name)
                        {
                            case "rptNoTSamleregning20":
                            case "rptNoTSamleregning19":
                            case "rptNoTSamleregning18":
                            case "rptNoTSamleregning17":
                            case "rptNoTSamleregning16":
                            case "rptNoTSamleregning15":
                            case "rptNoTSamleregning14":
                            case "rptNoTSamleregning13":
                            case "rptNoTSamleregning09":
                            case "rptNoTSamleregning08":
                            case "rptNoTSamleregning07":
                            case "rpt_NAV080704":
                            case "rptNAV080704_2019A1":
                            case "rptStandardTemplateMaster":
                            case "rpt_HenvEpi":
                                break;

                            case "rptNoTRefusjon141":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon151":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon161":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon171":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon181":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon191":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon201":
                                {
                                    break;
                                }

                            // Ofte lagrede templates, disse trenger ikke params satt
                            case "ActiveReport":
                                {
                                    break;
                                }
                            case "rptKjOrtHenv":  //Fix for IE print of AR report
                                break;

                            default:
                                r.Run();
                                break;
                        }

                        // Overrides the copy count on the report's printer only on this route. For
                        // example, with a count of 3, three copies are requested even when
                        // SetReportParams set 2 for rptKjOrtBehAvtale; a count of 0 keeps the
                        // earlier value.
                        if (numberOfCopies != 0)
                        {
                            r.Document.Printer.PrinterSettings.Copies = numberOfCopies;
                        }

                        // Reuses the form already set up by a rptNoTSamleregning case, so its
                        // contents-pane settings survive; every other type gets a plain form here.
                        if (frmPP == null)
                        {
                            frmPP = new frmPrintPreview(r, reportHeader, sp);
                        }

                        Cursor.Current = Cursors.Default;
                        // Modal; the method waits here until the preview form closes, and only an
                        // OK or Yes result counts as printed.
                        DialogResult res = frmPP.ShowDialog();
                        if ((res == DialogResult.OK) || (res == DialogResult.Yes))
                        {
                            printingRetVal = true;
                        }
                        break;
                    }

                case OpusPrintPreviewType.ShowNone:
                    {
                        r.PageSettings.DefaultPaperSource = false;
                        // Skip list for direct printing; rpt_HenvEpi is not listed here, so it is
                        // run on this route even though the preview route skips it.
                        switch (r.GetType().Name)
                        {
                            case "rptNoTSamleregning20":
                            case "rptNoTSamleregning19":
                            case "rptNoTSamleregning18":
                            case "rptNoTSamleregning17":
                            case "rptNoTSamleregning16":
                            case "rptNoTSamleregning15":
                            case "rptNoTSamleregning14":
                            case "rptNoTSamleregning13":
                            case "rptNoTSamleregning09":
                            case "rptNoTSamleregning08":
                            case "rptNoTSamleregning07":
                            case "rptNoTRefusjon141":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon151":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon161":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon171":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon181":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon191":
                                {
                                    break;
                                }

                            case "rptNoTRefusjon201":
                                {
                                    break;
                                }

                            // Fra web (XML lagret)
                            case "rpt_NAV080704":
                            case "rptNAV080704_2019A1":
                            case "rptStandardTemplateMaster":
                            case "ActiveReport":
                                {
                                    break;
                                }

                            case "rptKjOrtHenv":  //Fix for IE print of AR report
                                break;

                            default:
                                r.Run();
                                break;
                        }
                        // Without a dialog, Print hands the job to a background task and returns
                        // at once, so this method returns false before the printer has received
                        // the pages.
                        Print(r, false, false);

                        Cursor.Current = Cursors.Default;
                        break;
                    }
            }

            Cursor.Current = Cursors.Default;

            return printingRetVal;
        }

        /// <summary>
        /// With a dialog, printing runs on the calling thread and the progress-dialog flag is
        /// ignored, false being passed instead. Without one, the document is printed on a
        /// thread-pool task and the method returns immediately, so the caller should leave r
        /// unchanged until that print has finished.
        /// </summary>
        private static void Print(DataDynamics.ActiveReports.ActiveReport r, bool showPrintDialog, bool showPrintProgressDialog)
        {
            if (showPrintDialog)
            {
                r.Document.Print(true, false);              
            }
            else
            {
                System.Threading.Tasks.Task.Factory.StartNew(() => r.Document.Print(showPrintDialog, showPrintProgressDialog, false));
            }
        }

        /// <summary>
        /// Signature fits an EventHandler; it only clears the shared _PrintInProgress flag.
        /// </summary>
        private static void r_PrintProgress(object sender, EventArgs e)
        {
            _PrintInProgress = false;
        }

        /// <summary>
        /// Static, so any handler assigned here is shared by all callers in the process.
        /// </summary>
        public static EventHandler ReportPageEnd { get; set; }
       
        #region Printing help function(s)

        /// <summary>
        /// Same first stage as PrintReport, including the SetReportParams call and its early false
        /// return, but the route it picks does not change the outcome here: the report always ends
        /// in the preview form, shown maximized. It returns true only when that form closes with OK
        /// or Yes.
        /// </summary>
        public static bool PrintReportWithPreview(int computerID, DataDynamics.ActiveReports.ActiveReport r, string reportHeader, PrintType printType, bool maximized)
        {
            SystemPrinter sp = new SystemPrinter();
            bool printingRetVal = false;

            Cursor.Current = Cursors.WaitCursor;
            frmPrintPreview frmPP = null;
            OpusPrintPreviewType pvType = OpusPrintPreviewType.ShowReportViewer;

            if (reportHeader == null)
                reportHeader = "";

            switch (r.GetType().Name)
            {                       // Special logic because of treeview 
                case "rptDynamicDataset":
                case "ActiveReport":
                    {
                        pvType = GetPreviewType(printType, computerID);
                        break;
                    }

                case "rptNoTSamleregning07":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning Folketrygden 2007 - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 230;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning08":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning Folketrygden 2008 - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning09":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning13":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning14":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning15":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning16":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";
                        
                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning17":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning18":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }

                case "rptNoTSamleregning19":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }
                           
                       
                case "rptNoTSamleregning20":
                    {
                        pvType = OpusPrintPreviewType.ShowReportViewer;
                        frmPP = new frmPrintPreview(r, reportHeader, sp);
                        frmPP.Text = "Samleregning HELFO - ID ";

                        //treeview width
                        frmPP.arv.TableOfContents.Width = 300;
                        frmPP.arv.TableOfContents.Enabled = true;
                        frmPP.arv.TableOfContents.Visible = true;

                        //Print oppløsning
                        frmPP.arv.ReportViewer.Zoom = -1;
                        break;
                    }
                default:
                    {
                        if (!SetReportParams(computerID, ref r, printType, ref pvType, ref sp))
                        {
                            return false;
                        }
                        break;
                    }
            }


            // Set unconditionally here, so the tray chosen in the report's own page settings
            // applies to every type that reaches this point.
            r.PageSettings.DefaultPaperSource = false;

            // This skip list leaves out the rptNoTRefusjon types, rptStandardTemplateMaster and
            // rpt_HenvEpi, so unlike in PrintReport those are run here before the preview is
            // shown.
            switch (r.GetType().Name)
            {
                case "rptNoTSamleregning20":
                case "rptNoTSamleregning19":
                case "rptNoTSamleregning18":
                case "rptNoTSamleregning17":
                case "rptNoTSamleregning16":
                case "rptNoTSamleregning15":
                case "rptNoTSamleregning14":
                case "rptNoTSamleregning13":
                case "rptNoTSamleregning09":
                case "rptNoTSamleregning08":
                case "rptNoTSamleregning07":
                case "rpt_NAV080704":
                case "rptNAV080704_2019A1":
                case "ActiveReport":
                case "rptKjOrtHenv":
                    break;

                default:
                    {
                        r.Run();
                        break;
                    }
            }

            // A header that is empty or only whitespace counts as none and selects the
            // two-argument frmPrintPreview constructor; a form already built by a
            // rptNoTSamleregning case is kept either way.
            if (reportHeader.Trim() != "")
            {
                if (frmPP == null)
                {
                    frmPP = new frmPrintPreview(r, reportHeader, sp);
                }
            }

            else
            {
                if (frmPP == null)
                {
                    frmPP = new frmPrintPreview(r, sp);
                }
            }

            Cursor.Current = Cursors.Default;
            // The form is always opened maximized, whatever value the maximized argument has.
            frmPP.WindowState = FormWindowState.Maximized;
            DialogResult res = frmPP.ShowDialog();

            if ((res == DialogResult.OK) || (res == DialogResult.Yes))
            {
                printingRetVal = true;
            }

            Cursor.Current = Cursors.Default;

            return printingRetVal;
        }
     
        #endregion Printing help function(s)

        #region RT ticket (AppmtCard) print

        /// <summary>
        /// Printing MiniAppmtCard.
        /// Is called by MainDeskView and AppmtBook.
        /// </summary>
        public static bool PrintMiniAppmtCard()
        {
            // Uses the active computer from the OpusGlobal singleton.
            return PrintMiniAppmtCard(OpusGlobal.Instance().ActiveComputer.ComputerID);
        }

        /// <summary>
        /// Prints nothing itself: it returns true only when the AppmtCard settings for this
        /// computer load and their TinyFormat is not NoPrint, and false in both other cases.
        /// </summary>
        public static bool PrintMiniAppmtCard(int computerID)
        {
            OPUSPrinterSettings ps = new OPUSPrinterSettings();

            if (!ps.Load(PrintType.AppmtCard, computerID))
            {
                return false;
            }

            if (ps.TinyFormat == OpusConst.MiniTinyFormat.NoPrint)
            {
                return false;
            }

            return true;
        }

        #endregion

        /// <summary>
        /// Draws every page already generated in report.Document onto the SystemPrinter's graphics
        /// as one job, so the report must have been run before this call; with zero pages an empty
        /// job is started and ended. Any exception is shown to the user with a "(PrintUI.Print)"
        /// suffix and not passed on.
        /// </summary>
        private static void AlternativePrint(ref DataDynamics.ActiveReports.ActiveReport report, ref SystemPrinter sp)
        {
            try
            {
                sp.StartJob("OPUS report");
                Page page = new Page();
                // Pixel units on the printer graphics, while each page is switched to points
                // below; the page size in points is then used as the drawing bounds.
                sp.Graphics.PageUnit = GraphicsUnit.Pixel;

                // Page count is read once before the loop, so pages added while printing are not
                // drawn.
                int pageCount = report.Document.Pages.Count;
                RectangleF bounds = RectangleF.Empty;

                for (int i = 0; i < pageCount; i++)
                {
                    sp.StartPage();
                    page = report.Document.Pages[i];
                    page.Units = DataDynamics.ActiveReports.Document.Units.Point;

                    // Only the bounds size is taken from the page each time; its position comes
                    // from the Offset calls below.
                    bounds.Width = page.Width;
                    bounds.Height = page.Height;

                    // Rotation is applied only when the SystemPrinter and the report's printer
                    // disagree on orientation and this page is landscape; A5 and A4 each get their
                    // own offset, and other paper kinds are rotated without one.
                    if (sp.Landscape != report.Document.Printer.Landscape)
                    {
                        if (page.Orientation == DataDynamics.ActiveReports.Document.PageOrientation.Landscape)
                        {
                            sp.Graphics.RotateTransform(90);

                            if (report.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A5)
                            {
                                bounds.Offset(-0.16f, -5.5f);
                            }
                            else
                            {
                                if (report.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A4)
                                {
                                    bounds.Offset(-0.16f, -8f);
                                }
                            }
                        }
                    }
                    else
                    {
                        // When the orientations agree, only A4 paper gets an offset; other paper
                        // kinds are drawn at the bounds as they stand.
                        if (report.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A4)
                        {
                            bounds.Offset(-0.08f, 0.55f);
                        }
                    }

                    page.Draw(sp.Graphics, bounds);
                    sp.EndPage();
                }
                sp.EndJob();
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(ex.Message + "\n(PrintUI.Print)");
            }
        }

        /// <summary>
        /// Takes the first process whose name matches, brings its main window to the front through
        /// the user32 SetForegroundWindow call, sends the Ctrl+Alt+PrintScreen key chord with
        /// SendKeys.SendWait and reads the resulting bitmap back from the clipboard. It returns
        /// null when no such process is running; the clipboard calls need an STA thread.
        /// </summary>
        private class ScreenCapture
        {
            [DllImport("user32.dll", EntryPoint = "SetForegroundWindow")]
            public static extern int SetForegroundWindow(int hwnd);
            public static Bitmap PrintActiveWindow()
            {
                Process[] AppCaption = Process.GetProcessesByName("opusclient");
                Bitmap ret = null;
                if (AppCaption.Length != 0)
                {
                    SetForegroundWindow(AppCaption[0].MainWindowHandle.ToInt32());
                    SendKeys.SendWait("^%{PRTSC}");
                    ret = (Bitmap)Clipboard.GetDataObject().GetData("Bitmap");
                }
                return ret;
         
            }
        }

        /// <summary>
        /// Copies only the form's client area from the screen, so the form is brought to the front
        /// and activated first; any window still covering it at that moment is captured too. The
        /// bitmap becomes the picture of a landscape rptGeneralPrint report shown through
        /// PreviewReport, and the same bitmap is returned, shared with that report.
        /// </summary>
        public static Bitmap CaptureScreen(ref Form frmToPrint)
        {
            Cursor.Current = Cursors.WaitCursor;
            frmToPrint.BringToFront();
            frmToPrint.Activate();

            Bitmap image = new Bitmap(frmToPrint.ClientRectangle.Width, frmToPrint.ClientRectangle.Height);
            Image theImage = image;
            Graphics theGraphics = System.Drawing.Graphics.FromImage(theImage);

            // Screen position of the client area's top-left corner; copying from there with the
            // client size leaves out the title bar and borders.
            Point theScreenCoords = frmToPrint.PointToScreen(new Point(0, 0));
            theGraphics.CopyFromScreen(theScreenCoords, new Point(0, 0), theImage.Size);
            theGraphics.Dispose();

            string theHeader = frmToPrint.Text;
            // Only a form named exactly "Journal" gets a second header line with the active
            // customer's number, displayed name and displayed personal number, taken from the
            // OpusGlobal singleton.
            if (frmToPrint.Name == "Journal")
            {
                theHeader += Environment.NewLine + OpusGlobal.Instance().ActiveCustomer.CustomerNumber.ToString()
                    + " " + OpusGlobal.Instance().ActiveCustomer.DisplayedName
                    + " " + OpusGlobal.Instance().ActiveCustomer.DisplayedPersonalNo;
            }

            rptGeneralPrint rpt = new rptGeneralPrint(theHeader);
            rpt.pic1.Image = image;
            rpt.Document.Printer.Landscape = true;
            // PreviewReport runs the report again before showing it.
            rpt.Run();
            PreviewReport(rpt);

            Cursor.Current = Cursors.Default;

            return image;
        }

        /// <summary>
        /// Copies the given image into a new Bitmap, puts it in an rptGeneralPrint report titled
        /// "Test" and previews it. Clip sizing with top-left alignment means an image larger than
        /// the picture control is cut off at the right and bottom rather than scaled; the
        /// orientation is left at the report's default.
        /// </summary>
        public static Bitmap CaptureScreen(ref Image img)
        {
            Bitmap image = new Bitmap(img);
            rptGeneralPrint rpt = new rptGeneralPrint("Test");

            rpt.pic1.Image = image;
            rpt.pic1.SizeMode = SizeModes.Clip;
            rpt.pic1.PictureAlignment = PictureAlignment.TopLeft;

            rpt.Run();
            PreviewReport(rpt);

            return image;
        }

        /// <summary>
        /// Runs the report, opens it in frmPrintPreview titled with the document name, and returns
        /// true only when the form closes with OK or Yes; the CaptureScreen callers ignore that
        /// result.
        /// </summary>
        private static bool PreviewReport(DataDynamics.ActiveReports.ActiveReport r)
        {
            SystemPrinter sp = new SystemPrinter();

            bool printingRetVal = false;

            r.Run();
            
            frmPrintPreview frmPP = new frmPrintPreview(r, r.Document.Name, sp);

            frmPP.Text = frmPP.arv.Document.Name.ToString();

            
            DialogResult res = frmPP.ShowDialog();
            if ((res == DialogResult.OK) || (res == DialogResult.Yes))
            {

                printingRetVal = true;
            }

            return printingRetVal;
        }
        #region Assign Paper driver proerties
        /// <summary>
        /// Tilordne PrintParams på utskrift
        /// </summary>
        private static bool SetReportParams(int computerID, ref DataDynamics.ActiveReports.ActiveReport ar, PrintType type, ref OpusPrintPreviewType pvType, ref SystemPrinter sp)
        {
            // Applies the saved settings in a fixed order: printer name, copies, orientation,
            // margins, tray and paper size onto the report's printer, then the same values onto
            // sp, then the route from the stored PrintDialog value. Each failed load or
            // out-of-range index shows a message and returns false at once, leaving ar and sp with
            // whatever had been applied before that point.
            OPUSPrinterSettings ps = new OPUSPrinterSettings();
            if (!ps.Load(type, computerID))
            {
                UserMessage.ShowWarning(Resources.ResText_NoDefaultPrinter);
                return false;
            }
            // Replaces the stored name with the installed printer's exact spelling when they
            // differ only in case; a name that matches nothing passes through unchanged.
            ps.PrinterName = MatchInstalledPrinterName(ps.PrinterName);

            ar.Document.Printer.PrinterName = ps.PrinterName;

            #region Beh.avt
            // This report type always prints two copies, whatever count is stored; the value also
            // flows into sp.Copies below.
            if (ar.GetType().Name == "rptKjOrtBehAvtale")
            {
                ps.Copies = 2;
            }
            #endregion

            ar.Document.Printer.PrinterSettings.Copies = ps.Copies;
            ar.Document.Printer.Landscape = ps.Landscape;
            // Each margin is replaced only when its stored value is above zero; zero or a negative
            // value keeps the margin designed into the report. For example a stored top margin of
            // 20 becomes 0.78 and a stored 0 leaves the top untouched.
            if (ps.TopMargin > 0)
            {
                ar.PageSettings.Margins.Top = ps.TopMargin * _inchConst;
            }
            if (ps.RightMargin > 0)
            {
            ar.PageSettings.Margins.Right = ps.RightMargin * _inchConst;
            }
            if (ps.LeftMargin > 0)
            {
                ar.PageSettings.Margins.Left = ps.LeftMargin * _inchConst;
            }
            if (ps.BottomMargin > 0)
            {
                ar.PageSettings.Margins.Bottom = ps.BottomMargin * _inchConst;
            }

            bool usePaperSources = ar.Document.Printer.PrinterSettings.PaperSources.Count > 0;
            
            // The stored paper source is an index into the printer's current tray list; an index
            // at or past the end means the saved setting does not fit this printer, so printing
            // stops with an error instead of picking a wrong tray. With no trays reported, the
            // check and the tray choice are skipped.
            if (usePaperSources && ps.PaperSource >= ar.Document.Printer.PrinterSettings.PaperSources.Count)
            {
                // The resource text holds a literal backslash-n, turned into a real line break
                // here; the printer name fills the placeholder.
                UserMessage.ShowError(string.Format(Resources.ResText_PrinterPaperSourceNotFound.Replace(@"\n", "\n"), ps.PrinterName));
                return false;
            }
            if (usePaperSources)
            {
                // The tray is set both as the printer's default page setting and as the report's
                // PaperSource kind, so the choice holds whichever of the two the print path reads.
                ar.Document.Printer.PrinterSettings.DefaultPageSettings.PaperSource =
                    ar.Document.Printer.PrinterSettings.PaperSources[ps.PaperSource];
                ar.PageSettings.PaperSource = ar.Document.Printer.PrinterSettings.PaperSources[ps.PaperSource].Kind;
            }

            // Unlike the tray, the paper size is always required: with three sizes listed, a
            // stored index of 3 or more, or any index when the list is empty, stops printing with
            // an error.
            if (ps.PaperSize >= ar.Document.Printer.PrinterSettings.PaperSizes.Count)
            {
                UserMessage.ShowError(string.Format(Resources.ResText_PrinterPaperSizeNotFound.Replace(@"\n", "\n"), ps.PrinterName));
                return false;
            }
            ar.Document.Printer.PaperSize = ar.Document.Printer.PrinterSettings.PaperSizes[ps.PaperSize];

            // sp gets the same name, copies, tray, size and orientation, but each index is checked
            // again against sp's own tray and size lists rather than those of the report's
            // printer.
            sp.PrinterName = ps.PrinterName;
            sp.Copies = ps.Copies;
            
            if (usePaperSources)
            {
                if (ps.PaperSource >= sp.PaperSources.Count)
                {
                    UserMessage.ShowError(string.Format(Resources.ResText_PrinterPaperSourceNotFound.Replace(@"\n", "\n"), ps.PrinterName));
                    return false;
                }
                sp.PaperSource = sp.PaperSources[ps.PaperSource];
            }
            if (ps.PaperSize >= sp.PaperSizes.Count)
            {
                UserMessage.ShowError(string.Format(Resources.ResText_PrinterPaperSizeNotFound.Replace(@"\n", "\n"), ps.PrinterName));
                return false;
            }
            sp.PaperSize = sp.PaperSizes[ps.PaperSize];
            sp.Landscape = ps.Landscape;

            // A PrintDialog value that matches none of these cases leaves pvType as the caller
            // passed it, which is ShowReportViewer in both callers.
            switch (ps.PrintDialog)
            {
                case PrintDialog.No:
                    pvType = OpusPrintPreviewType.ShowNone;
                    break;
                case PrintDialog.Yes:
                    pvType = OpusPrintPreviewType.ShowPrinterDialog;
                    break;
                case PrintDialog.Preview:
                    pvType = OpusPrintPreviewType.ShowReportViewer;
                    break;
            }

            return true;
        }

        /// <summary>
        /// Case insensitive match of printer name
        /// </summary>
        private static string MatchInstalledPrinterName(string printerName)
        {
            // Looks first for an exact, case-sensitive match and then compares lower-cased names,
            // returning the installed spelling; for example a stored "office printer" with "Office
            // Printer" installed comes back as "Office Printer". Any exception, including the one
            // a null name raises in the second loop, is swallowed, and the input comes back
            // unchanged, so null returns null.
            try
            {
                PrinterSettings.StringCollection pc = PrinterSettings.InstalledPrinters;
                foreach (object o in pc)
                {
                    if ((string)o == printerName)
                    {
                        return printerName;
                    }
                }
                foreach (string s in pc)
                {
                    if (s.ToLower() == printerName.ToLower())
                    {
                        return s;
                    }
                }
            }
            catch
            {
            }
            return printerName;
        }

        /// <summary>
        /// Hjelpef for wrapper rutiner (forhåndsviser eller skriverdialog)
        /// </summary>
        private static OpusPrintPreviewType GetPreviewType(PrintType type, int computerID)
        {
            // Unlike SetReportParams, a failed load does not abort: after the warning the printer
            // dialog is used, and an unknown PrintDialog value also falls back to the printer
            // dialog.
            OPUSPrinterSettings ps = new OPUSPrinterSettings();
            if (!ps.Load(type, computerID))
            {
                UserMessage.ShowWarning(Resources.ResText_NoDefaultPrinter);
                return OpusPrintPreviewType.ShowPrinterDialog;
            }
            switch (ps.PrintDialog)
            {
                case PrintDialog.No:
                    return OpusPrintPreviewType.ShowNone;
                case PrintDialog.Yes:
                    return OpusPrintPreviewType.ShowPrinterDialog;
                case PrintDialog.Preview:
                    return OpusPrintPreviewType.ShowReportViewer;
                default:
                    return OpusPrintPreviewType.ShowPrinterDialog;
            }
        }
        #endregion
    }   

    /// <summary>
    /// Opens the report generator form filled with the data set from ReportGeneratorFakeData and
    /// blocks until the user closes it.
    /// </summary>
    public static class ReportGeneratorDemo
    {
        public static void Run()
        {
            // Instantiate the UI
            frmReportGenerator DemoWindow = new frmReportGenerator();

            // Get the dummy report data
            ReportGeneratorFakeData Data = new ReportGeneratorFakeData();
            // The data set is assigned before the form is shown, so it is already loaded when the
            // dialog opens.
            DemoWindow.DataSet = Data.GetDataSet();
            DemoWindow.Text = "RapportGenerator Demo";

            // Show, and let the user play with it
            DemoWindow.ShowDialog();
        }
    }
}

/*
 * Shows an ActiveReports report in a viewer form and reworks the viewer toolbar to add a
 * direct-to-printer path, a printer settings button and PDF or zipped-PDF export. A constructor
 * binds the report's document to the viewer. The Load handler inserts the print tools and then
 * calls setexportbuttons for the export tools. arv_ToolClick routes each click by tool Id to
 * AlternativePrint, the printer's setup dialog, Close or exportPdf, so the Ids assigned when tools
 * are created must match its switch cases. exportPdf writes the PDF to the temp folder and then
 * copies or zips it to the path the user picks.
 */
using OPUS.BusinessLogic;
using OPUS.UI;
using C1.Win.C1TrueDBGrid;
using System;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Microsoft.VisualBasic;
using System.ComponentModel;
namespace OPUS.UI.General
{
	public class frmPrintPreview: OPUS.UI.General.frmBase
	{
        #region Properties

        private OPUS.Global.OpusGlobal _objGlobal;
		/// <summary>
		/// Printer supplied by the caller, used by AlternativePrint for the page loop and by the
		/// Settings tool for its setup dialog.
		/// </summary>
		private DataDynamics.ActiveReports.Interop.SystemPrinter _systemPrinter;
        #endregion

        #region PreviewForm

        #region Windows Form Designer generated code

        public System.Windows.Forms.PrintDialog printDialog1;
        public DataDynamics.ActiveReports.Viewer.Viewer arv;
        private DataDynamics.ActiveReports.Export.Pdf.PdfExport pdfExport1;
        public DataDynamics.ActiveReports.ActiveReport _rpt;
        private System.Windows.Forms.SaveFileDialog saveFileDialog1;
        private System.Windows.Forms.ImageList imageList1;
        private System.ComponentModel.IContainer components;

        #endregion


        public frmPrintPreview(DataDynamics.ActiveReports.ActiveReport rpt, DataDynamics.ActiveReports.Interop.SystemPrinter systemPrinter)
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
             
            _rpt = rpt;
            // Replaces the empty placeholder document set in InitializeComponent, so the viewer,
            // AlternativePrint and exportPdf all work from the same report document.
            arv.Document = _rpt.Document;
            _systemPrinter = systemPrinter;

            _objGlobal = OPUS.Global.OpusGlobal.Instance();
        }

        /// <summary>
        /// Base name for the temp PDF and the suggested save name. Only the three-argument
        /// constructor sets it, so with the other constructor it stays null, and string
        /// concatenation treats it as empty.
        /// </summary>
        private string _exportFile;

        public frmPrintPreview(DataDynamics.ActiveReports.ActiveReport rpt,string exportFile, DataDynamics.ActiveReports.Interop.SystemPrinter systemPrinter)
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();

            _exportFile = exportFile;
            _rpt = rpt;
            arv.Document = _rpt.Document;
            _systemPrinter = systemPrinter;

            _objGlobal = OPUS.Global.OpusGlobal.Instance();
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            // Managed components are released only on an explicit dispose, not from a finalizer.
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmPrintPreview));
            this.printDialog1 = new System.Windows.Forms.PrintDialog();
            this.arv = new DataDynamics.ActiveReports.Viewer.Viewer();
            this.pdfExport1 = new DataDynamics.ActiveReports.Export.Pdf.PdfExport();
            this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // printDialog1
            // 
            this.printDialog1.UseEXDialog = true;
            // 
            // arv
            // 
            this.arv.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.arv.BackColor = System.Drawing.SystemColors.Control;
            this.arv.Document = new DataDynamics.ActiveReports.Document.Document("ARNet Document");
            this.arv.Location = new System.Drawing.Point(1, 1);
            this.arv.Name = "arv";
            this.arv.ReportViewer.BackColor = System.Drawing.SystemColors.Control;
            this.arv.ReportViewer.CurrentPage = 0;
            this.arv.ReportViewer.MultiplePageCols = 3;
            this.arv.ReportViewer.MultiplePageRows = 2;
            this.arv.ReportViewer.ViewType = DataDynamics.ActiveReports.Viewer.ViewType.Normal;
            this.arv.Size = new System.Drawing.Size(988, 661);
            this.arv.TabIndex = 0;
            this.arv.TableOfContents.Text = "Table Of Contents";
            this.arv.TableOfContents.Width = 200;
            this.arv.TabTitleLength = 35;
            this.arv.Toolbar.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.arv.ToolClick += new DataDynamics.ActiveReports.Toolbar.ToolClickEventHandler(this.arv_ToolClick);
            // 
            // pdfExport1
            // 
            this.pdfExport1.Security.Permissions = ((DataDynamics.ActiveReports.Export.Pdf.PdfPermissions)((((((DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowPrint | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowModifyContents) 
            | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowCopy) 
            | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowModifyAnnotations) 
            | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowFillIn) 
            | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowAccessibleReaders) 
            | DataDynamics.ActiveReports.Export.Pdf.PdfPermissions.AllowAssembly));
            // 
            // imageList1
            // 
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "pdf_16.png");
            this.imageList1.Images.SetKeyName(1, "zip_16.png");
            // 
            // frmPrintPreview
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(992, 666);
            this.Controls.Add(this.arv);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimizeBox = false;
            this.Name = "frmPrintPreview";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Report Viewer";
            this.Load += new System.EventHandler(this.frmPrintPreview_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);

		}
		#endregion

        #endregion

        #region Form Events

		private void frmPrintPreview_Load(object sender, System.EventArgs e)
		{
            // Hides the viewer tool with Id 0 before the custom tools are inserted ahead of it.
            arv.Toolbar.Tools.ToolById(0).Visible = false;

            DataDynamics.ActiveReports.Toolbar.Button alternativePrint = new DataDynamics.ActiveReports.Toolbar.Button();
            alternativePrint.Caption = "PRINT2";
            alternativePrint.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.Normal;
            alternativePrint.Id = 1010;
            // Index 0 makes PRINT2 the first tool. Its Id 1010 is the case that runs
            // AlternativePrint.
            arv.Toolbar.Tools.Insert(0, alternativePrint);

            DataDynamics.ActiveReports.Toolbar.Separator separator = new DataDynamics.ActiveReports.Toolbar.Separator();
            separator.Id = 1013;
            arv.Toolbar.Tools.Insert(1, separator);

            DataDynamics.ActiveReports.Toolbar.Button printsetup = new DataDynamics.ActiveReports.Toolbar.Button();
            printsetup.Caption = "Settings";
            printsetup.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.Normal;
            printsetup.Id = 1015;
            arv.Toolbar.Tools.Insert(2, printsetup);

            // Indexes count after the three inserts above, so a built-in tool that was at index 1
            // has shifted to 4 and is the one removed.
            arv.Toolbar.Tools.RemoveAt(4);

            // The new print tools show only when Ctrl is held while the form loads. Otherwise they
            // exist but stay hidden, while the separator with Id 1013 stays visible.
            if (((Control.ModifierKeys & Keys.Control) == Keys.Control))
            {
                // setexportbuttons later inserts at fixed indexes 3 to 6, which pushes this
                // separator to index 7, after the export group.
                arv.Toolbar.Tools.Insert(3, new DataDynamics.ActiveReports.Toolbar.Separator());
                alternativePrint.Visible = true;
                printsetup.Visible = true;
            }
            else
            {
                alternativePrint.Visible = false;
                printsetup.Visible = false;
            }

            // This must run after the reshuffle above, because its inserts use absolute toolbar
            // indexes.
            setexportbuttons();
		}

        #endregion

        #region Functions

		private void AlternativePrint()
		{
			try
			{
                this.Cursor = Cursors.WaitCursor;

                // Each page below is wrapped in StartPage and EndPage, and EndJob then closes the
                // job opened here.
                _systemPrinter.StartJob("OPUS report");
				
				// Pixel units on the printer graphics match the pixel units set on each page, so
				// the rectangle built from page width and height is in the same units it is drawn
				// in.
				_systemPrinter.Graphics.PageUnit = GraphicsUnit.Pixel;

				DataDynamics.ActiveReports.Document.Page currentPage = new DataDynamics.ActiveReports.Document.Page();
                
				// Pages are taken from the report document at click time, not from the viewer.
				int iPageCount = _rpt.Document.Pages.Count;
				
				RectangleF pageDimensions = RectangleF.Empty;

				for (int i = 0; i < iPageCount; i++)
				{
					_systemPrinter.StartPage();

					currentPage = _rpt.Document.Pages[i];

					// Units are set before Width and Height are read so that both come back in
					// pixels.
					currentPage.Units = DataDynamics.ActiveReports.Document.Units.Pixel;
					pageDimensions.Location = PointF.Empty;
					pageDimensions.Width = currentPage.Width;
					pageDimensions.Height = currentPage.Height;

					//Check if we need to rotate the image, because the orientation of the Active Reports' report has changed
					if (currentPage.Orientation == DataDynamics.ActiveReports.Document.PageOrientation.Landscape)
					{
						_systemPrinter.Graphics.RotateTransform(90);

						// Only A5 and A4 get fixed offsets; any other paper kind is drawn at the
						// origin unshifted.
						if (_rpt.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A5)
							pageDimensions.Offset(-.16f, -5.5f);
						else if (_rpt.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A4)
							pageDimensions.Offset(-.16f, -8);
					}
					else if (_rpt.Document.Printer.PaperKind == System.Drawing.Printing.PaperKind.A4)
						pageDimensions.Offset(-.08f, .55f);


					// Draws the page into the rectangle on the printer graphics.
					currentPage.Draw(_systemPrinter.Graphics, pageDimensions);

					_systemPrinter.EndPage();
				}
				
				_systemPrinter.EndJob();
				this.Cursor = Cursors.Default;
			}
			catch(Exception exp)
			{
				// The text shown is the exception message plus a tag naming this form, and the
				// cursor is restored as on success.
				UserMessage.ShowError(exp.Message + "\n(frmPrintPreview.Print)");
				this.Cursor = Cursors.Default;
			}
		}

        #endregion

        private void arv_ToolClick(object sender, DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs e)
        {
            // Ids 1010 and 1015 come from the Load handler, and 996 and 998 come from
            // setexportbuttons.
            switch (e.Tool.Id)
            {
                case 1010:
                    AlternativePrint();
                    break;
                case 1015:
                    _systemPrinter.SetupDialog();
                    break;
                case 994:
                    Close();
                    break;
                case 996:
                    exportPdf(true);
                    break;
                case 998:
                    exportPdf(false);
                    break;
            }
            
        }

        private void exportPdf(bool zipped)
        {
            try
            {
                string tempPathExport = System.IO.Path.GetTempPath();
                string currentfile = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory);
                // GetTempPath returns a path ending in a separator, so with _exportFile "Invoice"
                // this becomes the temp folder followed by "Invoice.pdf".
                string fnameTemp = tempPathExport + this._exportFile + ".pdf";

                string fname = "";

                {
                    if (zipped)
                    {
                        saveFileDialog1.Title = Properties.Resources.ResText_SelectFile;
                        saveFileDialog1.Filter = "Zipped PDF (ZIP)|*.zip";
                        saveFileDialog1.FileName = _exportFile + ".zip";
                    }
                    else
                    {
                        saveFileDialog1.Title = Properties.Resources.ResText_SelectFile;
                        saveFileDialog1.Filter = "PDF|*.pdf";
                        saveFileDialog1.FileName = _exportFile + ".pdf";
                    }
                    saveFileDialog1.FilterIndex = 1;
                    saveFileDialog1.OverwritePrompt = true;                    

                    // Any result other than Cancel proceeds. OverwritePrompt has already asked
                    // about an existing file, so the delete below only clears it for the copy.
                    if (saveFileDialog1.ShowDialog() != DialogResult.Cancel)
                    {
                        fname = saveFileDialog1.FileName;
                        // File.Copy without an overwrite flag throws if the target exists, so the
                        // chosen file is removed first.
                        System.IO.File.Delete(fname);
                    }
                    else
                    {
                        return;
                    } 
                }

                // Clears a temp file left by an earlier export that failed after exporting but
                // before cleanup.
                if (System.IO.File.Exists(fnameTemp))
                {
                    System.IO.File.Delete(fnameTemp);
                }

                if (pdfExport1 == null)
                    pdfExport1 = new DataDynamics.ActiveReports.Export.Pdf.PdfExport();

                // Exports as PDF 1.4 to the temp path, never directly to the chosen file.
                pdfExport1.Version = DataDynamics.ActiveReports.Export.Pdf.PdfVersion.Version14;
                pdfExport1.Export(_rpt.Document, fnameTemp);


                if (zipped)
                {
                    // For the zipped case the PDF from the temp folder is added to an archive
                    // saved at the chosen path.
                    Ionic.Zip.ZipFile zip = new Ionic.Zip.ZipFile(fname);
                    zip.AddFile(fnameTemp);
                    zip.Save();
                }
                else
                {
                    System.IO.File.Copy(fnameTemp, fname);
                }

                // Reached only on success. If an exception occurs first, the temp file stays until
                // the next export removes it.
                System.IO.File.Delete(fnameTemp);
											
            }
            catch (Exception exp)
            {
                // Errors go through the base form's HandleError, not the message box used by
                // AlternativePrint.
                HandleError(exp);	//an exception has occured, handle the error
            }

        }


        private void setexportbuttons()
        {
            // The two icons are appended to the toolbar image list, and the ImageIndex values
            // below count back from the end. For example, 20 existing images become 22, with the
            // PDF icon at 20 and the ZIP icon at 21. These adds must stay before the buttons and
            // in this order.
            arv.Toolbar.Images.Images.Add(imageList1.Images[0]);
            arv.Toolbar.Images.Images.Add(imageList1.Images[1]);

            DataDynamics.ActiveReports.Toolbar.Separator separator1 = new DataDynamics.ActiveReports.Toolbar.Separator();
            separator1.Id = 999;
            // Indexes 3 to 6 place the export group right after PRINT2, its separator and
            // Settings.
            arv.Toolbar.Tools.Insert(3, separator1);
            
            DataDynamics.ActiveReports.Toolbar.Button exportbuttonpdf = new DataDynamics.ActiveReports.Toolbar.Button();
            exportbuttonpdf.Caption = "PDF...";  //vises når toolbar style text eller textandpicture
            exportbuttonpdf.ToolTip = "Export PDF"; //vises når toolbar style shows picture
            exportbuttonpdf.ImageIndex = arv.Toolbar.Images.Images.Count -2;       //vises når toolbar style shows picture
            exportbuttonpdf.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ToggleButton;
            // Id 998 runs exportPdf without zipping.
            exportbuttonpdf.Id = 998;
            arv.Toolbar.Tools.Insert(4, exportbuttonpdf);

            DataDynamics.ActiveReports.Toolbar.Separator separator2 = new DataDynamics.ActiveReports.Toolbar.Separator();
            separator2.Id = 997;
            arv.Toolbar.Tools.Insert(5, separator2);
            
            DataDynamics.ActiveReports.Toolbar.Button exportbuttonzip = new DataDynamics.ActiveReports.Toolbar.Button();
            exportbuttonzip.Caption = "ZIP...";
            exportbuttonzip.ToolTip = "Export zipped PDF";
            exportbuttonzip.ImageIndex = arv.Toolbar.Images.Images.Count - 1;
            exportbuttonzip.ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.ToggleButton;
            // Id 996 runs exportPdf with zipping.
            exportbuttonzip.Id = 996;
            arv.Toolbar.Tools.Insert(6, exportbuttonzip);
        }
	}
}

/*
 * Builds an ActiveReports report whose column headers and detail controls are generated at run
 * time from a list of RowStyle column definitions bound to one table of a DataSet. The constructor
 * fills the four header labels, optionally hides the print-info block, sorts the definitions by
 * VisiblePosition and then calls createReportLayout_1. That method places one header label, and
 * where a data field is set one detail control, per column with a positive width. As the columns
 * grow past the print width, the page switches to landscape, and past a fixed break point a marker
 * line is shown. At run time ReportStart fills the print info and logo, and each detail row's
 * Format event can bold the whole row.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using Opus = OPUS.Data.Main;
using OPUS.Main;
using OPUS.Global;
using OPUS.UI.Scheduler.Properties;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.Scheduler.Reports
{
	/// <summary>
	/// Erstellt einen dynamischen Report für die AppointmentStatistics.
	/// </summary>
	public class rptAppointmentStatistics : ActiveReport
	{
		#region Private Fields

		/// <summary>
		/// Read in createReportLayout_1 to look up each column's data type in the table named by
		/// DataMember.
		/// </summary>
		DataSet _ds;
		/// <summary>
		/// Column header labels grow by this multiple of the default label height, and the page
		/// header grows by the same amount.
		/// </summary>
		float _labelHeightFactor = 2.2f;
		/// <summary>
		/// Set once the break line has been placed, so the break-point branch in the layout loop
		/// runs at most once.
		/// </summary>
		bool _endOfFirstPage = false;
        private bool _hasGrid;

		/// <summary>
		/// Horizontal gap in inches added after each column.
		/// </summary>
		const float _space = 0.05f;
		/// <summary>
		/// Inches per centimetre, used by getInch.
		/// </summary>
		const float _inch = 0.39f;

		/// <summary>
		/// Subtracted from the Top of each column header label.
		/// </summary>
		float _yOffset = 0;

		private PageHeader rptPageHeader;
		private Detail rptDetail;
		private PageFooter pageFooter;
		/// <summary>
		/// Print-info labels one to five and the logo are filled in the ReportStart handler.
		/// </summary>
		private Label arlblPrintInfo1;
		private Label arlblPrintInfo2;
		private Label arlblPrintInfo3;
		private Label arlblPrintInfo4;
		private Picture arpictureLogo;
		private Label arlblPrintInfo5;
		private Line arLine1;
		private Label arlblHeader4;
		private Label arlblHeader2;
		private Label arlblHeader1;
		private Label arlblHeader3;
		/// <summary>
		/// Hidden until the layout loop passes the landscape break point.
		/// </summary>
		private Line arLineSecPage;
		#endregion
		#region Constructors

		private rptAppointmentStatistics()
		{
			// Different from the "Code Behind Sample" this constructor is private
			// because we need from outside always pass a Datatable.
			//
			// This is required in order to allow to open the InDesigner view
			// on this file     
			InitializeComponent();
		}

        /// <summary>
        /// Delegates with hasGrid false, so the detail text boxes are drawn without borders.
        /// </summary>
        public rptAppointmentStatistics(DataSet ds_data,
                                           string dataMember,
                                           List<RowStyle> rsl,
                                           bool licenceVisible,
                                           string header1,
                                           string header2,
                                           string header3,
                                           string header4)
            : this(ds_data, dataMember, rsl, licenceVisible, header1, header2, header3, header4, false)
        {
        }
        
        /// <summary>
		/// Class constructor
		/// </summary> 
		/// <param name="ds_data">data source for the report</param>
		/// <param name="dataMember">table of the data source shown in the report</param>
		public rptAppointmentStatistics(DataSet ds_data,
                                           string dataMember,
                                           List<RowStyle> rsl,
		                                   bool licenceVisible, 
                                           string header1, 
                                           string header2, 
                                           string header3, 
                                           string header4,
                                           bool hasGrid)
		{
            // Must be set before createReportLayout_1 runs, because it decides whether the text
            // boxes get borders.
            _hasGrid = hasGrid;
			//Needed to allow InDesigner support
			InitializeComponent();
			// set data source for report
			this._ds = ds_data;
			//Header befüllen
			this.arlblHeader1.Text = header1;
			// These texts are set after InitializeComponent, which clears every label's Text.
			this.arlblHeader2.Text = header2;
			this.arlblHeader3.Text = header3;
			this.arlblHeader4.Text = header4;

			// Licence ausblenden
			if (licenceVisible != true)
			{
				// Hides the five print-info labels and the logo. The header height itself is not
				// reduced.
				hideLicence();
			}
			else 
			{
				_yOffset = 0;
			}

            // Sorts the caller's list in place, so the caller also sees it reordered by
            // VisiblePosition.
            rsl.Sort(rowStyleSort);

			// DataMember must be set before the layout is built, because the loop reads
			// this.DataMember to find the table.
			this.DataSource = ds_data;
			this.DataMember = dataMember;
			// create report layout from table definition
			createReportLayout_1(ref rsl);
		}
		#endregion
		#region Methods

		/// <summary>
		/// Walks the sorted list with a running currentLeft in inches. Columns with a width of zero
		/// or less are skipped. Columns with a null DataField get a header label but no detail
		/// control.
		/// </summary>
		private void createReportLayout_1(ref List<RowStyle> list)
		{
			Label arlabl;
			TextBox artextbox;
			float currentLeft = 0;
			// Lies beyond the 11.2 inch landscape print width.
			float landscapeBreakPoint = 11.5F;

			// Moves arLine1 to the new bottom of the grown header, so the underline sits below the
			// column labels.
			this.rptPageHeader.Height += new Label().Height * _labelHeightFactor;
			this.arLine1.Top = this.rptPageHeader.Height;
			
            for (int i = 0; i < list.Count; i++)
			{
				// Label um die Spalte in den PageHeader zu zeichnen.
				arlabl = new Label();
				// Column header labels sit at a fixed Top of 1.25 inches.
				arlabl.Top = 1.25f -_yOffset;
				arlabl.Left = currentLeft;
				// The label ends up 3.2 times its default height.
				arlabl.Height += arlabl.Height * _labelHeightFactor;

				if (list[i].ColumnWidth > 0)
				{
					// Ermitteln der Usereinstellung
					arlabl.Width = getInch(list[i].ColumnWidth);

					// Den Header setzen
					arlabl.Text = list[i].HeaderText;
					// Header bolding compares the label text with resource strings, not with the
					// data field.
					if (arlabl.Text == Properties.Resources.frmAppointmentStatistics_SumPriCliNotMet ||
						arlabl.Text == Properties.Resources.frmAppointmentStatistics_SumPriCli ||
						arlabl.Text == Properties.Resources.frmAppointmentStatistics_NumOfFinPriCli)
					{
						arlabl.Style = @"font-weight: bold;";
					}

					// Die Spalte wird in den Body gezeichet.
					if (list[i].DataField != null)
					{
						// Der Datentyp ist Boolean, 
						// CheckBox wird erstell
						if (_ds.Tables[this.DataMember].Columns[list[i].DataField].DataType == typeof(bool))
						{
							// A boolean column renders as a centred check box. The type lookup
							// throws if DataField is not a column of the table.
							DataDynamics.ActiveReports.CheckBox arCheckbox = new DataDynamics.ActiveReports.CheckBox();
							arCheckbox.Left = currentLeft;
							arCheckbox.Width = arlabl.Width;
							arCheckbox.CheckAlignment = ContentAlignment.MiddleCenter;
							arCheckbox.DataField = list[i].DataField;
							this.rptDetail.Controls.Add(arCheckbox);
						}
							// TextBox wird erstell
						else
						{
							artextbox = new TextBox();

							// Ermitteln der Usereinstellung
							artextbox.Left = currentLeft;
							artextbox.Width = arlabl.Width;
							artextbox.DataField = list[i].DataField;

							// Format setzen
							if (list[i].Format != null)
							{
								// Format is only applied when given, otherwise the text box keeps
								// its default output.
								artextbox.OutputFormat = list[i].Format;
							}

							// FettDruck --> wenn es um die Gesamtanzahl der Termine geht
							if (list[i].DataField == @"SumPriCli" || list[i].DataField == @"SumPriCliNoMeet")
							{
								// Bolding here keys on the data field name, unlike the header
								// check above.
								artextbox.Style = @"font-weight: bold;";
							}

                            // Drucken mit Umrandung
                            if (_hasGrid)
                            {
                                // Borders are drawn only when the report is built with hasGrid.
                                artextbox.Border.TopStyle = BorderLineStyle.Solid;
                                artextbox.Border.BottomStyle = BorderLineStyle.Solid;
                                artextbox.Border.LeftStyle = BorderLineStyle.Solid;
                                artextbox.Border.RightStyle = BorderLineStyle.Solid;
                                // With a grid, the text box is sized from the label height. Its
                                // width uses the converted inch width of the column label.
                                artextbox.Height = arlabl.Height - 0.41F;
                                artextbox.Width = arlabl.Width;      
                            }

							// Controls are added in column order, so det.Controls[0] in
							// rptDetail_Format is the first bound column.
							this.rptDetail.Controls.Add(artextbox);
						}
					}

					// Example: a 30 mm column is 3 × 0.39 = 1.17 in wide, so from 0 currentLeft
					// becomes 1.22.
					currentLeft = currentLeft + arlabl.Width + _space;

					// Uses the current column's width as the estimate for the next one. In
					// portrait the print width is 7.087.
					if (currentLeft + _space + arlabl.Width > this.PrintWidth)
					{
						setUpLandscapeMode();
					}

					// The break point is checked against that same next-column estimate.
					if (currentLeft + _space + arlabl.Width > landscapeBreakPoint && !_endOfFirstPage)
					{
						// Es ist bereits 2 Mal in den Landscape-Modus gewechselt worden.
						// Die Margins sind mittlerweile so gering, dass das Dokument
						// zweizeilig gedruckt würde. Um das zu verhindern, wird die Spalte
						// einfach nicht mehr gedruckt. Die Spalte wird also aussen vor
						// gelassen, der User wird über die Zeichnung eines Bruchstriches
						// informiert, dass etwas nicht gedruckt wurde, muss aber nichts
						// beachten, da der Bericht in einem Rutsch gedruckt wurde.
						currentLeft = landscapeBreakPoint + 0.2F;
						// Britchstrich für das erste stark komprimierte Dokument
						this.arLineSecPage.Left = currentLeft;
						// The break line sits on the same height as the header underline and
						// starts at currentLeft, which is now 11.7.
						this.arLineSecPage.Top = this.arLine1.Top;
						this.arLineSecPage.Width = 11.15F;
						this.arLineSecPage.Visible = true;

						// Later columns continue to the right of 11.7, beyond the break line.
						_endOfFirstPage = true;
					}

					// Finale Positionierung der Spalte
					this.rptPageHeader.Controls.Add(arlabl);
					// Sends the label behind the other header controls, such as the header lines.
					arlabl.SendToBack();
				}
			}

			// The print width only grows to fit the last column and is never reduced.
			if (currentLeft + _space > this.PrintWidth)
				this.PrintWidth = currentLeft;
		}


        /// <summary>
        /// Changes the page setup to landscape
        /// </summary>
        /// <remarks>
        /// - Adjusts both headers left and sets up left and right page margins
        /// - Adjusts printwidth to prevent white border at the end of the sheets
        /// </remarks>
        private void setUpLandscapeMode()
        {
            // The orientation check makes the changes apply only on the first call, so later calls
            // from the layout loop do nothing.
            if (this.PageSettings.Orientation != PageOrientation.Landscape)
            {
                this.PageSettings.Orientation = PageOrientation.Landscape;
                // The printer is switched as well as the page settings.
                base.Document.Printer.Landscape = true;
                this.PageSettings.Margins.Left = 0.2f;
                this.PageSettings.Margins.Right = 0.2f;

                this.PrintWidth = 11.2f;

                // 7.65 plus the 3.4985 label width gives about 11.15, the new width of arLine1, so
                // the headers stay right-aligned to the line.
                this.arlblHeader1.Left = 7.65f;
                this.arlblHeader2.Left = 7.65f;
                this.arlblHeader3.Left = 7.65f;
                this.arlblHeader4.Left = 7.65f;
                this.arLine1.Width = 11.15f;
            }
        }

		/// <summary>
		/// Converts the value from mm to inch
		/// </summary> 
		private float getInch(int mmValue)
		{
			// Example: 50 mm gives 50 / 10 × 0.39 = 1.95 inches.
			return ((float)mmValue / 10 * _inch);
		}

		private void rptAppointmentStatisticsResources_ReportStart(object sender, System.EventArgs e)
		{
			// Print info is fetched for the ActorID of the active business when the report starts,
			// not when it is constructed.
			OpusGlobal.GetPrintInfo print = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);

			arlblPrintInfo1.Text = print.Line1;
			arlblPrintInfo2.Text = print.Line2;
			arlblPrintInfo3.Text = print.Line3;
			arlblPrintInfo4.Text = print.Line4;
			arlblPrintInfo5.Text = print.Line5;
			if (print.LogoType != null)
			{
				// The logo is only replaced when a LogoType is present, otherwise it stays empty
				// from InitializeComponent.
				this.arpictureLogo.Image = print.LogoType;
			}
		}

		private void rptDetail_Format(object sender, System.EventArgs e)
		{
			try
			{				
				Detail det = (Detail)sender;

				// If the first control is a CheckBox or the row has no controls, this throws, the
				// exception is swallowed below, and the row stays unbolded.
				TextBox arBolTextBox = (TextBox)det.Controls[0];
				if (arBolTextBox.Text == Properties.Resources.frmWaitingListStatistics_uGridSelection1_Tot)
				{
					// The cast fails at the first non-TextBox control, leaving the remaining
					// controls unbolded.
					foreach (ARControl detailControl in det.Controls)
					{
						((TextBox)detailControl).Style = @"font-weight: bold;";
					}
				}
			}
			catch (Exception)
			{
				// Fail silently if there was an Exception
			}
		}
 
		private void hideLicence()
		{
			this.arlblPrintInfo1.Visible = false;
			this.arlblPrintInfo2.Visible = false;
			this.arlblPrintInfo3.Visible = false;
			this.arlblPrintInfo4.Visible = false;
			this.arlblPrintInfo5.Visible = false;
			this.arpictureLogo.Visible = false;
		}

		private int rowStyleSort(RowStyle rs1, RowStyle rs2)
		{
			// Orders columns by ascending VisiblePosition. List.Sort is not stable, so columns
			// with equal positions have no fixed order.
			return rs1.VisiblePosition.CompareTo(rs2.VisiblePosition);
		}
		#endregion
		#region Designer

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}

		/// <summary>
		/// Sets a black frame without lines around the control
		/// </summary>
		private static void setUpBorder(ARControl control)
		{
			// Sets black colours but no line style, so no border is drawn.
			control.Border.BottomColor = Color.Black;
			control.Border.BottomStyle = BorderLineStyle.None;
			control.Border.LeftColor = Color.Black;
			control.Border.LeftStyle = BorderLineStyle.None;
			control.Border.RightColor = Color.Black;
			control.Border.RightStyle = BorderLineStyle.None;
			control.Border.TopColor = Color.Black;
			control.Border.TopStyle = BorderLineStyle.None;
		}

		private static void setUpLabel(Label label, string name, float left, float top, float width, float height, string style)
		{
			setUpBorder(label);
			label.Height = height;
			label.HyperLink = null;
			label.Left = left;
			label.Name = name;
			label.Style = style;
			// Clears the text, so any content must be assigned after InitializeComponent.
			label.Text = "";
			label.Top = top;
			label.Width = width;
		}

		private static void setUpLine(Line line, string name, float top)
		{
			setUpBorder(line);
			line.Height = 0f;
			line.Left = 0f;
			line.LineWeight = 1f;
			line.Name = name;
			line.Top = top;
			// 7.0625 inches fits the portrait print width. setUpLandscapeMode widens arLine1 to
			// 11.15.
			line.Width = 7.0625f;
			line.X1 = 0f;
			line.X2 = 7.0625f;
			line.Y1 = top;
			line.Y2 = top;
		}

		/// <summary>
		/// Creates the sections and header controls and sets an 8.27 × 11.69 inch portrait page
		/// with 0.53 margins. The 7.087 print width fits the 7.21 inches between the margins. It
		/// also wires the Format and ReportStart handlers between the BeginInit and EndInit calls.
		/// </summary>
		private void InitializeComponent()
		{
			this.rptPageHeader = new PageHeader();
			this.arlblPrintInfo1 = new Label();
			this.arlblPrintInfo2 = new Label();
			this.arlblPrintInfo3 = new Label();
			this.arlblPrintInfo4 = new Label();
			this.arpictureLogo = new Picture();
			this.arlblPrintInfo5 = new Label();
			this.arLine1 = new Line();
			this.arlblHeader4 = new Label();
			this.arlblHeader2 = new Label();
			this.arlblHeader1 = new Label();
			this.arlblHeader3 = new Label();
			this.arLineSecPage = new Line();
			this.rptDetail = new Detail();
			this.pageFooter = new PageFooter();
			((ISupportInitialize)this.arlblPrintInfo1).BeginInit();
			((ISupportInitialize)this.arlblPrintInfo2).BeginInit();
			((ISupportInitialize)this.arlblPrintInfo3).BeginInit();
			((ISupportInitialize)this.arlblPrintInfo4).BeginInit();
			((ISupportInitialize)this.arpictureLogo).BeginInit();
			((ISupportInitialize)this.arlblPrintInfo5).BeginInit();
			((ISupportInitialize)this.arlblHeader4).BeginInit();
			((ISupportInitialize)this.arlblHeader2).BeginInit();
			((ISupportInitialize)this.arlblHeader1).BeginInit();
			((ISupportInitialize)this.arlblHeader3).BeginInit();
			((ISupportInitialize)this).BeginInit();

			// rptPageHeader
			this.rptPageHeader.Controls.AddRange(new ARControl[] {
				this.arlblPrintInfo1,
				this.arlblPrintInfo2,
				this.arlblPrintInfo3,
				this.arlblPrintInfo4,
				this.arpictureLogo,
				this.arlblPrintInfo5,
				this.arLine1,
				this.arlblHeader4,
				this.arlblHeader2,
				this.arlblHeader1,
				this.arlblHeader3,
				this.arLineSecPage});
			this.rptPageHeader.Height = 1.469f;
			this.rptPageHeader.Name = "rptPageHeader";

			// print info labels
			setUpLabel(this.arlblPrintInfo1, "arlblPrintInfo1", 0.935f, 0.172f, 2.534449f, 0.2f, "ddo-char-set: 0; ");
			setUpLabel(this.arlblPrintInfo2, "arlblPrintInfo2", 0.935f, 0.375f, 2.528297f, 0.1889764f, "ddo-char-set: 0; ");
			setUpLabel(this.arlblPrintInfo3, "arlblPrintInfo3", 0.935f, 0.5625f, 2.528299f, 0.1889764f, "ddo-char-set: 0; ");
			setUpLabel(this.arlblPrintInfo4, "arlblPrintInfo4", 0.935f, 0.75f, 2.534449f, 0.1889764f, "ddo-char-set: 0; ");

			// arpictureLogo
			setUpBorder(this.arpictureLogo);
			this.arpictureLogo.Height = 0.9055118f;
			this.arpictureLogo.Image = null;
			this.arpictureLogo.ImageData = null;
			this.arpictureLogo.Left = 0.006f;
			this.arpictureLogo.LineColor = Color.FromArgb(255, 255, 255);
			this.arpictureLogo.LineWeight = 0f;
			this.arpictureLogo.Name = "arpictureLogo";
			this.arpictureLogo.SizeMode = SizeModes.Zoom;
			this.arpictureLogo.Top = 0.172f;
			this.arpictureLogo.Width = 0.9055118f;

			setUpLabel(this.arlblPrintInfo5, "arlblPrintInfo5", 0.935f, 0.9375f, 2.534449f, 0.2f, "ddo-char-set: 0; ");

			// arLine1
			setUpLine(this.arLine1, "arLine1", 1.4375f);

			// header labels
			setUpLabel(this.arlblHeader4, "arlblHeader4", 3.565f, 0.75f, 3.498853f, 0.6889763f, "ddo-char-set: 0; text-align: right; font-size: 9.75pt; ");
			setUpLabel(this.arlblHeader2, "arlblHeader2", 3.565f, 0.369916f, 3.498524f, 0.1889764f, "ddo-char-set: 0; text-align: right; font-size: 9.75pt; ");
			setUpLabel(this.arlblHeader1, "arlblHeader1", 3.565f, 0.172f, 3.498524f, 0.1968504f, "ddo-char-set: 0; text-align: right; font-weight: bold; font-size: 11.25pt; ");
			setUpLabel(this.arlblHeader3, "arlblHeader3", 3.565f, 0.559958f, 3.498524f, 0.1889764f, "ddo-char-set: 0; text-align: right; font-size: 9.75pt; ");

			// arLineSecPage
			setUpLine(this.arLineSecPage, "arLineSecPage", 0f);
			this.arLineSecPage.Visible = false;

			// rptDetail
			this.rptDetail.ColumnSpacing = 0f;
			this.rptDetail.Height = 0.219f;
			this.rptDetail.Name = "rptDetail";
			this.rptDetail.Format += new EventHandler(this.rptDetail_Format);

			// pageFooter
			this.pageFooter.Height = 0.25f;
			this.pageFooter.Name = "pageFooter";

			// rptAppointmentStatistics
			this.MasterReport = false;
			this.PageSettings.Margins.Bottom = 0.53f;
			this.PageSettings.Margins.Left = 0.53f;
			this.PageSettings.Margins.Right = 0.53f;
			this.PageSettings.Margins.Top = 0.53f;
			this.PageSettings.PaperHeight = 11.69f;
			this.PageSettings.PaperWidth = 8.27f;
			this.PrintWidth = 7.087f;
			this.Sections.Add(this.rptPageHeader);
			this.Sections.Add(this.rptDetail);
			this.Sections.Add(this.pageFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ddo-char-set: 204; ", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic; ", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
			this.ReportStart += new EventHandler(this.rptAppointmentStatisticsResources_ReportStart);

			((ISupportInitialize)this.arlblPrintInfo1).EndInit();
			((ISupportInitialize)this.arlblPrintInfo2).EndInit();
			((ISupportInitialize)this.arlblPrintInfo3).EndInit();
			((ISupportInitialize)this.arlblPrintInfo4).EndInit();
			((ISupportInitialize)this.arpictureLogo).EndInit();
			((ISupportInitialize)this.arlblPrintInfo5).EndInit();
			((ISupportInitialize)this.arlblHeader4).EndInit();
			((ISupportInitialize)this.arlblHeader2).EndInit();
			((ISupportInitialize)this.arlblHeader1).EndInit();
			((ISupportInitialize)this.arlblHeader3).EndInit();
			((ISupportInitialize)this).EndInit();
		}
		#endregion
	}
}

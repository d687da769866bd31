/*
 * A Windows Forms user control that edits one printer configuration (printer, paper size, tray,
 * orientation, margins, copies, dialog mode and a tiny-format flag) held in an OPUSPrinterSettings
 * object. PrintType must be set before LoadSetting, which loads the stored settings for that type
 * and a computer id and copies them into the controls through Init. When the printer selection
 * changes, the size and tray lists are refilled. Save copies the controls back into the same
 * settings object and persists it. A margin of -1 means "use default", and four zero margins
 * switch the "Use default" box on.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Printing;

using OPUS.UI.General;

namespace OPUS.UI.General
{
	public class ctrlPrintSettings : OPUS.UI.General.ctrlBase
	{
		private System.Windows.Forms.GroupBox groupType;
		private System.Windows.Forms.Label lblPrinter;
		private OpusComboBox comboPrinter;
		private System.Windows.Forms.GroupBox groupPaper;
		private System.Windows.Forms.Label lblSize;
		private OpusComboBox comboSize;
		private System.Windows.Forms.Label lblTray;
		private OpusComboBox comboTray;
		private System.Windows.Forms.GroupBox groupOrientation;
		private System.Windows.Forms.RadioButton radioPortrait;
		private System.Windows.Forms.RadioButton radioLandscape;
		private System.Windows.Forms.GroupBox groupMargin;
		private System.Windows.Forms.Label lblCopies;
		private System.Windows.Forms.NumericUpDown numericTop;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.NumericUpDown numericBottom;
		private System.Windows.Forms.Label lblLeft;
		private System.Windows.Forms.NumericUpDown numericLeft;
		private System.Windows.Forms.Label label4;
		private System.Windows.Forms.NumericUpDown numericRight;
		private System.Windows.Forms.GroupBox groupDialog;
		private System.Windows.Forms.RadioButton radioYes;
		private System.Windows.Forms.RadioButton radioNo;
		private System.Windows.Forms.RadioButton radioPreview;
		private System.ComponentModel.Container components = null;
		private System.Windows.Forms.NumericUpDown numericCopies;
		private System.Windows.Forms.CheckBox checkUseDefault;
		/// <summary>
		/// Set by LoadSetting and used as the target id by the parameterless Save.
		/// </summary>
		private int _computerId;
		private PrintType _printType;
		private System.Windows.Forms.CheckBox checkTinyFormat;
		/// <summary>
		/// Null until LoadSetting creates it, and the handlers and both Save overloads read it, so
		/// LoadSetting has to run first.
		/// </summary>
		private OPUSPrinterSettings _settings;


		public ctrlPrintSettings()
		{
			InitializeComponent();
			Translate();
		}


		/// <summary>
		/// Raised when the stored printer name matches no listed printer, not even ignoring case.
		/// </summary>
		public event EventHandler PrinterNotFoundInstalledOnSystem;
		/// <summary>
		/// Raised after a printer change that leaves an item selected in the printer list.
		/// </summary>
		public event EventHandler PrinterFoundInstalledOnSystem;
		
		#region Properties

		/// <summary>
		/// Passed to OPUSPrinterSettings.Load, so it must be set before LoadSetting is called.
		/// </summary>
		public PrintType PrintType
		{
			get { return _printType; }
			set  { _printType = value; }
		}


		/// <summary>
		/// Changes only visibility; the box's checked state is still written by Save.
		/// </summary>
		public bool ShowTinyBox 
		{
			get { return checkTinyFormat.Visible; }
			set { checkTinyFormat.Visible = value; }
		}

		#endregion


		public void LoadSetting(int computerId)
		{
			_computerId = computerId;

			_settings = new OPUSPrinterSettings();
			// On a failed load the controls keep their designer values and _settings stays the
			// unloaded object that Save would write.
			if (!_settings.Load(this.PrintType, _computerId))
			{
				UserMessage.ShowWarning(Properties.Resources.ResText_NoDefaultPrinter);
				return;
			}

			Init();

			// Init sets the box from TopMargin == -1, so stored margins of exactly 0 would leave
			// it unchecked; this re-check treats all-zero margins as default too.
			if (numericBottom.Value == decimal.Zero && numericLeft.Value == decimal.Zero && numericRight.Value == decimal.Zero 
					&& numericTop.Value == decimal.Zero)
			{
				checkUseDefault.Checked = true;
			}
		}

		private void Init()
		{
			FillPrinterCombo();

			// Negatives, including the -1 default marker, become 0, the lowest value these boxes
			// allow since the designer leaves Minimum unset.
			numericTop.Value		= _settings.TopMargin < 0 ? 0 : _settings.TopMargin;
			numericBottom.Value		= _settings.BottomMargin < 0 ? 0 : _settings.BottomMargin;
			numericLeft.Value		= _settings.LeftMargin < 0 ? 0 : _settings.LeftMargin;
			numericRight.Value		= _settings.RightMargin < 0 ? 0 : _settings.RightMargin;
			numericCopies.Value		= _settings.Copies;
			radioLandscape.Checked	= _settings.Landscape;
			radioPortrait.Checked	= !_settings.Landscape;
			// If PrintDialog holds none of the three values, no radio is checked and Save later
			// stores Preview.
			radioNo.Checked			= _settings.PrintDialog == PrintDialog.No;
			radioYes.Checked		= _settings.PrintDialog == PrintDialog.Yes;
			radioPreview.Checked	= _settings.PrintDialog == PrintDialog.Preview;
			// Set after the margins; checking the box zeroes and disables the four margin boxes
			// through its handler.
			checkUseDefault.Checked	= _settings.TopMargin == -1;
			checkTinyFormat.Checked = _settings.TinyFormat == TinyFormat.Yes;
		}


		private void FillPrinterCombo()
		{
			comboPrinter.Items.Clear();
			foreach (string paper in _settings.GetPrinters())
				comboPrinter.Items.Add(paper);

			// An exact match is tried first; if nothing is selected, a case-insensitive match
			// follows, e.g. stored "hp laserjet" selects "HP LaserJet".
			comboPrinter.SelectedItem = _settings.PrinterName;
			if (comboPrinter.SelectedItem == null)
			{
				foreach (string paper in comboPrinter.Items)
					if (paper.ToLower() == _settings.PrinterName.ToLower())
					{
						comboPrinter.SelectedItem = paper;
						return;
					}

				// The list is left with no selection, so Save stores the combo's Text rather than
				// a listed printer.
				if (PrinterNotFoundInstalledOnSystem != null)
					this.PrinterNotFoundInstalledOnSystem(this, new EventArgs());
			}
		}

		private void FillSizeCombo()
		{
			comboSize.Items.Clear();

			foreach (System.Drawing.Printing.PaperSize paper in _settings.GetPaperSizes())
				comboSize.Items.Add(paper.PaperName);

			// An index outside the new printer's list falls back to the first item, e.g. stored 7
			// with 5 sizes selects 0, or -1 when the list is empty.
			if (_settings.PaperSize >= comboSize.Items.Count)
				comboSize.SelectedIndex = comboSize.Items.Count > 0 ? 0 : -1;
			else
				comboSize.SelectedIndex = _settings.PaperSize;
		}


		private void FillTrayCombo()
		{
			comboTray.Items.Clear();

			PrinterSettings.PaperSourceCollection papers = _settings.GetPaperSources();
			// With no sources the tray list stays empty, and Save stores index -1.
			if (papers.Count == 0)
				return;

			foreach (System.Drawing.Printing.PaperSource paper in papers)
				comboTray.Items.Add(paper.SourceName);

			if (_settings.PaperSource >= comboTray.Items.Count)
				comboTray.SelectedIndex = 0;
			else 
				comboTray.SelectedIndex = _settings.PaperSource;
		}
		
		#region Component Designer generated code
		
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
	
		/// <summary>
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.groupType = new System.Windows.Forms.GroupBox();
            this.checkTinyFormat = new System.Windows.Forms.CheckBox();
            this.groupDialog = new System.Windows.Forms.GroupBox();
            this.radioPreview = new System.Windows.Forms.RadioButton();
            this.radioNo = new System.Windows.Forms.RadioButton();
            this.radioYes = new System.Windows.Forms.RadioButton();
            this.groupPaper = new System.Windows.Forms.GroupBox();
            this.numericCopies = new System.Windows.Forms.NumericUpDown();
            this.groupMargin = new System.Windows.Forms.GroupBox();
            this.checkUseDefault = new System.Windows.Forms.CheckBox();
            this.label4 = new System.Windows.Forms.Label();
            this.numericRight = new System.Windows.Forms.NumericUpDown();
            this.lblLeft = new System.Windows.Forms.Label();
            this.numericLeft = new System.Windows.Forms.NumericUpDown();
            this.label2 = new System.Windows.Forms.Label();
            this.numericBottom = new System.Windows.Forms.NumericUpDown();
            this.label1 = new System.Windows.Forms.Label();
            this.numericTop = new System.Windows.Forms.NumericUpDown();
            this.groupOrientation = new System.Windows.Forms.GroupBox();
            this.radioLandscape = new System.Windows.Forms.RadioButton();
            this.radioPortrait = new System.Windows.Forms.RadioButton();
            this.comboTray = new OpusComboBox();
            this.lblTray = new System.Windows.Forms.Label();
            this.comboSize = new OpusComboBox();
            this.lblSize = new System.Windows.Forms.Label();
            this.lblCopies = new System.Windows.Forms.Label();
            this.comboPrinter = new OpusComboBox();
            this.lblPrinter = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.groupType.SuspendLayout();
            this.groupDialog.SuspendLayout();
            this.groupPaper.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericCopies)).BeginInit();
            this.groupMargin.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.numericRight)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericLeft)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericBottom)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericTop)).BeginInit();
            this.groupOrientation.SuspendLayout();
            this.SuspendLayout();
            // 
            // groupType
            // 
            this.groupType.BackColor = System.Drawing.Color.Transparent;
            this.groupType.Controls.Add(this.checkTinyFormat);
            this.groupType.Controls.Add(this.groupDialog);
            this.groupType.Controls.Add(this.groupPaper);
            this.groupType.Controls.Add(this.comboPrinter);
            this.groupType.Controls.Add(this.lblPrinter);
            this.groupType.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupType.Location = new System.Drawing.Point(0, 0);
            this.groupType.Margin = new System.Windows.Forms.Padding(0);
            this.groupType.Name = "groupType";
            this.groupType.Size = new System.Drawing.Size(580, 217);
            this.groupType.TabIndex = 0;
            this.groupType.TabStop = false;
            this.groupType.Text = "Type";
            // 
            // checkTinyFormat
            // 
            this.checkTinyFormat.AutoSize = true;
            this.checkTinyFormat.Location = new System.Drawing.Point(461, 178);
            this.checkTinyFormat.Name = "checkTinyFormat";
            this.checkTinyFormat.Size = new System.Drawing.Size(46, 17);
            this.checkTinyFormat.TabIndex = 3;
            this.checkTinyFormat.Text = "Tiny";
            this.checkTinyFormat.UseVisualStyleBackColor = true;
            // 
            // groupDialog
            // 
            this.groupDialog.BackColor = System.Drawing.Color.Transparent;
            this.groupDialog.Controls.Add(this.radioPreview);
            this.groupDialog.Controls.Add(this.radioNo);
            this.groupDialog.Controls.Add(this.radioYes);
            this.groupDialog.Location = new System.Drawing.Point(456, 40);
            this.groupDialog.Name = "groupDialog";
            this.groupDialog.Size = new System.Drawing.Size(116, 123);
            this.groupDialog.TabIndex = 2;
            this.groupDialog.TabStop = false;
            this.groupDialog.Text = "Show dialog";
            // 
            // radioPreview
            // 
            this.radioPreview.Location = new System.Drawing.Point(5, 82);
            this.radioPreview.Name = "radioPreview";
            this.radioPreview.Size = new System.Drawing.Size(111, 24);
            this.radioPreview.TabIndex = 3;
            this.radioPreview.Text = "Preview";
            // 
            // radioNo
            // 
            this.radioNo.Location = new System.Drawing.Point(5, 52);
            this.radioNo.Name = "radioNo";
            this.radioNo.Size = new System.Drawing.Size(104, 24);
            this.radioNo.TabIndex = 2;
            this.radioNo.Text = "No";
            // 
            // radioYes
            // 
            this.radioYes.Location = new System.Drawing.Point(5, 22);
            this.radioYes.Name = "radioYes";
            this.radioYes.Size = new System.Drawing.Size(104, 24);
            this.radioYes.TabIndex = 1;
            this.radioYes.Text = "Yes";
            // 
            // groupPaper
            // 
            this.groupPaper.Controls.Add(this.numericCopies);
            this.groupPaper.Controls.Add(this.groupMargin);
            this.groupPaper.Controls.Add(this.groupOrientation);
            this.groupPaper.Controls.Add(this.comboTray);
            this.groupPaper.Controls.Add(this.lblTray);
            this.groupPaper.Controls.Add(this.comboSize);
            this.groupPaper.Controls.Add(this.lblSize);
            this.groupPaper.Controls.Add(this.lblCopies);
            this.groupPaper.Location = new System.Drawing.Point(6, 40);
            this.groupPaper.Name = "groupPaper";
            this.groupPaper.Size = new System.Drawing.Size(445, 165);
            this.groupPaper.TabIndex = 1;
            this.groupPaper.TabStop = false;
            this.groupPaper.Text = "Paper";
            // 
            // numericCopies
            // 
            this.numericCopies.Location = new System.Drawing.Point(65, 74);
            this.numericCopies.Name = "numericCopies";
            this.numericCopies.Size = new System.Drawing.Size(56, 20);
            this.numericCopies.TabIndex = 2;
            this.numericCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numericCopies.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            // 
            // groupMargin
            // 
            this.groupMargin.Controls.Add(this.checkUseDefault);
            this.groupMargin.Controls.Add(this.label4);
            this.groupMargin.Controls.Add(this.numericRight);
            this.groupMargin.Controls.Add(this.lblLeft);
            this.groupMargin.Controls.Add(this.numericLeft);
            this.groupMargin.Controls.Add(this.label2);
            this.groupMargin.Controls.Add(this.numericBottom);
            this.groupMargin.Controls.Add(this.label1);
            this.groupMargin.Controls.Add(this.numericTop);
            this.groupMargin.Location = new System.Drawing.Point(294, 17);
            this.groupMargin.Name = "groupMargin";
            this.groupMargin.Size = new System.Drawing.Size(144, 142);
            this.groupMargin.TabIndex = 4;
            this.groupMargin.TabStop = false;
            this.groupMargin.Text = "Margin";
            // 
            // checkUseDefault
            // 
            this.checkUseDefault.Location = new System.Drawing.Point(11, 114);
            this.checkUseDefault.Name = "checkUseDefault";
            this.checkUseDefault.Size = new System.Drawing.Size(122, 24);
            this.checkUseDefault.TabIndex = 16;
            this.checkUseDefault.Text = "Use default";
            this.checkUseDefault.CheckedChanged += new System.EventHandler(this.checkUseDefault_CheckedChanged);
            // 
            // label4
            // 
            this.label4.Location = new System.Drawing.Point(8, 92);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(58, 14);
            this.label4.TabIndex = 15;
            this.label4.Text = "Right:";
            // 
            // numericRight
            // 
            this.numericRight.Location = new System.Drawing.Point(74, 89);
            this.numericRight.Name = "numericRight";
            this.numericRight.Size = new System.Drawing.Size(56, 20);
            this.numericRight.TabIndex = 3;
            this.numericRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numericRight.ValueChanged += new System.EventHandler(this.numericMargins_ValueChanged);
            // 
            // lblLeft
            // 
            this.lblLeft.Location = new System.Drawing.Point(8, 68);
            this.lblLeft.Name = "lblLeft";
            this.lblLeft.Size = new System.Drawing.Size(58, 14);
            this.lblLeft.TabIndex = 13;
            this.lblLeft.Text = "Left:";
            // 
            // numericLeft
            // 
            this.numericLeft.Location = new System.Drawing.Point(74, 65);
            this.numericLeft.Name = "numericLeft";
            this.numericLeft.Size = new System.Drawing.Size(56, 20);
            this.numericLeft.TabIndex = 2;
            this.numericLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numericLeft.ValueChanged += new System.EventHandler(this.numericMargins_ValueChanged);
            // 
            // label2
            // 
            this.label2.Location = new System.Drawing.Point(8, 44);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(58, 14);
            this.label2.TabIndex = 11;
            this.label2.Text = "Bottom:";
            // 
            // numericBottom
            // 
            this.numericBottom.Location = new System.Drawing.Point(74, 41);
            this.numericBottom.Name = "numericBottom";
            this.numericBottom.Size = new System.Drawing.Size(56, 20);
            this.numericBottom.TabIndex = 1;
            this.numericBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numericBottom.ValueChanged += new System.EventHandler(this.numericMargins_ValueChanged);
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(8, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(58, 14);
            this.label1.TabIndex = 9;
            this.label1.Text = "Top:";
            // 
            // numericTop
            // 
            this.numericTop.Location = new System.Drawing.Point(74, 17);
            this.numericTop.Name = "numericTop";
            this.numericTop.Size = new System.Drawing.Size(56, 20);
            this.numericTop.TabIndex = 0;
            this.numericTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.numericTop.ValueChanged += new System.EventHandler(this.numericMargins_ValueChanged);
            // 
            // groupOrientation
            // 
            this.groupOrientation.Controls.Add(this.radioLandscape);
            this.groupOrientation.Controls.Add(this.radioPortrait);
            this.groupOrientation.Location = new System.Drawing.Point(153, 74);
            this.groupOrientation.Name = "groupOrientation";
            this.groupOrientation.Size = new System.Drawing.Size(133, 85);
            this.groupOrientation.TabIndex = 3;
            this.groupOrientation.TabStop = false;
            this.groupOrientation.Text = "Orientation";
            // 
            // radioLandscape
            // 
            this.radioLandscape.Location = new System.Drawing.Point(24, 51);
            this.radioLandscape.Name = "radioLandscape";
            this.radioLandscape.Size = new System.Drawing.Size(104, 19);
            this.radioLandscape.TabIndex = 1;
            this.radioLandscape.Text = "Landscape";
            // 
            // radioPortrait
            // 
            this.radioPortrait.Location = new System.Drawing.Point(24, 24);
            this.radioPortrait.Name = "radioPortrait";
            this.radioPortrait.Size = new System.Drawing.Size(104, 21);
            this.radioPortrait.TabIndex = 0;
            this.radioPortrait.Text = "Portrait";
            // 
            // comboTray
            // 
            this.errorProvider.SetAllowEmpty(this.comboTray, true);
            this.comboTray.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.comboTray, OPUS.UI.General.FieldType.General);
            this.comboTray.IntegralHeight = false;
            this.comboTray.Location = new System.Drawing.Point(65, 47);
            this.errorProvider.SetMaxSize(this.comboTray, 0);
            this.errorProvider.SetMinSize(this.comboTray, 0);
            this.comboTray.Name = "comboTray";
            this.comboTray.Size = new System.Drawing.Size(220, 21);
            this.comboTray.TabIndex = 1;
            // 
            // lblTray
            // 
            this.lblTray.Location = new System.Drawing.Point(10, 50);
            this.lblTray.Name = "lblTray";
            this.lblTray.Size = new System.Drawing.Size(48, 14);
            this.lblTray.TabIndex = 3;
            this.lblTray.Text = "Tray:";
            // 
            // comboSize
            // 
            this.errorProvider.SetAllowEmpty(this.comboSize, true);
            this.comboSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.comboSize, OPUS.UI.General.FieldType.General);
            this.comboSize.IntegralHeight = false;
            this.comboSize.Location = new System.Drawing.Point(65, 20);
            this.errorProvider.SetMaxSize(this.comboSize, 0);
            this.errorProvider.SetMinSize(this.comboSize, 0);
            this.comboSize.Name = "comboSize";
            this.comboSize.Size = new System.Drawing.Size(220, 21);
            this.comboSize.TabIndex = 0;
            // 
            // lblSize
            // 
            this.lblSize.Location = new System.Drawing.Point(10, 23);
            this.lblSize.Name = "lblSize";
            this.lblSize.Size = new System.Drawing.Size(52, 14);
            this.lblSize.TabIndex = 1;
            this.lblSize.Text = "Size:";
            // 
            // lblCopies
            // 
            this.lblCopies.Location = new System.Drawing.Point(10, 76);
            this.lblCopies.Name = "lblCopies";
            this.lblCopies.Size = new System.Drawing.Size(48, 14);
            this.lblCopies.TabIndex = 8;
            this.lblCopies.Text = "Copies:";
            // 
            // comboPrinter
            // 
            this.errorProvider.SetAllowEmpty(this.comboPrinter, true);
            this.comboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.comboPrinter, OPUS.UI.General.FieldType.General);
            this.comboPrinter.IntegralHeight = false;
            this.comboPrinter.Location = new System.Drawing.Point(71, 17);
            this.errorProvider.SetMaxSize(this.comboPrinter, 0);
            this.errorProvider.SetMinSize(this.comboPrinter, 0);
            this.comboPrinter.Name = "comboPrinter";
            this.comboPrinter.Size = new System.Drawing.Size(380, 21);
            this.comboPrinter.TabIndex = 0;
            this.comboPrinter.SelectedValueChanged += new System.EventHandler(this.comboPrinter_SelectedValueChanged);
            // 
            // lblPrinter
            // 
            this.lblPrinter.Location = new System.Drawing.Point(20, 20);
            this.lblPrinter.Name = "lblPrinter";
            this.lblPrinter.Size = new System.Drawing.Size(48, 14);
            this.lblPrinter.TabIndex = 0;
            this.lblPrinter.Text = "Printer:";
            // 
            // ctrlPrintSettings
            // 
            this.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(217)))), ((int)(((byte)(220)))), ((int)(((byte)(234)))));
            this.Controls.Add(this.groupType);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "ctrlPrintSettings";
            this.Size = new System.Drawing.Size(580, 217);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.groupType.ResumeLayout(false);
            this.groupType.PerformLayout();
            this.groupDialog.ResumeLayout(false);
            this.groupPaper.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericCopies)).EndInit();
            this.groupMargin.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.numericRight)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericLeft)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericBottom)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericTop)).EndInit();
            this.groupOrientation.ResumeLayout(false);
            this.ResumeLayout(false);

		}
		#endregion
		
		/// <summary>
		/// Runs on every selection change, including the one FillPrinterCombo makes during
		/// LoadSetting.
		/// </summary>
		private void comboPrinter_SelectedValueChanged(object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;
			try
			{
				// The name is written into _settings before the size and tray lists are rebuilt
				// from it.
				_settings.PrinterName = comboPrinter.Text;

				FillSizeCombo();
				FillTrayCombo();

				if (comboPrinter.SelectedItem != null && PrinterFoundInstalledOnSystem != null)
						this.PrinterFoundInstalledOnSystem(this, new EventArgs());
			}
			catch(Exception ex)
			{
				// Errors are handed to the base class, and the cursor reset below still runs.
				base.HandleError(ex);
			}

			Cursor.Current = Cursors.Default;
		}

		/// <summary>
		/// Checking zeroes and locks the margins; unchecking only unlocks them and leaves the zeros
		/// in place.
		/// </summary>
		private void checkUseDefault_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				if (checkUseDefault.Checked)
				{
					// Each zero fires numericMargins_ValueChanged, which sets Checked again; since
					// the box is already checked, this handler does not run again.
					numericTop.Value	 = decimal.Zero;
					numericBottom.Value	 = decimal.Zero;
					numericLeft.Value	 = decimal.Zero;
					numericRight.Value	 = decimal.Zero;
				}

				numericTop.Enabled	 = !checkUseDefault.Checked;
				numericBottom.Enabled  = !checkUseDefault.Checked;
				numericLeft.Enabled	 = !checkUseDefault.Checked;
				numericRight.Enabled   = !checkUseDefault.Checked;
			}
			catch(Exception ex)
			{
				base.HandleError(ex);
			}
		}


		/// <summary>
		/// Persists under the id given to LoadSetting with false as Save's second argument; it
		/// returns _settings even when HandleError caught a failure.
		/// </summary>
		public OPUSPrinterSettings Save()
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				// -1 marks a default margin; Init turns it back into 0 and a checked box.
				_settings.BottomMargin	= checkUseDefault.Checked ? -1: (int)numericBottom.Value;
				_settings.TopMargin		= checkUseDefault.Checked ? -1 : (int)numericTop.Value;
				_settings.LeftMargin	= checkUseDefault.Checked ? -1 : (int)numericLeft.Value;
				_settings.RightMargin	= checkUseDefault.Checked ? -1 : (int)numericRight.Value;

				// The value is narrowed to short for the Copies property.
				_settings.Copies	  = (short)numericCopies.Value;
				_settings.Landscape	  = radioLandscape.Checked;
				// Indices into the current printer's lists are stored, not names; FillSizeCombo
				// and FillTrayCombo reselect them by index.
				_settings.PaperSize	  = comboSize.SelectedIndex;
				_settings.PaperSource = comboTray.SelectedIndex;
				_settings.PrinterName = comboPrinter.Text;
				// No and Yes are tested in turn, and any other state, including no radio checked,
				// falls through to Preview.
				_settings.PrintDialog = radioNo.Checked ? PrintDialog.No : radioYes.Checked ? PrintDialog.Yes : PrintDialog.Preview;
				_settings.TinyFormat  = checkTinyFormat.Checked ? TinyFormat.Yes : TinyFormat.No;

				_settings.Save(_computerId, false);
			}
			catch(Exception ex)
			{
				base.HandleError(ex);
			}

			Cursor.Current = Cursors.Default;
			return _settings; 
		}


		/// <summary>
		/// Same copy as Save(), but the target id comes from the caller and Save's second argument
		/// is true; _computerId is left unchanged.
		/// </summary>
		public OPUSPrinterSettings Save(int computerId)
		{
			Cursor.Current = Cursors.WaitCursor;

			try
			{
				_settings.BottomMargin = checkUseDefault.Checked ? -1 : (int)numericBottom.Value;
				_settings.TopMargin = checkUseDefault.Checked ? -1 : (int)numericTop.Value;
				_settings.LeftMargin = checkUseDefault.Checked ? -1 : (int)numericLeft.Value;
				_settings.RightMargin = checkUseDefault.Checked ? -1 : (int)numericRight.Value;

				_settings.Copies = (short)numericCopies.Value;
				_settings.Landscape = radioLandscape.Checked;
				_settings.PaperSize = comboSize.SelectedIndex;
				_settings.PaperSource = comboTray.SelectedIndex;
				_settings.PrinterName = comboPrinter.Text;
				_settings.PrintDialog = radioNo.Checked ? PrintDialog.No : radioYes.Checked ? PrintDialog.Yes : PrintDialog.Preview;
				_settings.TinyFormat = checkTinyFormat.Checked ? TinyFormat.Yes : TinyFormat.No;

				_settings.Save(computerId, true);
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}

			Cursor.Current = Cursors.Default;
			return _settings;
		}


		/// <summary>
		/// Shared by all four margin boxes: when a change leaves every margin at 0 the default box
		/// is checked, e.g. top 10 lowered to 0 with the rest at 0, which also disables the boxes.
		/// </summary>
		private void numericMargins_ValueChanged(object sender, System.EventArgs e)
		{
			try
			{
				if (numericBottom.Value == decimal.Zero && numericLeft.Value == decimal.Zero
					&& numericRight.Value == decimal.Zero && numericTop.Value == decimal.Zero)
				{
					checkUseDefault.Checked = true;
				}
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Replaces the designer texts with resource strings; the constructor calls it after
		/// InitializeComponent, since the controls must already exist.
		/// </summary>
		private void Translate()
		{
			groupType.Text = Properties.Resources.ctrlPrintSettings_groupType_Text;
			checkTinyFormat.Text = Properties.Resources.ctrlPrintSettings_checkTinyFormat_Text;
			groupDialog.Text = Properties.Resources.ctrlPrintSettings_groupDialog_Text;
			radioPreview.Text = Properties.Resources.ctrlPrintSettings_radioPreview_Text;
			radioNo.Text = Properties.Resources.ctrlPrintSettings_radioNo_Text;
			radioYes.Text = Properties.Resources.ctrlPrintSettings_radioYes_Text;
			groupPaper.Text = Properties.Resources.ctrlPrintSettings_groupPaper_Text;
			groupMargin.Text = Properties.Resources.ctrlPrintSettings_groupMargin_Text;
			checkUseDefault.Text = Properties.Resources.ctrlPrintSettings_checkUseDefault_Text;
			label4.Text = Properties.Resources.ctrlPrintSettings_label4_Text;
			lblLeft.Text = Properties.Resources.ctrlPrintSettings_lblLeft_Text;
			label2.Text = Properties.Resources.ctrlPrintSettings_label2_Text;
			label1.Text = Properties.Resources.ctrlPrintSettings_label1_Text;
			groupOrientation.Text = Properties.Resources.ctrlPrintSettings_groupOrientation_Text;
			radioLandscape.Text = Properties.Resources.ctrlPrintSettings_radioLandscape_Text;
			radioPortrait.Text = Properties.Resources.ctrlPrintSettings_radioPortrait_Text;
			lblTray.Text = Properties.Resources.ctrlPrintSettings_lblTray_Text;
			lblSize.Text = Properties.Resources.ctrlPrintSettings_lblSize_Text;
			lblCopies.Text = Properties.Resources.ctrlPrintSettings_lblCopies_Text;
			lblPrinter.Text = Properties.Resources.ctrlPrintSettings_lblPrinter_Text;
		}



	}
}

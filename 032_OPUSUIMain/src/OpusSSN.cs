/*
 * Defines a partial user control that edits a personal number in five boxes, a masked box or a
 * plain text box, and binds it to BirthDate and PersonalNo in the current row of a DataSet.
 * InitializeControls, run from the constructor and from the SSNControl and FormatCulture setters,
 * sets SSNFormat, shows the matching boxes and fixes their order; nearly every method branches on
 * SSNFormat. Refresh fills the boxes from the row through SSNGetData, which encodes flagged rows
 * (HasDNumber, HasHNumber, HasTestNumber, HasTestNumber65, HasFHNumber) as shifted digits.
 * GetBirthDate and IsDateValid undo those shifts, and SSNSetData writes the result back when focus
 * leaves the control.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using OPUS.General;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
	public partial class OpusSSN : ctrlBase
	{
		#region Enums

		/// <summary>
		/// SSN shows txtSSNText alone, BirthDate and PersonalNo use the five boxes in panelSSN
		/// (BirthDate without txtSSNNo), and MaskedPNo shows mtxtSSN alone.
		/// </summary>
		protected internal enum SSNType
		{
			SSN = 1,
			BirthDate = 2,
			PersonalNo = 4,
			MaskedPNo = 8
		}

		#endregion

		#region Private

		private DataSet _objDataSet;
		private string _dataMember = "";
		private string _dataMemberParent = "";
		private string _dataMemberTable = "";
		/// <summary>
		/// Starts null and is assigned only by DataMemberParent or bmParent. SSNSetData, SSNGetData
		/// and GetBirthDate read its Current row, so a DataMember without a dot leaves them with no
		/// row to read.
		/// </summary>
		private BindingManagerBase _bmParent = null;
		/// <summary>
		/// The five boxes in the culture's visual order, filled by the SetFormat methods.
		/// TabIfMaxLength walks the list, and SetWindowsTabOrder turns each slot index into
		/// TabIndex.
		/// </summary>
		private TextBox[] _tabOrderList;

		private bool _fontBold;
		private bool _locked;
		/// <summary>
		/// When true, the century is derived from the year and the century box stays off the tab
		/// sequence.
		/// </summary>
		private bool _automaticCentury;
		/// <summary>
		/// True while the constructor or Refresh fills the boxes; the change, leave and focus
		/// handlers return early while it is set.
		/// </summary>
		private bool _loadingComponentData;

		private OpusSSN.SSNType _ssnFormat;
		private SSNControlType _ssnControl;
		private SSNFormatCulture _ssnFormatCulture;
		private bool _dNumberChecked;
		private bool _hNumberChecked;
		private bool _fHNumberChecked;
		private bool _samordNumberChecked;

		#endregion

		#region Events

		public event System.EventHandler SSN_TextChanged;

		#endregion

		#region Constructor

		public OpusSSN()
		{

			// Raised before InitializeComponent so that handlers fired during construction are
			// ignored.
			_loadingComponentData = true;
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();

			// Initialize objects
			_tabOrderList = new TextBox[5];
			// Needs _tabOrderList to exist, because the SetFormat methods it reaches fill all five
			// slots. SSNControl is None at this point, so its getter sets SSN, and that setter
			// lays out the boxes once before this call lays them out again.
			InitializeControls();
			//Keep this textbox out of the tab index, data will be accepted by keyboard entry, but not by TAB key!
			txtSSNCentury.TabStop = false;
			_loadingComponentData = false;
		}

		#endregion

		#region Designer code

		#region Component Designer generated code

		/// <summary>
		/// The boxes created in InitializeComponent: the five date boxes sit in panelSSN, which
		/// starts hidden, and mtxtSSN uses the mask "000000-0000". Each date box and mtxtSSN route
		/// Enter to SSN_Focus and TextChanged to their own handler. Only year, month and day get
		/// DateTextBox_Leave, and txtSSNText has no handlers. The control's Leave goes to
		/// Control_Leave.
		/// </summary>
		public OpusPanel panelSSN;
		public OpusTextBox txtSSNYear;
		public OpusTextBox txtSSNMonth;
		public OpusTextBox txtSSNCentury;
		public OpusTextBox txtSSNNo;
		public OpusTextBox txtSSNDay;
		public OpusTextBox txtSSNText;
		private MaskedTextBox mtxtSSN;

		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.panelSSN = new OpusPanel();
			this.txtSSNNo = new OpusTextBox();
			this.txtSSNYear = new OpusTextBox();
			this.txtSSNMonth = new OpusTextBox();
			this.txtSSNCentury = new OpusTextBox();
			this.txtSSNDay = new OpusTextBox();
			this.txtSSNText = new OpusTextBox();
			this.mtxtSSN = new System.Windows.Forms.MaskedTextBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.panelSSN.SuspendLayout();
			this.SuspendLayout();
			// 
			// panelSSN
			// 
			this.panelSSN.BackColor = System.Drawing.SystemColors.Window;
			this.panelSSN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.panelSSN.Controls.Add(this.txtSSNNo);
			this.panelSSN.Controls.Add(this.txtSSNYear);
			this.panelSSN.Controls.Add(this.txtSSNMonth);
			this.panelSSN.Controls.Add(this.txtSSNCentury);
			this.panelSSN.Controls.Add(this.txtSSNDay);
			this.panelSSN.Location = new System.Drawing.Point(0, 0);
			this.panelSSN.Name = "panelSSN";
			this.panelSSN.Size = new System.Drawing.Size(120, 20);
			this.panelSSN.TabIndex = 9;
			this.panelSSN.Visible = false;
			// 
			// txtSSNNo
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNNo, true);
			this.errorProvider.SetFieldType(this.txtSSNNo, OPUS.UI.General.FieldType.Normal);
			this.txtSSNNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtSSNNo.Location = new System.Drawing.Point(72, -2);
			this.errorProvider.SetMaxSize(this.txtSSNNo, 0);
			this.errorProvider.SetMinSize(this.txtSSNNo, 0);
			this.txtSSNNo.Name = "txtSSNNo";
			this.txtSSNNo.Size = new System.Drawing.Size(44, 20);
			this.txtSSNNo.TabIndex = 4;
			this.txtSSNNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.txtSSNNo.Enter += new System.EventHandler(this.SSN_Focus);
			this.txtSSNNo.TextChanged += new System.EventHandler(this.txtSSNNo_TextChanged);
			// 
			// txtSSNYear
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNYear, true);
			this.txtSSNYear.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.errorProvider.SetFieldType(this.txtSSNYear, OPUS.UI.General.FieldType.Normal);
			this.txtSSNYear.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtSSNYear.Location = new System.Drawing.Point(57, 1);
			this.txtSSNYear.MaxLength = 2;
			this.errorProvider.SetMaxSize(this.txtSSNYear, 0);
			this.errorProvider.SetMinSize(this.txtSSNYear, 0);
			this.txtSSNYear.Name = "txtSSNYear";
			this.txtSSNYear.Size = new System.Drawing.Size(15, 13);
			this.txtSSNYear.TabIndex = 1;
			this.txtSSNYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.txtSSNYear.Enter += new System.EventHandler(this.SSN_Focus);
			this.txtSSNYear.Leave += new System.EventHandler(this.DateTextBox_Leave);
			this.txtSSNYear.TextChanged += new System.EventHandler(this.txtSSNYear_TextChanged);
			// 
			// txtSSNMonth
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNMonth, true);
			this.errorProvider.SetFieldType(this.txtSSNMonth, OPUS.UI.General.FieldType.Normal);
			this.txtSSNMonth.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtSSNMonth.Location = new System.Drawing.Point(21, -2);
			this.txtSSNMonth.MaxLength = 2;
			this.errorProvider.SetMaxSize(this.txtSSNMonth, 0);
			this.errorProvider.SetMinSize(this.txtSSNMonth, 0);
			this.txtSSNMonth.Name = "txtSSNMonth";
			this.txtSSNMonth.Size = new System.Drawing.Size(22, 20);
			this.txtSSNMonth.TabIndex = 2;
			this.txtSSNMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.txtSSNMonth.Enter += new System.EventHandler(this.SSN_Focus);
			this.txtSSNMonth.Leave += new System.EventHandler(this.DateTextBox_Leave);
			this.txtSSNMonth.TextChanged += new System.EventHandler(this.txtSSNMonth_TextChanged);
			// 
			// txtSSNCentury
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNCentury, true);
			this.txtSSNCentury.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.errorProvider.SetFieldType(this.txtSSNCentury, OPUS.UI.General.FieldType.Normal);
			this.txtSSNCentury.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtSSNCentury.Location = new System.Drawing.Point(42, 1);
			this.txtSSNCentury.MaxLength = 2;
			this.errorProvider.SetMaxSize(this.txtSSNCentury, 0);
			this.errorProvider.SetMinSize(this.txtSSNCentury, 0);
			this.txtSSNCentury.Name = "txtSSNCentury";
			this.txtSSNCentury.Size = new System.Drawing.Size(15, 13);
			this.txtSSNCentury.TabIndex = 0;
			this.txtSSNCentury.TabStop = false;
			this.txtSSNCentury.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.txtSSNCentury.Enter += new System.EventHandler(this.SSN_Focus);
			this.txtSSNCentury.TextChanged += new System.EventHandler(this.txtSSNCentury_TextChanged);
			// 
			// txtSSNDay
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNDay, true);
			this.errorProvider.SetFieldType(this.txtSSNDay, OPUS.UI.General.FieldType.Normal);
			this.txtSSNDay.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.txtSSNDay.Location = new System.Drawing.Point(0, -2);
			this.txtSSNDay.MaxLength = 2;
			this.errorProvider.SetMaxSize(this.txtSSNDay, 0);
			this.errorProvider.SetMinSize(this.txtSSNDay, 0);
			this.txtSSNDay.Name = "txtSSNDay";
			this.txtSSNDay.Size = new System.Drawing.Size(22, 20);
			this.txtSSNDay.TabIndex = 3;
			this.txtSSNDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.txtSSNDay.Enter += new System.EventHandler(this.SSN_Focus);
			this.txtSSNDay.Leave += new System.EventHandler(this.DateTextBox_Leave);
			this.txtSSNDay.TextChanged += new System.EventHandler(this.txtSSNDay_TextChanged);
			// 
			// txtSSNText
			// 
			this.errorProvider.SetAllowEmpty(this.txtSSNText, true);
			this.errorProvider.SetFieldType(this.txtSSNText, OPUS.UI.General.FieldType.Normal);
			this.txtSSNText.Location = new System.Drawing.Point(0, 0);
			this.errorProvider.SetMaxSize(this.txtSSNText, 0);
			this.errorProvider.SetMinSize(this.txtSSNText, 0);
			this.txtSSNText.Name = "txtSSNText";
			this.txtSSNText.Size = new System.Drawing.Size(112, 20);
			this.txtSSNText.TabIndex = 10;
			// 
			// mtxtSSN
			// 
			this.mtxtSSN.Location = new System.Drawing.Point(0, 0);
			this.mtxtSSN.Mask = "000000-0000";
			this.mtxtSSN.Name = "mtxtSSN";
			this.mtxtSSN.Size = new System.Drawing.Size(118, 20);
			this.mtxtSSN.TabIndex = 11;
			this.mtxtSSN.MaskInputRejected += new System.Windows.Forms.MaskInputRejectedEventHandler(this.mtxtSSN_MaskInputRejected);
			this.mtxtSSN.Enter += new System.EventHandler(this.SSN_Focus);
			this.mtxtSSN.TextChanged += new System.EventHandler(this.mtxtSSN_TextChanged);
			// 
			// OpusSSN
			// 
			this.Controls.Add(this.panelSSN);
			this.Controls.Add(this.mtxtSSN);
			this.Controls.Add(this.txtSSNText);
			this.Name = "OpusSSN";
			this.Size = new System.Drawing.Size(120, 21);
			this.Load += new System.EventHandler(this.OpusSSN_Load);
			this.Leave += new System.EventHandler(this.Control_Leave);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.panelSSN.ResumeLayout(false);
			this.panelSSN.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion
		#endregion

		#region Dispose

		protected override void Dispose(bool disposing)
		{
			base.Dispose(disposing);
		}


		#endregion

		#region Public properties

		public DataSet DataSource
		{
			get { return _objDataSet; }
			set { this._objDataSet = value; }
		}

		public string DataMember
		{
			get { return _dataMember; }
			set
			{
				// When a DataSource is set, "Parent.Child" sends "Parent" to DataMemberParent,
				// which fetches _bmParent, and "Child" to DataMemberTable. With no dot, the whole
				// name goes to DataMemberTable and _bmParent stays unset. Set DataSource first,
				// because nothing is split without it.
				_dataMember = value;
				// Check if a member is selected and set the parent member and the table member
				if (_objDataSet != null)
				{
					string[] m = _dataMember.Split('.');
					// An upper bound above 0 means at least one dot; parts after the second are
					// ignored.
					if (m.GetUpperBound(0) > 0)
					{
						this.DataMemberParent = m[0];
						this.DataMemberTable = m[1];
					}
					else
						this.DataMemberTable = _dataMember;
				}
			}
		}

		protected string DataMemberParent
		{
			get { return _dataMemberParent; }
			set
			{
				_dataMemberParent = value;
				// The manager comes from this control's BindingContext, keyed by the DataSet and
				// the parent name.
				_bmParent = this.BindingContext[this._objDataSet, this._dataMemberParent];
			}
		}

		protected string DataMemberTable
		{
			get { return _dataMemberTable; }
			set { _dataMemberTable = value; }
		}

		protected BindingManagerBase bmParent
		{
			get { return _bmParent; }
			set { _bmParent = value; }
		}

		protected internal OpusSSN.SSNType SSNFormat
		{
			get { return _ssnFormat; }
			set { _ssnFormat = value; }
		}

		public SSNControlType SSNControl
		{
			get
			{
				// None is replaced through the setter, so the first read also runs
				// InitializeControls.
				if (_ssnControl == SSNControlType.None)
				{
					this.SSNControl = SSNControlType.SSN;
				}
                return _ssnControl;
			}
			set
			{
				_ssnControl = value;
				this.InitializeControls();
			}
		}

		public SSNFormatCulture FormatCulture
		{
			get { return _ssnFormatCulture; }
			set
			{
				// Re-runs the layout, which may move the boxes, change the width and switch
				// SSNFormat.
				_ssnFormatCulture = value;
				this.InitializeControls();
			}
		}

		public bool FontBold
		{
			get { return _fontBold; }
			set
			{
				_fontBold = value;
				SetFont();
			}
		}

		public bool Locked
		{
			get { return _locked; }
			set
			{
				_locked = value;
				this.LockControls();
			}
		}

		[System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)]
		[System.ComponentModel.Browsable(true)]
		[System.ComponentModel.DefaultValue(false)]
		public bool AutoCentury
		{
			get { return _automaticCentury; }
			set
			{
				// Turning the option on fills an empty century from the year at once; turning it
				// off leaves the century's text and TabStop as they are.
				_automaticCentury = value;
				if (_automaticCentury)
				{
					this.AutoFillCentury();
					txtSSNCentury.TabStop = false;
				}
			}
		}

		public override string Text
		{
			get
			{
				// Mono's Control constructor reads the virtual Text (CreateParams) before InitializeComponent has
				// made the boxes (.NET reads its own field there): until then the control's own text is given.
				return txtSSNText == null ? base.Text : getText();
			}
			set
			{
				// Parse fills the boxes without the loading flag, so each box it fills raises
				// SSN_TextChanged.
				base.Text = value;
				Parse(value);
			}
		}

		#endregion

		#region Public methods

		private void OpusSSN_Load(object sender, EventArgs e)
		{

		}

		public override void Refresh()
		{
			// Reloads only when a DataSource and a non-empty DataMember are set, with the loading
			// flag held so that the box assignments stay silent.
			if (_objDataSet != null && _dataMember != "")
			{
				_loadingComponentData = true;
				this.SSNGetData();
				base.Refresh();
				_loadingComponentData = false;
			}
		}


		#endregion

		#region Protected methods

		/// <summary>
		/// Clears the boxes of the current SSNFormat, then writes the cleared state to the bound
		/// row through SSNSetData.
		/// </summary>
		protected internal void ResetData()
		{
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				txtSSNCentury.Text = "";
				txtSSNDay.Text = "";
				txtSSNMonth.Text = "";
				txtSSNNo.Text = "";
				txtSSNYear.Text = "";
			}
			else
			{
				txtSSNText.Text = "";
				mtxtSSN.Clear();
			}
			this.SSNSetData();
		}

		protected internal void ClearTabOrderList()
		{
			for (int i = 0; i < _tabOrderList.Length; i++)
			{
				_tabOrderList[i] = null;
			}
		}

		/// <summary>
		/// Runs from SSN_Changed in the five-box layouts. In the Norway and Finland order (day,
		/// month, century, year, number), two digits in the month box find the century next with
		/// TabStop false, so focus goes to the year box.
		/// </summary>
		protected internal void TabIfMaxLength(object sender, EventArgs e)
		{
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				OpusTextBox txtSender = sender as OpusTextBox;
				if (txtSender != null)
				{
					if (txtSender.Text.Length < 2)
					{
						return;
					}
					// Moves focus to the next box once two characters are typed, skipping one box
					// without a tab stop; the loop stops before the last box, and a skip past the
					// end selects nothing.
					for (int i = 0; i < _tabOrderList.Length - 1; i++)
					{
						if (txtSender.Name == _tabOrderList[i].Name)
						{
							if (_tabOrderList[i + 1].TabStop)
							{
								_tabOrderList[(i + 1)].Select();
							}
							else if (i + 2 < _tabOrderList.Length)
							{
								_tabOrderList[(i + 2)].Select();
							}
						}
					}
				}
			}
		}

		/// <summary>
		/// Rebuilds each affected box's Font from its current font with only the style changed.
		/// Only the boxes of the current SSNFormat change, so set FontBold after the layout
		/// properties.
		/// </summary>
		protected internal virtual void SetFont()
		{
			try
			{
				this.SuspendLayout(); // IMPACT ON DRAWING!!
				switch (SSNFormat)
				{
					case SSNType.BirthDate:
					case SSNType.PersonalNo:
						panelSSN.SuspendLayout();
						if (this._fontBold)
						{
							this.txtSSNCentury.Font = new Font(txtSSNCentury.Font, FontStyle.Bold);
							this.txtSSNYear.Font = new Font(txtSSNYear.Font, FontStyle.Bold);
							this.txtSSNMonth.Font = new Font(txtSSNMonth.Font, FontStyle.Bold);
							this.txtSSNDay.Font = new Font(txtSSNDay.Font, FontStyle.Bold);
							this.txtSSNNo.Font = new Font(txtSSNNo.Font, FontStyle.Bold);
						}
						else
						{
							this.txtSSNCentury.Font = new Font(txtSSNCentury.Font, FontStyle.Regular);
							this.txtSSNYear.Font = new Font(txtSSNYear.Font, FontStyle.Regular);
							this.txtSSNMonth.Font = new Font(txtSSNMonth.Font, FontStyle.Regular);
							this.txtSSNDay.Font = new Font(txtSSNDay.Font, FontStyle.Regular);
							this.txtSSNNo.Font = new Font(txtSSNNo.Font, FontStyle.Regular);
						}
						panelSSN.ResumeLayout(false);
						break;
					default:
						if (this._fontBold)
						{
							this.txtSSNText.Font = new Font(txtSSNText.Font, FontStyle.Bold);
						}
						else
						{
							this.txtSSNText.Font = new Font(txtSSNText.Font, FontStyle.Regular);
						}
						break;
				}

				this.ResumeLayout(false); // IMPACT ON DRAWING!!
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Applies Locked as ReadOnly and as the reverse of TabStop, but only to the boxes of the
		/// current SSNFormat.
		/// </summary>
		protected internal virtual void LockControls()
		{
			try
			{
				switch (SSNFormat)
				{
					case SSNType.BirthDate:
					case SSNType.PersonalNo:
						txtSSNCentury.ReadOnly = Locked;
						txtSSNYear.ReadOnly = Locked;
						txtSSNMonth.ReadOnly = Locked;
						txtSSNDay.ReadOnly = Locked;
						txtSSNNo.ReadOnly = Locked;
						// The century box gets a tab stop only when the control is unlocked and
						// AutoCentury is off.
						txtSSNCentury.TabStop = !Locked && !_automaticCentury;
						txtSSNYear.TabStop = !Locked;
						txtSSNMonth.TabStop = !Locked;
						txtSSNDay.TabStop = !Locked;
						txtSSNNo.TabStop = !Locked;
						break;
					default:
						txtSSNText.ReadOnly = Locked;
						txtSSNText.TabStop = !Locked;
						break;
				}
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Dispatches on SSNControl to one of three layout methods; other values leave the layout
		/// unchanged. Exceptions go to HandleError.
		/// </summary>
		protected internal virtual void InitializeControls()
		{
			try
			{
				switch (this.SSNControl)
				{
					case SSNControlType.BirthDate:
						this.SetSSNBirthDate();
						break;
					case SSNControlType.SSN:
						this.SetSSNPersonalNo();
						break;
					case SSNControlType.Masked:
						this.SetMaskedPersonalNo();
						break;
				}

			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		private void SetMaskedPersonalNo()
		{
			SSNFormat = SSNType.MaskedPNo;
			mtxtSSN.Visible = true;
			mtxtSSN.Focus();
			txtSSNText.Visible = false;
			panelSSN.Visible = false;
		}

		/// <summary>
		/// Shows the five-box panel with the number box and places the boxes per culture. Sweden
		/// uses 108 pixels with a 34-pixel number box. GetFromBuild and Norway use 118 with 44 and
		/// a five-character number. Finland uses 108 and 34, Iceland uses the masked box instead,
		/// and any other culture uses the plain text box.
		/// </summary>
		private void SetSSNPersonalNo()
		{
			SSNFormat = SSNType.PersonalNo;
			this.mtxtSSN.Visible = false;
			this.txtSSNText.Visible = false;
			this.panelSSN.Visible = true;
			txtSSNNo.Visible = true;

			switch (this.FormatCulture)
			{
				case SSNFormatCulture.Sweden:
					this.Width = 108;
					txtSSNNo.Width = 34;
					this.SetFormatSE();
					break;
				case SSNFormatCulture.GetFromBuild:
				case SSNFormatCulture.Norway:
					this.Width = 118;
					txtSSNNo.Width = 44;
					this.SetFormatNO();
					this.mtxtSSN.Visible = false;
					this.txtSSNText.Visible = false;
					this.panelSSN.Visible = true;
					txtSSNNo.Visible = true;
					break;
				case SSNFormatCulture.Iceland:
					this.Width = 108;
					txtSSNNo.Width = 34;
					this.SetFormatIS();
					// From here on, the Iceland layout reads and writes mtxtSSN, because every
					// branch on SSNFormat now takes the masked path.
					SSNFormat = SSNType.MaskedPNo;
					mtxtSSN.Visible = true;
					mtxtSSN.Width = 112;
					this.txtSSNText.Visible = false;
					this.panelSSN.Visible = false;
					txtSSNNo.Visible = false;
					break;
				case SSNFormatCulture.Finland:
					this.Width = 108;
					txtSSNNo.Width = 34;
					this.SetFormatFI();
					break;
				default:
					this.SetSSNDefault();
					break;
			}

		}

		/// <summary>
		/// Same panel without the number box, 75 pixels wide. GetFromBuild takes the Norway order,
		/// and an unhandled culture falls back to the plain text box.
		/// </summary>
		private void SetSSNBirthDate()
		{
			SSNFormat = SSNType.BirthDate;
			this.mtxtSSN.Visible = false;
			this.txtSSNText.Visible = false;
			this.panelSSN.Visible = true;
			txtSSNNo.Visible = false;
			this.Width = 75;
			switch (this.FormatCulture)
			{
				case SSNFormatCulture.Sweden:
					this.SetFormatSE();
					break;
				case SSNFormatCulture.GetFromBuild:
				case SSNFormatCulture.Norway:
					this.SetFormatNO();
					break;
				case SSNFormatCulture.Iceland:
					this.SetFormatIS();
					break;
				case SSNFormatCulture.Finland:
					this.SetFormatFI();
					break;
				default:
					this.SetSSNDefault();
					break;
			}
		}

		/// <summary>
		/// Plain text layout. With SSNFormat SSN, GetText returns the box as typed, and
		/// Control_Leave does not call SSNSetData.
		/// </summary>
		private void SetSSNDefault()
		{
			SSNFormat = SSNType.SSN;
			this.mtxtSSN.Visible = false;
			this.txtSSNText.Visible = true;
			this.panelSSN.Visible = false;
			this.Width = 114;
		}

		/// <summary>
		/// Swedish order, left to right: century, year, month, day, number, with a four-character
		/// number and the century kept off the tab sequence.
		/// </summary>
		private void SetFormatSE()
		{
			this.ClearTabOrderList();
			txtSSNCentury.Left = 0;
			this._tabOrderList[0] = this.txtSSNCentury;
			this.txtSSNCentury.TabStop = false;

			txtSSNYear.Left = 15;
			this._tabOrderList[1] = this.txtSSNYear;

			txtSSNMonth.Left = 30;
			this._tabOrderList[2] = this.txtSSNMonth;

			txtSSNDay.Left = 51;
			this._tabOrderList[3] = this.txtSSNDay;

			txtSSNNo.Left = 72;
			txtSSNNo.MaxLength = 4;
			this._tabOrderList[4] = this.txtSSNNo;
			this.SetWindowsTabOrder();
		}

		/// <summary>
		/// Finnish order: day, month, century, year, number, with a four-character number.
		/// </summary>
		private void SetFormatFI()
		{
			this.ClearTabOrderList();

			txtSSNDay.Left = 0;
			this._tabOrderList[0] = this.txtSSNDay;

			txtSSNMonth.Left = 21;
			this._tabOrderList[1] = this.txtSSNMonth;

			txtSSNCentury.Left = 43;
			this._tabOrderList[2] = this.txtSSNCentury;
			this.txtSSNCentury.TabStop = false;

			txtSSNYear.Left = 57;
			this._tabOrderList[3] = this.txtSSNYear;

			txtSSNNo.Left = 72;
			txtSSNNo.MaxLength = 4;
			this._tabOrderList[4] = this.txtSSNNo;
			this.SetWindowsTabOrder();
		}

		/// <summary>
		/// Same order and positions as SetFormatFI, but the number takes five characters.
		/// </summary>
		private void SetFormatNO()
		{
			this.ClearTabOrderList();
			txtSSNDay.Left = 0;
			this._tabOrderList[0] = this.txtSSNDay;

			txtSSNMonth.Left = 21;
			this._tabOrderList[1] = this.txtSSNMonth;

			txtSSNCentury.Left = 43;
			this._tabOrderList[2] = this.txtSSNCentury;
			this.txtSSNCentury.TabStop = false;

			txtSSNYear.Left = 57;
			this._tabOrderList[3] = this.txtSSNYear;

			txtSSNNo.Left = 72;
			txtSSNNo.MaxLength = 5;
			this._tabOrderList[4] = this.txtSSNNo;
			this.SetWindowsTabOrder();
		}

		private void SetFormatIS()
		{

		}

		/// <summary>
		/// Slot index becomes TabIndex, 0 to 4. Every slot must hold a box, as the SetFormat
		/// methods ensure before calling it.
		/// </summary>
		private void SetWindowsTabOrder()
		{
			for (int i = 0; i < _tabOrderList.Length; i++)
			{
				_tabOrderList[i].TabIndex = i;
			}
		}

		/// <summary>
		/// Pads a single digit in the year, month or day box with a zero, so "5" becomes "05" for
		/// the yyyyMMdd parses.
		/// </summary>
		private void DateTextBox_Leave(object sender, EventArgs e)
		{
			if (_loadingComponentData)
			{
				return;
			}
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				TextBox txt = (TextBox)sender;
				if (txt.Text.Length == 1)
				{
					txt.Text = "0" + txt.Text;
				}
			}
		}

		/// <summary>
		/// The century is filled before SSNSetData runs, so the written date already includes it;
		/// the plain layout writes nothing back.
		/// </summary>
		private void Control_Leave(object sender, System.EventArgs e)
		{
			if (_automaticCentury)
			{
				this.AutoFillCentury();
			}
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo || this.SSNFormat == SSNType.MaskedPNo)
			{
				this.SSNSetData();
			}
		}

		private void txtSSNDay_TextChanged(object sender, EventArgs e)
		{
			SSN_Changed(sender, e);
		}

		private void txtSSNMonth_TextChanged(object sender, EventArgs e)
		{
			SSN_Changed(sender, e);
		}

		private void txtSSNCentury_TextChanged(object sender, EventArgs e)
		{
			SSN_Changed(sender, e);
		}

		private void txtSSNYear_TextChanged(object sender, EventArgs e)
		{
			// The loading check keeps a loaded century from being replaced by one guessed from the
			// year, since SSNGetData writes the century just before the year.
			if (_automaticCentury && !_loadingComponentData)
			{
				AutoFillCentury(true);
			}
			SSN_Changed(sender, e);
		}

		private void txtSSNNo_TextChanged(object sender, EventArgs e)
		{
			SSN_Changed(sender, e);
		}

		private void mtxtSSN_TextChanged(object sender, EventArgs e)
		{
			SSN_Changed(sender, e);
		}

		/// <summary>
		/// Shared by every box's TextChanged. It advances focus in the five-box layouts, then
		/// raises SSN_TextChanged with the changed box as sender.
		/// </summary>
		private void SSN_Changed(object sender, EventArgs e)
		{
			if (_loadingComponentData)
			{
				return;
			}
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				this.TabIfMaxLength(sender, e);
			}
			if (SSN_TextChanged != null)
			{
				SSN_TextChanged(sender, e);
			}
		}

		/// <summary>
		/// Entering a box selects its text so typing replaces it; entering the year box gives the
		/// century its tab stop back when AutoCentury is off.
		/// </summary>
		private void SSN_Focus(object sender, EventArgs e)
		{
			if (_loadingComponentData)
			{
				return;
			}
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				((TextBox)sender).SelectAll();
				if (((TextBox)sender).Name == "txtSSNYear")
				{
					txtSSNCentury.TabStop = !_automaticCentury;
				}
			}
		}

		/// <summary>
		/// Writes BirthDate and PersonalNo into the current row of _bmParent. It needs a DataSource
		/// and a bound _bmParent. With Position below 0 it does nothing, and exceptions go to
		/// HandleError.
		/// </summary>
		protected internal void SSNSetData()
		{
			if (this.DataSource == null)
			{
				return;
			}

			try
			{
				if (_bmParent.Position < 0)
					return;

				DataRowView dr = (DataRowView)_bmParent.Current;
				if (this.SSNFormat == SSNType.BirthDate || SSNFormat == SSNType.PersonalNo)
				{
					// An unchanged date and number leave the row untouched.
					if (dr["BirthDate"] != System.DBNull.Value &&
						dr["PersonalNo"] != System.DBNull.Value &&
						this.GetBirthDate() == (DateTime)dr["BirthDate"] &&
						this.txtSSNNo.Text == dr["PersonalNo"].ToString())
					{
						return;
					}
					if (_bmParent.Position >= 0)
					{
						DataRowView drCustomer = (DataRowView)this._bmParent.Current;
						// If no year, month, day or number is typed, BirthDate is cleared; the
						// century is not checked.
						if (this.txtSSNYear.Text.Trim() == "" &&
							this.txtSSNMonth.Text.Trim() == "" &&
							this.txtSSNDay.Text.Trim() == "" &&
							this.txtSSNNo.Text.Trim() == "")
						{
							if (drCustomer["BirthDate"] != System.DBNull.Value)
							{
								drCustomer["BirthDate"] = System.DBNull.Value;
							}
						}
						else
						{
							// A date is written only when IsDateValid accepts it and GetBirthDate
							// also builds one. IsDateValid accepts a day starting with 8 or 9
							// without building a date; GetBirthDate then gives MinValue unless a
							// row flag applies, and BirthDate is cleared.
							if (IsDateValid() && GetBirthDate() != DateTime.MinValue)
							{
								drCustomer["BirthDate"] = GetBirthDate();
							}
							else
							{
								if (drCustomer["BirthDate"] != System.DBNull.Value)
								{
									drCustomer["BirthDate"] = System.DBNull.Value;
								}
							}
						}
						// The stored value, read through NotDBNullString, is compared with the
						// trimmed box text, while the untrimmed text is written.
						if (OPUS.General.Functions.NotDBNullString(drCustomer["PersonalNo"]) != this.txtSSNNo.Text.Trim())
						{
							drCustomer["PersonalNo"] = this.txtSSNNo.Text;
						}
						// For a row with HasFHNumber true, both columns are set back to DBNull
						// after the writes above, so such a row keeps no date or number from the
						// boxes.
						if (dr.DataView.Table.Columns.Contains("HasFHNumber"))
						{
							if (dr["HasFHNumber"] != System.DBNull.Value &&
								System.Boolean.Parse(dr["HasFHNumber"].ToString()) == true)
							{
								drCustomer["PersonalNo"] = System.DBNull.Value;
								drCustomer["BirthDate"] = System.DBNull.Value;
							}
						}
					}
				}
				else if (this.SSNFormat == SSNType.MaskedPNo)
				{
					// The masked layout takes the number from after the dash and the date from
					// GetBirthDate.
					string pNoString = getSSNNoText();

					if (dr["BirthDate"] != System.DBNull.Value &&
						dr["PersonalNo"] != System.DBNull.Value &&
						this.GetBirthDate() == (DateTime)dr["BirthDate"] &&
						pNoString == dr["PersonalNo"].ToString())
					{
						return;
					}
					if (_bmParent.Position >= 0)
					{
						DataRowView drCustomer = (DataRowView)this._bmParent.Current;
						// A date that fails IsDateValid clears BirthDate; the number is written
						// whenever it differs.
						if (IsDateValid())
						{
							drCustomer["BirthDate"] = this.GetBirthDate();
						}
						else
						{
							if (drCustomer["BirthDate"] != System.DBNull.Value)
							{
								drCustomer["BirthDate"] = System.DBNull.Value;
							}
						}
						if (OPUS.General.Functions.NotDBNullString(drCustomer["PersonalNo"]) != pNoString)
						{
							drCustomer["PersonalNo"] = pNoString;
						}
					}
				}
			}
			catch (Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// Fills the boxes from the current row. Everything is cleared first, with the century set
		/// to "19" unless AutoCentury is on. A BirthDate is then written to both the five boxes and
		/// the masked box, shifted by the row's flags; a row without one may be shown from FHNumber
		/// instead.
		/// </summary>
		protected internal virtual void SSNGetData()
		{
			try
			{
				if (!_automaticCentury)
				{
					txtSSNCentury.Text = "19";
				}
				else
				{
					txtSSNCentury.Text = "";
				}
				txtSSNYear.Text = "";
				txtSSNMonth.Text = "";
				txtSSNDay.Text = "";
				txtSSNNo.Text = "";
                mtxtSSN.Clear();
				if (this.SSNFormat == SSNType.SSN)
				{
					this.GetDataDefault();
				}
				if (_bmParent.Position > -1)
				{
					DataRowView dr = (DataRowView)_bmParent.Current;
					if (dr.Row["BirthDate"] != System.DBNull.Value)
					{
                        DateTime birthDate = (DateTime)dr["BirthDate"];
						// Year 1987 gives century "19" and year "87"; month and day are padded to
						// two digits.
						string century = birthDate.Year.ToString().Substring(0, 2);
						string year = birthDate.Year.ToString().Substring(2, 2);
						string month = birthDate.Month.ToString("00");
						string day = birthDate.Day.ToString("00");

						bool bDNumberChecked = false;
						bool bHNumberChecked = false;
						bool bTestNumberChecked = false;
						bool bTestNumber65Checked = false;
						// Each flag column is read only when the table has it and its value is not
						// DBNull; a missing column counts as false.
						if (dr.DataView.Table.Columns.Contains("HasDNumber"))
						{
							if (dr["HasDNumber"] != System.DBNull.Value)
							{
								bDNumberChecked = Boolean.Parse(dr["HasDNumber"].ToString());
							}
						}
						if (dr.DataView.Table.Columns.Contains("HasHNumber"))
						{
							if (dr["HasHNumber"] != System.DBNull.Value)
							{
								bHNumberChecked = Boolean.Parse(dr["HasHNumber"].ToString());
							}
						}

						if (dr.DataView.Table.Columns.Contains("HasTestNumber"))
						{
							if (dr["HasTestNumber"] != System.DBNull.Value)
							{
								bTestNumberChecked = Boolean.Parse(dr["HasTestNumber"].ToString());
							}
						}

						if (dr.DataView.Table.Columns.Contains("HasTestNumber65"))
						{
							if (dr["HasTestNumber65"] != System.DBNull.Value)
							{
								bTestNumber65Checked = Boolean.Parse(dr["HasTestNumber65"].ToString());
							}
						}

						// HasDNumber adds 4 to the day's first digit, so a stored day 05 shows as
						// "45". GetBirthDate and GetDateStringFromDNumber take the 4 off again.
						if (bDNumberChecked)
						{
							int iFirstDay = 0;
							bool isDorSamnordning = int.TryParse(day.Substring(0, 1), out iFirstDay);
							if (isDorSamnordning)
							{
								iFirstDay += 4;
								day = day.Remove(0, 1);
								day = day.Insert(0, iFirstDay.ToString());
							}
						}

						// HasHNumber adds 4 to the month's first digit: month 11 shows as "51".
						if (bHNumberChecked)
						{
							int iFirstMonth = 0;
							if (int.TryParse(month.Substring(0, 1), out iFirstMonth))
							{
								iFirstMonth += 4;
								month = month.Remove(0, 1);
								month = month.Insert(0, iFirstMonth.ToString());
							}

						}

						// HasTestNumber adds 8 to the month's first digit: month 11 shows as "91"
						// and month 05 as "85", and GetBirthDate lowers both by 80 again.
						if (bTestNumberChecked)
						{
							int iFirstMonth = 0;
							if (int.TryParse(month.Substring(0, 1), out iFirstMonth))
							{
								iFirstMonth += 8;
								month = month.Remove(0, 1);
								month = month.Insert(0, iFirstMonth.ToString());
							}
						}

						// HasTestNumber65 adds 65 to the whole month: month 11 shows as "76",
						// which GetBirthDate lowers by 65.
						if (bTestNumber65Checked)
						{
							int iFirstMonth = 0;
							if (int.TryParse(month.Substring(0, 2), out iFirstMonth))
							{
								iFirstMonth += 65;
								month = iFirstMonth.ToString();
							}
						}
						this.txtSSNCentury.Text = century;
						this.txtSSNYear.Text = year;
						this.txtSSNMonth.Text = month;
						this.txtSSNDay.Text = day;
						if (dr.Row["PersonalNo"] != System.DBNull.Value)
						{
							string pNoString = (string)dr.Row["PersonalNo"];
							this.txtSSNNo.Text = pNoString;
							this.mtxtSSN.Text = day + month + year + "-" + pNoString;
						}
						else
						{
							this.mtxtSSN.Text = day + month + year;
						}
					}
					else
					{
						// Without a BirthDate, a row flagged HasFHNumber is shown from its
						// FHNumber column. Characters 0-1 go to the day, 2-3 to the month, 4-5 to
						// the century, 6-7 to the year and 8-10 to the number, so "05111987123"
						// shows day 05, month 11, century 19, year 87 and number "123". A shorter
						// value throws, and the exception goes to HandleError.
						bool bFHNumberChecked = false;
						if (dr.DataView.Table.Columns.Contains("HasFHNumber"))
						{
							if (dr["HasFHNumber"] != System.DBNull.Value)
							{
								bFHNumberChecked = Boolean.Parse(dr["HasFHNumber"].ToString());
							}
							if (bFHNumberChecked && dr["HasFHNumber"] != System.DBNull.Value)
							{
								string sFHNumber = dr["FHNumber"].ToString();

								txtSSNCentury.Text = sFHNumber.Substring(4, 2);
								txtSSNYear.Text = sFHNumber.Substring(6, 2);
								txtSSNMonth.Text = sFHNumber.Substring(2, 2);
								txtSSNDay.Text = sFHNumber.Substring(0, 2);
								txtSSNNo.Text = sFHNumber.Substring(8, 3);
							}
						}
					}
				}
			}
			catch (Exception exc)
			{
				HandleError(exc);
			}
		}

		private void GetDataDefault()
		{
		}

		/// <summary>
		/// Returns the entered birth date, or DateTime.MinValue when none can be built. A failed
		/// TryParseExact also leaves MinValue in its out value, and any exception, including one
		/// from reading the row, gives MinValue as well.
		/// </summary>
		public DateTime GetBirthDate()
		{
			DateTime birthdate = DateTime.MinValue;
			try
			{
				switch (SSNFormat)
				{
					case SSNType.BirthDate:
					case SSNType.PersonalNo:
						if (!DateTime.TryParseExact(this.txtSSNCentury.Text +
							this.txtSSNYear.Text +
							this.txtSSNMonth.Text +
							this.txtSSNDay.Text,
							"yyyyMMdd",
							DateTimeFormatInfo.InvariantInfo,
							DateTimeStyles.None,
							out birthdate))
						{
							// Reached only when the plain yyyyMMdd parse fails. The row's flags
							// then decide which shifts are undone, and each step that applies
							// assigns birthdate, so the last step to run decides the result.
							DataRowView dr = (DataRowView)_bmParent.Current;
							bool bDNumberChecked = false;
							bool bHNumberChecked = false;
							bool bFHNumberChecked = false;
							bool bTestNumberChecked = false;
							bool bTestNumber65Checked = false;
							if (dr.DataView.Table.Columns.Contains("HasDNumber"))
							{
								if (dr["HasDNumber"] != System.DBNull.Value)
								{
									bDNumberChecked = Boolean.Parse(dr["HasDNumber"].ToString());
								}
							}
							if (dr.DataView.Table.Columns.Contains("HasHNumber"))
							{
								if (dr["HasHNumber"] != System.DBNull.Value)
								{
									bHNumberChecked = Boolean.Parse(dr["HasHNumber"].ToString());
								}
							}
							if (dr.DataView.Table.Columns.Contains("HasFHNumber"))
							{
								if (dr["HasFHNumber"] != System.DBNull.Value)
								{
									bFHNumberChecked = Boolean.Parse(dr["HasFHNumber"].ToString());
								}
							}

							if (dr.DataView.Table.Columns.Contains("HasTestNumber"))
							{
								if (dr["HasTestNumber"] != System.DBNull.Value)
								{
									bTestNumberChecked = Boolean.Parse(dr["HasTestNumber"].ToString());
								}
							}

							if (dr.DataView.Table.Columns.Contains("HasTestNumber65"))
							{
								if (dr["HasTestNumber65"] != System.DBNull.Value)
								{
									bTestNumber65Checked = Boolean.Parse(dr["HasTestNumber65"].ToString());
								}
							}

							// With HasDNumber true, a first day digit of 4 to 7 is lowered by 4
							// ("45" gives "05") before parsing again.
							if (bDNumberChecked)
							{
								int day = 0;
								if (int.TryParse(this.txtSSNDay.Text.Substring(0, 1), out day))
								{
									if (day >= 4 && day <= 7)
									{
										string strHelp = this.txtSSNDay.Text;
										day -= 4;
										strHelp = strHelp.Remove(0, 1);
										strHelp = strHelp.Insert(0, day.ToString());

										DateTime.TryParseExact(this.txtSSNCentury.Text +
											  this.txtSSNYear.Text +
											  this.txtSSNMonth.Text +
											  strHelp,
											  "yyyyMMdd",
											  DateTimeFormatInfo.InvariantInfo,
											  DateTimeStyles.None,
											  out birthdate);
									}
									else
									{
										DateTime.TryParseExact(this.txtSSNCentury.Text +
											  this.txtSSNYear.Text +
											  this.txtSSNMonth.Text +
											  this.txtSSNDay.Text,
											  "yyyyMMdd",
											  DateTimeFormatInfo.InvariantInfo,
											  DateTimeStyles.None,
											  out birthdate);
									}
								}
							}

							// With HasHNumber true, a first month digit of 4 to 7 is lowered by 4
							// ("51" gives "11").
							if (bHNumberChecked)
							{
								int month = 0;
								if (int.TryParse(this.txtSSNMonth.Text.Substring(0, 1), out month))
								{
									if (month >= 4 && month <= 7)
									{
										string strHelp = this.txtSSNMonth.Text;
										month -= 4;
										strHelp = strHelp.Remove(0, 1);
										strHelp = strHelp.Insert(0, month.ToString());

										DateTime.TryParseExact(this.txtSSNCentury.Text +
											  this.txtSSNYear.Text +
											  strHelp +
											  this.txtSSNDay.Text,
											  "yyyyMMdd",
											  DateTimeFormatInfo.InvariantInfo,
											  DateTimeStyles.None,
											  out birthdate);
									}
									else
									{
										DateTime.TryParseExact(this.txtSSNCentury.Text +
											  this.txtSSNYear.Text +
											  this.txtSSNMonth.Text +
											  this.txtSSNDay.Text,
											  "yyyyMMdd",
											  DateTimeFormatInfo.InvariantInfo,
											  DateTimeStyles.None,
											  out birthdate);
									}
								}
							}



							// A row flagged HasFHNumber yields the current date and time, unless a
							// test-number step below replaces it.
							if (bFHNumberChecked)
							{
								birthdate = DateTime.Now;
							}

							// A month above 80 loses 80 and one above 65 loses 65; a day above 40
							// loses 40. So "91"/"45" and "76"/"45" both give month 11 and day 05.
							if (bTestNumberChecked || bTestNumber65Checked)
							{
								int month = int.Parse(this.txtSSNMonth.Text);
								if (month > 80)
								{
									month -= 80;
								}
								else if (month > 65)
								{
									month -= 65;
								}

								int day = int.Parse(this.txtSSNDay.Text);
								if (day > 40)
								{
									day -= 40;
								}
								DateTime.TryParseExact(this.txtSSNCentury.Text +
									 this.txtSSNYear.Text +
									  month.ToString("00") +
									  day.ToString("00"),
									  "yyyyMMdd",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out birthdate);
							}
						}
						break;
					case SSNType.MaskedPNo:
						// A full masked text has 11 characters; its last digit picks the century,
						// 9 giving 1900 and anything else 2000. For example, "010203-4569" is
						// parsed as "01021903" with ddMMyyyy. A shorter text parses its first six
						// characters as ddMMyy.
						if (this.mtxtSSN.Text.Length == 11)
						{   // Complete 10 digits

							int year = int.Parse(this.mtxtSSN.Text.Substring(4, 2));
							int centStart = (int.Parse(this.mtxtSSN.Text.Substring(10, 1)) == 9) ? 1900 : 2000;
							DateTime.TryParseExact(
								  this.mtxtSSN.Text.Substring(0, 4) + (centStart + year).ToString(),
								  "ddMMyyyy",
								  DateTimeFormatInfo.InvariantInfo,
								  DateTimeStyles.None,
								  out birthdate);
						}
						else
						{
							DateTime.TryParseExact(this.mtxtSSN.Text.Substring(0, 6),
								  "ddMMyy",
								  DateTimeFormatInfo.InvariantInfo,
								  DateTimeStyles.None,
								  out birthdate);
						}
						break;
				}
			}
			catch
			{
				birthdate = DateTime.MinValue;
			}

			return birthdate;
		}

		public string getSSNNoText()
		{
			string st = "";
			st = GetSSNNoText();
			return st;
		}

		/// <summary>
		/// The five-box layouts return txtSSNNo. The masked box returns the characters after the
		/// dash, or an empty string when its text has seven characters or fewer.
		/// </summary>
		public string GetSSNNoText()
		{
			string text = "";

			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				text = this.txtSSNNo.Text;
			}
			else if (this.SSNFormat == SSNType.MaskedPNo && this.mtxtSSN.Text.Length > 7)
			{
				text = this.mtxtSSN.Text.Substring(7, this.mtxtSSN.Text.Length - 7);
			}
			return text;
		}

		/// <summary>
		/// Century, year, month, day, a dash and the number, e.g. "19871105-1234". The date is
		/// added only when year, month and day are all filled.
		/// </summary>
		private string GetTextSE()
		{
			string text = "";
			if (this.txtSSNYear.Text != "" &&
				this.txtSSNMonth.Text != "" &&
				this.txtSSNDay.Text != "")
			{
				text = this.txtSSNCentury.Text;
				text += this.txtSSNYear.Text;
				text += this.txtSSNMonth.Text;
				text += this.txtSSNDay.Text;
			}
			if (this.txtSSNNo.Text.Length != 0)
			{
				text += "-";
				text += this.txtSSNNo.Text;
			}
			return text;
		}

		/// <summary>
		/// Day, month, two-digit year, a sign from the four-digit year ("+" below 1900, "-" below
		/// 2000, "A" below 2100), then the number, e.g. "051187-1234". Non-digit century or year
		/// text throws, and GetText returns an empty string.
		/// </summary>
		private string GetTextFI()
		{
			string text = "";
			if (this.txtSSNYear.Text != "" &&
				this.txtSSNMonth.Text != "" &&
				this.txtSSNDay.Text != "")
			{
				text += this.txtSSNDay.Text;
				text += this.txtSSNMonth.Text;
				text += this.txtSSNYear.Text;
			}
			if (this.txtSSNCentury.Text != "" & this.txtSSNYear.Text != "")
			{
				if (System.Convert.ToInt32(this.txtSSNCentury.Text + this.txtSSNYear.Text) < 1900)
				{
					text += "+";
				}
				else if (System.Convert.ToInt32(this.txtSSNCentury.Text + this.txtSSNYear.Text) < 2000)
				{
					text += "-";
				}
				else if (System.Convert.ToInt32(this.txtSSNCentury.Text + this.txtSSNYear.Text) < 2100)
				{
					text += "A";
				}
			}
			if (this.txtSSNNo.Text.Length > 0)
			{
				text += this.txtSSNNo.Text;
			}
			return text;
		}

		/// <summary>
		/// "dd.MM.yyyy", a space and the number, e.g. "05.11.1987 12345". Parse accepts this form
		/// back after removing the dots.
		/// </summary>
		private string GetTextNO()
		{
			string text = "";
			if (this.txtSSNYear.Text != "" &&
				this.txtSSNMonth.Text != "" &&
				this.txtSSNDay.Text != "")
			{
				text += this.txtSSNDay.Text;
				text += ".";
				text += this.txtSSNMonth.Text;
				text += ".";
				text += this.txtSSNCentury.Text;
				text += this.txtSSNYear.Text;
			}
			if (this.txtSSNNo.Text.Length != 0)
			{
				text += " ";
				text += this.txtSSNNo.Text;
			}
			return text;
		}

		/// <summary>
		/// Returns the masked text, turning exactly six blanks and a dash into an empty string.
		/// </summary>
		private string GetTextIS()
		{
			string text = "";
			if (SSNFormat == SSNType.MaskedPNo)
			{
				if (this.mtxtSSN.Text == "      -")
					text = "";
				else
					text = this.mtxtSSN.Text;
			}
			else
				text = this.mtxtSSN.Text;

			return text;
		}

		private string GetTextDefault()
		{
			return this.txtSSNText.Text;
		}

		public string getText()
		{
			string st = "";
			st = GetText();
			return st;
		}

		/// <summary>
		/// The plain SSN layout returns txtSSNText as typed. The other layouts format by culture:
		/// Sweden as GetTextSE, GetFromBuild and Norway as GetTextNO, Iceland and Finland through
		/// their own methods, and others as the plain box. Exceptions go to HandleError and leave
		/// the result empty.
		/// </summary>
		public string GetText()
		{
			string text = "";
			try
			{
				if (this.SSNFormat == SSNType.SSN)
				{
					text = this.GetTextDefault();
				}
				else
				{
					switch (this.FormatCulture)
					{
						case SSNFormatCulture.Sweden:
							text = this.GetTextSE();
							break;
						case SSNFormatCulture.GetFromBuild:
						case SSNFormatCulture.Norway:
							text = this.GetTextNO();
							break;
						case SSNFormatCulture.Iceland:
							text = this.GetTextIS();
							break;
						case SSNFormatCulture.Finland:
							text = this.GetTextFI();
							break;
						default:
							text = this.GetTextDefault();
							break;
					}
				}
			}
			catch (Exception exc)
			{
				HandleError(exc);
			}
			return text;
		}

		public bool DateIsValid()
		{
			return IsDateValid();
		}

		/// <summary>
		/// An empty entry counts as valid. Otherwise a filled century is required, and the yyyyMMdd
		/// text is tried plainly, then after the D-number day shift, then after the H-number month
		/// shift. After those, a day starting with 8 or 9 is accepted outright, and last the
		/// test-number shifts are tried when the month is above 65. Each step runs only if the
		/// earlier ones failed.
		/// </summary>
		public bool IsDateValid()
		{
			bool isValid = false;
			if (this.SSNFormat == SSNType.BirthDate || this.SSNFormat == SSNType.PersonalNo)
			{
				string century = this.txtSSNCentury.Text.Trim();
				string year = this.txtSSNYear.Text.Trim();
				string month = this.txtSSNMonth.Text.Trim();
				string day = this.txtSSNDay.Text.Trim();
				string pNo = this.txtSSNNo.Text.Trim();
				if (year == "" &&
					month == "" &&
					day == "" &&
					pNo == "")
				{
					isValid = true;
				}
				else
				{
					try
					{
						if (century != "")
						{
							var tempValue = (century + year + month + day);
							DateTime DateTime;
							// The local is named DateTime; C# still resolves
							// DateTime.TryParseExact to the static method because the local's type
							// has the same name.
							isValid = (DateTime.TryParseExact(tempValue, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out DateTime));

							if (!isValid)
							{
								try
								{
									// For example, month 76 and day 45 fail here, because the day
									// becomes 05 but month 76 still does not parse.
									tempValue = GetDateStringFromDNumber(century, year, month, day, tempValue);
									isValid = (DateTime.TryParseExact(tempValue, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out DateTime));
								}
								catch (Exception) { isValid = false; }

								if (!isValid)
								{
									try
									{
										// GetDateStringFromHNumber rebuilds from the original
										// parts when it applies. When it does not, tempValue keeps
										// the D-number result from the step above.
										tempValue = GetDateStringFromHNumber(century, year, month, day, tempValue);
										isValid = (DateTime.TryParseExact(tempValue, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out DateTime));
									}
									catch (Exception) { isValid = false; }
								}

								if (!isValid)
								{
									try
									{
										// The day alone decides here, without any date check;
										// GetBirthDate has no matching step for such input.
										if (day.StartsWith("8") || day.StartsWith("9"))
										{
											//Anonymisering
											isValid = true;
										}
									}
									catch (Exception) { isValid = false; }
								}

								if (!isValid)
								{
									try
									{
										int nMonth;
										Int32.TryParse(month, out nMonth);
										// TryParse leaves nMonth at 0 for a non-numeric month, so
										// this step is skipped. Month 76 and day 45 reach it and
										// become 11 and 05.
										if (nMonth > 65)
										{
											//odugligt nummer
											tempValue = GetDateStringFromSyntheticSSN(century, year, month, day, tempValue);
											isValid = (DateTime.TryParseExact(tempValue, "yyyyMMdd", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out DateTime));
										}
									}
									catch (Exception) { isValid = false; }
								}
							}
						}
						else
						{
							isValid = false;
						}
					}
					catch { isValid = false; }

				}
			}
			else if (this.SSNFormat == SSNType.MaskedPNo)
			{
				// The date part is trimmed, so a partly filled mask gives a shorter string that
				// fails the exact ddMMyy parse.
				string bdMaskStr = this.mtxtSSN.Text.Substring(0, 6).Trim();

				DateTime DateTime;
				isValid = (DateTime.TryParseExact(bdMaskStr,
					  "ddMMyy",
					  DateTimeFormatInfo.InvariantInfo,
					  DateTimeStyles.None,
					  out DateTime));
			}


			return isValid;
		}

		/// <summary>
		/// A first day digit of 4 to 7 is lowered by 4: century 19, year 87, month 11 and day "45"
		/// give "19871105". Other days return dateString unchanged, and non-digits make int.Parse
		/// throw.
		/// </summary>
		private static string GetDateStringFromDNumber(string century, string year, string month, string day, string dateString)
		{
			int firstDayNumber = int.Parse(day.Substring(0, 1));
			int lastDayNumber = int.Parse(day.Substring(1, 1));

			if (firstDayNumber >= 4 && firstDayNumber <= 7)
			{
				//invalid pNo, try d-nummer
				firstDayNumber -= 4;
				dateString = century + year + month + firstDayNumber.ToString() + lastDayNumber.ToString();
			}
			return dateString;
		}

		/// <summary>
		/// A first month digit of 4 or 5 is lowered by 4, so month "51" gives "11"; the day is
		/// reused as passed.
		/// </summary>
		private static string GetDateStringFromHNumber(string century, string year, string month, string day, string dateString)
		{
			int firstMonthNumber = int.Parse(month.Substring(0, 1));
			int lastMonthNumber = int.Parse(month.Substring(1, 1));

			if (firstMonthNumber == 4 || firstMonthNumber == 5)
			{
				//invalid pNo, try h-nummer
				firstMonthNumber -= 4;
				dateString = century + year + firstMonthNumber.ToString() + lastMonthNumber.ToString() + day;
			}
			return dateString;
		}
		/// <summary>
		/// Subtracts 80 from a month of 80 or more, 65 from a month of 65 to 79, and 40 from a day
		/// of 40 or more. It always rebuilds dateString with two-digit month and day, so "91" and
		/// "45" end in "1105".
		/// </summary>
		private static string GetDateStringFromSyntheticSSN(string century, string year, string month, string day, string dateString)
		{
			int nMonth = int.Parse(month);

			if (nMonth >= 80)
			{
				nMonth -= 80;
			}
			else if (nMonth >= 65)
			{
				nMonth -= 65;
			}

			int nDay = int.Parse(day);
			if (nDay >= 40)
			{
				nDay -= 40;
			}
			dateString = century + year + nMonth.ToString("00") + nDay.ToString("00");

			return dateString;
		}


		/// <summary>
		/// A day of 61 to 91 loses 60 and is padded, so "75" gives a string ending in "15"; other
		/// days return dateString as passed.
		/// </summary>
		private static string GetDateStringFromSamordningsNumber(string century, string year, string month, string day, string dateString)
		{
			int firstDayNumber = int.Parse(day.Substring(0, 2));

			if (firstDayNumber >= 61 && firstDayNumber <= 91)
			{
				firstDayNumber -= 60;
				dateString = century + year + month + firstDayNumber.ToString().PadLeft(2, '0');
			}
			return dateString;
		}

		public void setSSNNo(string number)
		{
			SetSSNNo(number);
		}

		public void SetSSNNo(string number)
		{
			this.txtSSNNo.Text = number;
			this.SSNSetData();
		}

		public void AutoFillCentury()
		{
			AutoFillCentury(false);
		}

		/// <summary>
		/// Fills the century from the year. iCurrentYear is the current year minus 2000; a year
		/// above it gets "19", and one at or below it gets "20". Without always, an existing
		/// century is kept. A blank or non-numeric year changes nothing.
		/// </summary>
		private void AutoFillCentury(bool always)
		{
			int iCurrentYear;
			string century, year;

            DateTime d_t = DateTime.Today;
			d_t = d_t.Date;
			iCurrentYear = d_t.Year - 2000;
			century = txtSSNCentury.Text.Trim();
			year = txtSSNYear.Text.Trim();
			if ((year != "") && ((century == "") || (always)))
			{
				int tempYear = 0;
				if (int.TryParse(year, out tempYear))
				{
					if (iCurrentYear < tempYear)
					{
						txtSSNCentury.Text = "19";
					}
					else
					{
						txtSSNCentury.Text = "20";
					}
				}
			}
		}

		/// <summary>
		/// A value of 0 or more is written as its digits, and a one-digit value gives one
		/// character. A negative value clears the century, restores its tab stop unless AutoCentury
		/// is on, and selects the box.
		/// </summary>
		public void AutoFillCentury(short century)
		{
			if (century > -1)
			{
				this.txtSSNCentury.Text = century.ToString();
			}
			else
			{
				this.txtSSNCentury.Text = "";
				this.txtSSNCentury.TabStop = !_automaticCentury;
				txtSSNCentury.SelectAll();
			}
		}

		/// <summary>
		/// Fills the boxes and the masked box from a string such as one GetText returns, reading
		/// dates day first. A parsed date fills every box. An unparsable one is placed digit by
		/// digit when its month digits exceed 65, and otherwise clears everything, as an empty
		/// string does.
		/// </summary>
		private void Parse(string ssn)
		{
			if (ssn != "")
			{
				DateTime bd = DateTime.MinValue;
				string bdStr = "";
				string pNo = "";
				bool lYear4 = false;
				char[] sep = { '-', ' ' };
				int sepIndex;

				try
				{
					// Dots are removed before the length is measured. The Norway form "05.11.1987
					// 12345" becomes the 14-character "05111987 12345", which is split at the
					// space into the date "05111987" and the number "12345".
					ssn = ssn.Replace(".", "");
					sepIndex = ssn.IndexOfAny(sep);
					int iLen = ssn.Length;
					// The total length picks the layout: 6 ddMMyy, 8 ddMMyyyy, 11 ddMMyy plus five
					// digits or a separator and four digits, 12 ddMMyy with separator, 13 ddMMyyyy
					// plus five digits, 14 ddMMyyyy
					// with separator. Other lengths give no date.
					switch (iLen)
					{
						case 6:
							lYear4 = false;
							if (sepIndex == -1)
							{
								bdStr = ssn.Substring(0, 6);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = "";
							}
							break;
						case 8:
							lYear4 = true;
							if (sepIndex == -1)
							{
								bdStr = ssn.Substring(0, 8);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyyyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = "";
							}
							break;
						case 11:
							lYear4 = false;
							// Eleven characters allow either no separator or one at index 6; a
							// separator elsewhere leaves no date and clears the boxes.
							if (sepIndex == -1 || sepIndex == 6)
							{
								bdStr = ssn.Substring(0, 6);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = ssn.Substring(sepIndex == -1 ? 6 : 7);
							}
							break;
						case 12:
							lYear4 = false;
							if (sepIndex != -1)
							{
								bdStr = ssn.Substring(0, sepIndex);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = ssn.Substring(sepIndex + 1);
							}
							break;
						case 13:
							lYear4 = true;
							if (sepIndex == -1)
							{
								bdStr = ssn.Substring(0, 8);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyyyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = ssn.Substring(8);
							}
							break;
						case 14:
							lYear4 = true;
							if (sepIndex != -1)
							{
								bdStr = ssn.Substring(0, sepIndex);
								if (!DateTime.TryParseExact(
									  bdStr,
									  "ddMMyyyy",
									  DateTimeFormatInfo.InvariantInfo,
									  DateTimeStyles.None,
									  out bd))
								{
									bd = DateTime.MinValue;
								}
								pNo = ssn.Substring(sepIndex + 1);
							}
							break;
						default:
							bd = DateTime.MinValue;
							pNo = "";
							break;
					}
				}
				catch (Exception exc)
				{
					Trace.WriteLine("Exception: " + exc.Message);
					bd = DateTime.MinValue;
					pNo = "";
				}

				string cent, year, month, day;

				if (bd != DateTime.MinValue)
				{
					// The century box is filled only when the string carried a four-digit year.
					if (lYear4 == false)
						cent = "";
					else
						cent = bd.Year.ToString().Substring(0, 2);

					year = bd.Year.ToString().Substring(2, 2);
					month = bd.Month.ToString("00");
					day = bd.Day.ToString("00");

					this.txtSSNCentury.Text = cent;
					this.txtSSNYear.Text = year;
					if (cent != "")
						this.txtSSNCentury.Text = cent;
					this.txtSSNMonth.Text = month;
					this.txtSSNDay.Text = day;
					this.txtSSNNo.Text = pNo;

					if (pNo != "")
						this.mtxtSSN.Text = day + month + year + "-" + pNo;
					else
						this.mtxtSSN.Text = day + month + year;

				}
				else
				{
					// When no date parsed, the digits are placed as typed. Of an eight-character
					// date, characters 0-1 end up as the day, 2-3 as the month, 4-5 as the century
					// and 6-7 as the year. Of a six-character date, the last two become the year
					// and the century stays blank.
					string dNum = "";
					string hNum = "";
					string daysNum = "";
					string mnthNum = "";
					if (lYear4 && bdStr.Length == 8)
					{
						dNum = bdStr.Substring(0, 2);
						hNum = bdStr.Substring(2, 2);
						daysNum = bdStr.Substring(4, 2);
						mnthNum = bdStr.Substring(6, 2);
					}
					else if (lYear4 == false && bdStr.Length == 6)
					{
						dNum = bdStr.Substring(0, 2);
						hNum = bdStr.Substring(2, 2);
						mnthNum = bdStr.Substring(4, 2);
					}
					int iTemp = 0;
					// Used only when the month digits exceed 65, as produced by SSNGetData for
					// HasTestNumber and HasTestNumber65 rows. "05761987" fills day 05, month 76,
					// century 19 and year 87.
					if ((hNum != "") && int.TryParse(hNum, out iTemp) && iTemp > 65)
					{
						//Testnummer
						this.txtSSNCentury.Text = daysNum;
						this.txtSSNYear.Text = mnthNum;
						if (daysNum != "")
							this.txtSSNCentury.Text = daysNum;
						this.txtSSNMonth.Text = hNum;
						this.txtSSNDay.Text = dNum;
						this.txtSSNNo.Text = pNo;

						if (pNo != "")
						{
							this.mtxtSSN.Text = dNum + hNum + mnthNum + "-" + pNo;
						}
						else
						{
							this.mtxtSSN.Text = dNum + hNum + mnthNum;
						}
					}
					else
					{
						//Ickegiltigt personnummer
						this.txtSSNCentury.Text = "";
						this.txtSSNYear.Text = "";
						this.txtSSNMonth.Text = "";
						this.txtSSNDay.Text = "";
						this.txtSSNNo.Text = "";
						this.mtxtSSN.Text = "";
					}
				}
			}
			else
			{
				this.txtSSNCentury.Text = "";
				this.txtSSNYear.Text = "";
				this.txtSSNMonth.Text = "";
				this.txtSSNDay.Text = "";
				this.txtSSNNo.Text = "";
				this.mtxtSSN.Text = "";
			}
		}

		private void mtxtSSN_MaskInputRejected(object sender, MaskInputRejectedEventArgs e)
		{
		}

		public string getDisplayedSSN()
		{
			string st = "";
			st = GetDisplayedSSN();
			return st;
		}

		/// <summary>
		/// Formats by FormatCulture regardless of SSNFormat. Sweden uses GetTextSE, GetFromBuild
		/// and Norway give day, month, two-digit year, dash and number, Iceland gives the same,
		/// Finland uses GetTextFI, and other cultures give txtSSNText.
		/// </summary>
		public string GetDisplayedSSN()
		{
			string text = "";
			try
			{
				switch (this.FormatCulture)
				{
					case SSNFormatCulture.Sweden:
						text = this.GetDisplayedSSNSE();
						break;
					case SSNFormatCulture.GetFromBuild:
					case SSNFormatCulture.Norway:
						text = this.GetDisplayedSSNNO();
						break;
					case SSNFormatCulture.Iceland:
						text = this.GetDisplayedSSNIS();
						break;
					case SSNFormatCulture.Finland:
						text = this.GetDisplayedSSNFI();
						break;
					default:
						text = this.GetTextDefault();
						break;
				}
			}
			catch (Exception exc)
			{
				HandleError(exc);
			}
			return text;
		}

		/// <summary>
		/// Day, month and two-digit year, then a dash and the number, e.g. "051187-12345". The date
		/// appears only when all three parts are filled.
		/// </summary>
		private string GetDisplayedSSNNO()
		{
			string text = "";
			if (this.txtSSNYear.Text != "" &&
				this.txtSSNMonth.Text != "" &&
				this.txtSSNDay.Text != "")
			{
				text += this.txtSSNDay.Text;
				text += this.txtSSNMonth.Text;
				text += this.txtSSNYear.Text;
			}
			if (this.txtSSNNo.Text.Length != 0)
			{
				text += "-";
				text += this.txtSSNNo.Text;
			}
			return text;
		}

		private string GetDisplayedSSNSE()
		{
			return GetTextSE();
		}

		/// <summary>
		/// Same format as GetDisplayedSSNNO, read from the five boxes even when the Iceland layout
		/// shows only the masked box.
		/// </summary>
		private string GetDisplayedSSNIS()
		{
			string text = "";
			if (this.txtSSNYear.Text != "" &&
				this.txtSSNMonth.Text != "" &&
				this.txtSSNDay.Text != "")
			{
				text += this.txtSSNDay.Text;
				text += this.txtSSNMonth.Text;
				text += this.txtSSNYear.Text;
			}
			if (this.txtSSNNo.Text.Length != 0)
			{
				text += "-";
				text += this.txtSSNNo.Text;
			}
			return text;
		}

		private string GetDisplayedSSNFI()
		{
			return GetTextFI();
		}

		public bool DNumberChecked
		{
			get { return this._dNumberChecked; }
			set { this._dNumberChecked = value; }
		}
		public bool HNumberChecked
		{
			get { return this._hNumberChecked; }
			set { this._hNumberChecked = value; }
		}
		public bool FHNumberChecked
		{
			get { return this._fHNumberChecked; }
			set { this._fHNumberChecked = value; }
		}
		public bool SamordNumberChecked
		{
			get { return this._samordNumberChecked; }
			set { this._samordNumberChecked = value; }
		}

		#endregion
	}
}

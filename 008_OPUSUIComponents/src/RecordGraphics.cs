/*
 * A Windows Forms user control that builds a fixed layout of picture boxes, buttons, text boxes
 * and a checkbox, then hands itself to a RecordGraphicsUI object created in the constructor.
 * Callers reach the child controls through properties that return the fields; two of these
 * properties can also replace their text box field. The Fire methods raise the control's three
 * events with the control as sender. ShowPerio and ShowTeethNumbers store a flag and pass the
 * matching insert or erase call to the helper. Dispose releases the helper, then the picture boxes
 * and their images.
 */
namespace OPUS.UI.Components
{
	using System;
	using System.Drawing;
	using System.ComponentModel;
	using System.Windows.Forms;
	
	public class RecordGraphics : UserControl
	{
		/// <summary>
		/// Set to null in Dispose, so ShowPerio, ShowTeethNumbers and ResetPerio must not be used
		/// after disposal.
		/// </summary>
		private RecordGraphicsUI	_recordGraphicsUI;

		private System.Windows.Forms.PictureBox pictureBox1;
		private System.Windows.Forms.PictureBox pictureBox2;
		private System.Windows.Forms.Button _cmdTeethNumbers;
		private System.Windows.Forms.Button _cmdClear;
		private System.Windows.Forms.PictureBox _picPerioUp;
		private System.Windows.Forms.PictureBox _picPerioDown;
		private System.Windows.Forms.Button _cmdPerio;
		private System.Windows.Forms.TextBox _txtToothNumber;
		private System.Windows.Forms.TextBox _txtPerioValue;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Button _cmdPerioValue;
		private System.Windows.Forms.CheckBox _chkBlødning;
		private System.Windows.Forms.Button _cmdMelketannsett;
		private System.Windows.Forms.Button _cmdPermanent;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.Container components = null;


		/// <summary>
		/// Both flags start true, but these initial values make no call to the helper; only an
		/// assignment through the setters does.
		/// </summary>
		private bool _showPerio = true;
		private bool _showTeethNumbers = true;

		public event SurfaceClickedEventHandlerInner SurfaceClicked;
		public event ToothNumberSelectedInner ToothNumberSelected;
		public event ToothNumberDeselectedInner ToothNumberDeselected;

		public RecordGraphics()
		{
			// This call is required by the Windows.Forms Designer.
			InitializeComponent();
			// Runs after InitializeComponent, so every child control field is already assigned
			// when this control is passed in.
			_recordGraphicsUI = new RecordGraphicsUI(	GraphicsViewStyle.Show32,
														this);
		}
		
		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}
		protected override void Dispose( bool disposing )
		{
			// Managed teardown happens only when disposing is true; base.Dispose runs in both
			// cases.
			if( disposing ) 
			{
				if(components != null) 
				{
					components.Dispose();
					components = null;
				}
				if (_recordGraphicsUI != null)
				{
					_recordGraphicsUI.Dispose();
					_recordGraphicsUI = null;
				}
				// pictureBox2 is a child of pictureBox1, so it is detached from that parent and
				// disposed first; the null checks make a second Dispose call do no work.
				if (pictureBox2 != null)
				{
					if (pictureBox1 != null)
					{
						this.pictureBox1.Controls.Remove(pictureBox2);
					}
					DisposeImage(pictureBox2);
					pictureBox2.Dispose();
					pictureBox2 = null;
				}
				if (pictureBox1 != null)
				{
					this.Controls.Remove(pictureBox1);
					DisposeImage(pictureBox1);
					pictureBox1.Dispose();
					pictureBox1 = null;
				}
				if (_picPerioUp != null)
				{
					this.Controls.Remove(_picPerioUp);
					DisposeImage(_picPerioUp);
					_picPerioUp.Dispose();
					_picPerioUp = null;
				}
				if (_picPerioDown != null)
				{
					this.Controls.Remove(_picPerioDown);
					DisposeImage(_picPerioDown);
					_picPerioDown.Dispose();
					_picPerioDown = null;
				}
			}
			base.Dispose( disposing );
		}
		
		/// <summary>
		/// Disposes the box's image and clears the reference so the box does not keep a disposed
		/// image; a box without an image is left as it is.
		/// </summary>
		private void DisposeImage(PictureBox pictureBox)
		{
			if (pictureBox.Image != null)
			{
				pictureBox.Image.Dispose();
				pictureBox.Image = null;
			}
		}

		/// <summary>
		/// With no subscribers this does nothing; otherwise this control is the sender.
		/// </summary>
		public void FireSurfaceClickedEvent(SurfaceClickedEventArgs args)
		{
			if (SurfaceClicked != null)
			{
				SurfaceClicked(this, args);
			}
		}

		/// <summary>
		/// The tooth number goes to handlers as given, with no range check.
		/// </summary>
		public void FireToothNumberSelected(int toothNumber)
		{
			if (ToothNumberSelected != null)
			{
				ToothNumberSelected(this, toothNumber);
			}
		}

		public void FireToothNumberDeselected(int toothNumber)
		{
			if (ToothNumberDeselected != null)
			{
				ToothNumberDeselected(this, toothNumber);
			}
		}

		public RecordGraphicsUI RecordGraphicsUI
		{
			get
			{
				return _recordGraphicsUI;
			}
		}

		public PictureBox PictureBox1
		{
			get
			{
				return pictureBox1;
			}
		}

		/// <summary>
		/// pictureBox2 sits at (0,0) inside pictureBox1 with a transparent background and the same
		/// 682 by 365 size, so it lies exactly over pictureBox1's image.
		/// </summary>
		public PictureBox PictureBox2
		{
			get
			{
				return pictureBox2;
			}
		}

		public PictureBox PicPerioUP
		{
			get
			{
				return _picPerioUp;
			}
		}

		public PictureBox PicPerioDown
		{
			get
			{
				return _picPerioDown;
			}
		}

		public Button Perio
		{
			get
			{
				return _cmdPerio;
			}
		}

		public Button CmdClear
		{
			get
			{
				return _cmdClear;
			}
		}

		public Button PerioValue
		{
			get
			{
				return _cmdPerioValue;
			}
		}

		public Button TeethNumbers
		{
			get
			{
				return _cmdTeethNumbers;
			}
		}
		/// <summary>
		/// Hidden from the property grid and left out of designer serialization, so generated
		/// InitializeComponent code never assigns it.
		/// </summary>
		[
		Browsable(false),
		DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)
		]
		public bool ShowPerio
		{
			get
			{
				return _showPerio;
			}
			set
			{
				_showPerio = value;
				// InsertPerio is skipped in design mode, but ErasePerio is called in any mode.
				if (_showPerio)
				{
					if (!DesignMode)
					{
						this._recordGraphicsUI.InsertPerio();
					}
				}
				else
				{
					this._recordGraphicsUI.ErasePerio();
				}
			}
		}
	
		public void ResetPerio()
		{
			this._recordGraphicsUI.ResetPerio();
		}

		/// <summary>
		/// Unlike ShowPerio, this property has no design-mode guard and no designer attributes, so
		/// both branches call the helper in every mode.
		/// </summary>
		public bool ShowTeethNumbers
		{
			get
			{
				return _showTeethNumbers;
			}
			set
			{
				_showTeethNumbers = value;
				if (_showTeethNumbers)
				{
					this._recordGraphicsUI.InsertTeethNumbers();
				}
				else
				{
					this._recordGraphicsUI.EraseTeethNumbers();
				}
			}
		}

		/// <summary>
		/// The setter only replaces the field; the new text box is not added to Controls, and the
		/// one created by InitializeComponent stays on the control.
		/// </summary>
		public TextBox ToothNumber
		{
			get
			{
				return _txtToothNumber;
			}
			set
			{
				_txtToothNumber = value;
			}
		}

		/// <summary>
		/// Same as ToothNumber: assigning only swaps the field reference.
		/// </summary>
		public TextBox PerioInsertValue
		{
			get
			{
				return _txtPerioValue;
			}
			set
			{
				_txtPerioValue = value;
			}
		}

		public CheckBox Blodning
		{
			get
			{
				return _chkBlødning;
			}
		}

		public Button MelkeTannsett
		{
			get
			{
				return _cmdMelketannsett;
			}
		}

		public Button Permanent
		{
			get
			{
				return _cmdPermanent;
			}
		}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(RecordGraphics));
			this.pictureBox1 = new System.Windows.Forms.PictureBox();
			this.pictureBox2 = new System.Windows.Forms.PictureBox();
			this._cmdPerio = new System.Windows.Forms.Button();
			this._cmdPerioValue = new System.Windows.Forms.Button();
			this._cmdTeethNumbers = new System.Windows.Forms.Button();
			this._cmdClear = new System.Windows.Forms.Button();
			this._picPerioUp = new System.Windows.Forms.PictureBox();
			this._picPerioDown = new System.Windows.Forms.PictureBox();
			this._txtToothNumber = new System.Windows.Forms.TextBox();
			this._txtPerioValue = new System.Windows.Forms.TextBox();
			this.label1 = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this._chkBlødning = new System.Windows.Forms.CheckBox();
			this._cmdMelketannsett = new System.Windows.Forms.Button();
			this._cmdPermanent = new System.Windows.Forms.Button();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
			this.pictureBox1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this._picPerioUp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this._picPerioDown)).BeginInit();
			this.SuspendLayout();
			// 
			// pictureBox1
			// 
			this.pictureBox1.Controls.Add(this.pictureBox2);
			this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
			this.pictureBox1.Location = new System.Drawing.Point(0, 10);
			this.pictureBox1.Name = "pictureBox1";
			this.pictureBox1.Size = new System.Drawing.Size(682, 365);
			this.pictureBox1.TabIndex = 0;
			this.pictureBox1.TabStop = false;
			// 
			// pictureBox2
			// 
			this.pictureBox2.BackColor = System.Drawing.Color.Transparent;
			this.pictureBox2.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox2.Image")));
			this.pictureBox2.Location = new System.Drawing.Point(0, 0);
			this.pictureBox2.Name = "pictureBox2";
			this.pictureBox2.Size = new System.Drawing.Size(682, 365);
			this.pictureBox2.TabIndex = 1;
			this.pictureBox2.TabStop = false;
			// 
			// _cmdPerio
			// 
			this._cmdPerio.BackColor = System.Drawing.Color.Silver;
			this._cmdPerio.Location = new System.Drawing.Point(5, 390);
			this._cmdPerio.Name = "_cmdPerio";
			this._cmdPerio.Size = new System.Drawing.Size(56, 32);
			this._cmdPerio.TabIndex = 1;
			this._cmdPerio.Text = "Perio";
			this._cmdPerio.UseVisualStyleBackColor = false;
			// 
			// _cmdPerioValue
			// 
			this._cmdPerioValue.Location = new System.Drawing.Point(255, 391);
			this._cmdPerioValue.Name = "_cmdPerioValue";
			this._cmdPerioValue.Size = new System.Drawing.Size(72, 32);
			this._cmdPerioValue.TabIndex = 2;
			this._cmdPerioValue.Text = "PerioVerdi";
			// 
			// _cmdTeethNumbers
			// 
			this._cmdTeethNumbers.Location = new System.Drawing.Point(469, 390);
			this._cmdTeethNumbers.Name = "_cmdTeethNumbers";
			this._cmdTeethNumbers.Size = new System.Drawing.Size(88, 32);
			this._cmdTeethNumbers.TabIndex = 3;
			this._cmdTeethNumbers.Text = "TannNummer";
			// 
			// _cmdClear
			// 
			this._cmdClear.BackColor = System.Drawing.Color.Green;
			this._cmdClear.Location = new System.Drawing.Point(557, 390);
			this._cmdClear.Name = "_cmdClear";
			this._cmdClear.Size = new System.Drawing.Size(104, 32);
			this._cmdClear.TabIndex = 4;
			this._cmdClear.Text = "Rens skjerm";
			this._cmdClear.UseVisualStyleBackColor = false;
			// 
			// _picPerioUp
			// 
			this._picPerioUp.Image = ((System.Drawing.Image)(resources.GetObject("_picPerioUp.Image")));
			this._picPerioUp.Location = new System.Drawing.Point(0, 0);
			this._picPerioUp.Name = "_picPerioUp";
			this._picPerioUp.Size = new System.Drawing.Size(682, 24);
			this._picPerioUp.TabIndex = 5;
			this._picPerioUp.TabStop = false;
			// 
			// _picPerioDown
			// 
			this._picPerioDown.Image = ((System.Drawing.Image)(resources.GetObject("_picPerioDown.Image")));
			this._picPerioDown.Location = new System.Drawing.Point(0, 360);
			this._picPerioDown.Name = "_picPerioDown";
			this._picPerioDown.Size = new System.Drawing.Size(682, 24);
			this._picPerioDown.TabIndex = 6;
			this._picPerioDown.TabStop = false;
			// 
			// _txtToothNumber
			// 
			this._txtToothNumber.Location = new System.Drawing.Point(117, 398);
			this._txtToothNumber.Name = "_txtToothNumber";
			this._txtToothNumber.Size = new System.Drawing.Size(48, 20);
			this._txtToothNumber.TabIndex = 7;
			// 
			// _txtPerioValue
			// 
			this._txtPerioValue.Location = new System.Drawing.Point(213, 398);
			this._txtPerioValue.Name = "_txtPerioValue";
			this._txtPerioValue.Size = new System.Drawing.Size(48, 20);
			this._txtPerioValue.TabIndex = 8;
			// 
			// label1
			// 
			this.label1.Location = new System.Drawing.Point(69, 398);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(40, 24);
			this.label1.TabIndex = 9;
			this.label1.Text = "Tann:";
			// 
			// label2
			// 
			this.label2.Location = new System.Drawing.Point(173, 398);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(40, 24);
			this.label2.TabIndex = 10;
			this.label2.Text = "Verdi:";
			// 
			// _chkBlødning
			// 
			this._chkBlødning.Location = new System.Drawing.Point(157, 422);
			this._chkBlødning.Name = "_chkBlødning";
			this._chkBlødning.Size = new System.Drawing.Size(80, 16);
			this._chkBlødning.TabIndex = 11;
			this._chkBlødning.Text = "Blødning";
			// 
			// _cmdMelketannsett
			// 
			this._cmdMelketannsett.Location = new System.Drawing.Point(405, 390);
			this._cmdMelketannsett.Name = "_cmdMelketannsett";
			this._cmdMelketannsett.Size = new System.Drawing.Size(64, 32);
			this._cmdMelketannsett.TabIndex = 12;
			this._cmdMelketannsett.Text = "Melkesett";
			// 
			// _cmdPermanent
			// 
			this._cmdPermanent.Location = new System.Drawing.Point(333, 390);
			this._cmdPermanent.Name = "_cmdPermanent";
			this._cmdPermanent.Size = new System.Drawing.Size(66, 32);
			this._cmdPermanent.TabIndex = 13;
			this._cmdPermanent.Text = "Permanent";
			// 
			// RecordGraphics
			// 
			this.BackColor = System.Drawing.SystemColors.Control;
			this.Controls.Add(this._cmdPermanent);
			this.Controls.Add(this._cmdMelketannsett);
			this.Controls.Add(this._chkBlødning);
			this.Controls.Add(this.label2);
			this.Controls.Add(this.label1);
			this.Controls.Add(this._txtPerioValue);
			this.Controls.Add(this._txtToothNumber);
			this.Controls.Add(this._picPerioDown);
			this.Controls.Add(this._picPerioUp);
			this.Controls.Add(this._cmdClear);
			this.Controls.Add(this._cmdTeethNumbers);
			this.Controls.Add(this._cmdPerioValue);
			this.Controls.Add(this._cmdPerio);
			this.Controls.Add(this.pictureBox1);
			this.Name = "RecordGraphics";
			this.Size = new System.Drawing.Size(680, 384);
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
			this.pictureBox1.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this._picPerioUp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this._picPerioDown)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion
	}


}

/*
 * Provides the shared editing logic for a form that edits actor records. It binds the form's text
 * boxes, combo box and custom controls to one table of a DataSet through a binding manager, and
 * leaves the new, save, delete, print and toolbox actions to subclasses. The constructor wires the
 * form's events and builds the sex lookup list. RebindDataSets must run once dsActor is set,
 * because it creates bmActor, which most handlers read; Position_Changed then fills the unbound
 * controls for each row. While _loadingData is raised during programmatic loads, change handlers
 * neither mark _dirty nor write back to the row.
 */
using System;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.UI.Main.Helper;
using OPUS.General;
using OPUS.Global;

namespace OPUS.UI.Main
{
	public class MainActorBaseUI : BaseUI
	{
		//
		// Class variables
		//
		protected DataSet _dsActor;
		/// <summary>
		/// Lookup of sex codes built by InitializeDataSetSex and used as the data source of cboSex.
		/// </summary>
		protected dsSex _dsSex;
		/// <summary>
		/// Result of the latest postal code lookup; setFullAddressInfo replaces it on each lookup.
		/// </summary>
		protected DataSet _dsAddress;
		/// <summary>
		/// Cached municipality lookup; setMunicipalityName reuses it while its first row's
		/// KommuneKode still equals the text in the municipality code box.
		/// </summary>
		protected DataSet _dsMunicipality;
		/// <summary>
		/// Created by RebindDataSets for the bound table. Handlers check Position &gt;= 0 before
		/// reading Current, because -1 means there is no current row.
		/// </summary>
		protected BindingManagerBase _bmActor;
		/// <summary>
		/// Raised while code, not the user, changes controls, so that change handlers skip marking
		/// _dirty and skip writing values back into the row.
		/// </summary>
		protected bool _loadingData = false;
		/// <summary>
		/// Set by user edits, picture changes and deletes; Position_Changed clears it each time a
		/// row is loaded.
		/// </summary>
		protected bool _dirty = false;
		/// <summary>
		/// Upper limit in bytes for stored actor pictures; cmdChangePicture_Click shrinks larger
		/// images until their JPEG bytes fit.
		/// </summary>
		protected int _maxImageSize = 100000;

		//
		// Class constructors
		//
		protected MainActorBaseUI()
		{
		}
	
		/// <summary>
		/// Keeps _loadingData raised while the form is created and wired, so no handler fired
		/// during setup marks the record dirty. The form must exist before InitActor runs, because
		/// InitializeComponent subscribes to its events.
		/// </summary>
		public MainActorBaseUI(string nameOfTable) : base()
		{
			_loadingData = true;
			_tableName = nameOfTable;

			frmMainActorBase = new frmMainActorBase();

			InitActor(); 

			_loadingData = false;
		}

		/// <summary>
		/// Shows the form through the base class and then moves focus to the company name box; the
		/// catch only rethrows, so exceptions reach the caller unchanged.
		/// </summary>
		public override void Display()
		{
			try
			{
				base.Display();
				SetFocus();
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Virtual so that subclasses whose first field is not the company name can move the
		/// initial focus elsewhere.
		/// </summary>
		public virtual void SetFocus()
		{
			frmMainActorBase.txtCompanyName.Focus();
		}
		//
		// Class specific methods
		//
		protected void InitActor()
		{
			InitializeComponent();

			InitializeDataSetSex();
		}
		
		//
		// Class specific variables
		//

		private  string _tableName; 
		private  bool _activateMode = false;
	
		protected virtual string tableName
		{
			get
			{
				return _tableName;
			}
			set
			{
				_tableName = value;
			}
		}
		
		protected virtual bool activateMode
		{
			get
			{
				return _activateMode;
			}
			set
			{
				_activateMode = value;
			}
		}

		protected internal dsSex dsSex
		{
			get 
			{
				return this._dsSex; 
			} 
			set 
			{
				this._dsSex = value; 
			}
		}
		protected internal DataSet dsAddress
		{
			get 
			{
				return this._dsAddress; 
			} 
			set 
			{
				this._dsAddress = value; 
			}
		}

		protected internal DataSet dsMunicipality
		{
			get 
			{
				return this._dsMunicipality; 
			} 
			set 
			{
				this._dsMunicipality = value; 
			}
		}

		protected internal DataSet dsActor
		{
			get 
			{
				return this._dsActor; 
			} 
			set 
			{
				this._dsActor = value;
			}
		}
		
        protected internal BindingManagerBase bmActor
		{
			get
			{
				return this._bmActor;
			}
			set
			{
				this._bmActor = value;
			}
		}

        /// <summary>
        /// Copies the check box state into the row's Active column as 1 or 0 right away, rather
        /// than through a data binding; Position_Changed does the reverse when a row is loaded.
        /// </summary>
        public virtual void chkActive_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                _dirty = true;
                if (bmActor.Position >= 0)
                {
                    DataRowView drv = (DataRowView)bmActor.Current;

                    if (this.frmMainActorBase.chkActive.Checked)
                        drv.Row["Active"] = 1;
                    else
                        drv.Row["Active"] = 0;
                }
            }
        }
        /// <summary>
        /// Shared handler for the form's GuiElement_DataChanged event; it marks the record dirty
        /// unless the change came from loading data.
        /// </summary>
        public void guiElement_DataChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
                this._dirty = true;
        }

        /// <summary>
        /// Connects the form's events to this class's handlers. The four navigation handlers are
        /// attached only if the navigation buttons are visible at this moment, so turning the
        /// buttons on later in RebindDataSets does not wire them. The postal code box is also given
        /// int as its validating type.
        /// </summary>
        protected virtual void InitializeComponent()
        {

            this.frmMainActorBase.ToolBoxButton_Click += new System.EventHandler(cmdToolBoxButton_Click);
            this.frmMainActorBase.NewButton_Click += new System.EventHandler(this.cmdNewButton_Click);
            this.frmMainActorBase.SaveButton_Click += new System.EventHandler(this.cmdSaveButton_Click);
            this.frmMainActorBase.DeleteButton_Click += new System.EventHandler(this.cmdDeleteButton_Click);
            this.frmMainActorBase.PrintButton_Click += new System.EventHandler(cmdPrintButton_Click);
            this.frmMainActorBase.CancelButton_click += new System.EventHandler(this.cmdCancelButton_Click);
            this.frmMainActorBase.OKButton_Click += new System.EventHandler(this.cmdOKButton_Click);
            this.frmMainActorBase.ActiveBox_Click += new System.EventHandler(this.chkActive_Click);
            this.frmMainActorBase.PostalCode_Leave += new System.EventHandler(this.txtPostalCode_Leave);
            this.frmMainActorBase.MunicipalityCode_Leave += new System.EventHandler(this.txtMunicipalityCode_Leave);
            this.frmMainActorBase.MunicipalityCode_TextChanged += new System.EventHandler(this.txtMunicipalityCode_TextChanged);
            this.frmMainActorBase.PostalCode_Enter += new System.EventHandler(this.txtPostalCode_Enter);
            this.frmMainActorBase.Email_DoubleClick += new System.EventHandler(this.txtEmail_DoubleClick);
            this.frmMainActorBase.Email_TextChanged += new System.EventHandler(this.txtEmail_TextChanged);
            this.frmMainActorBase.ChangePicture_Click += new System.EventHandler(this.cmdChangePicture_Click);
            this.frmMainActorBase.RemovePicture_Click += new System.EventHandler(this.cmdRemovePicture_Click);
            this.frmMainActorBase.Bank_Checked += new System.EventHandler(this.optBank_Checked);
            this.frmMainActorBase.Plus_Checked += new System.EventHandler(this.optPlus_Checked);
            this.frmMainActorBase.GuiElement_DataChanged += new System.EventHandler(guiElement_DataChanged);
            this.frmMainActorBase.AddressDiffer_Changed += new System.EventHandler(this.AddressDiffer_CheckedChanged);
            this.frmMainActorBase.OPUSssnControl_Leave += new System.EventHandler(this.SSN_Leave);
            this.frmMainActorBase.EmailPRIVILIX_TextChanged += new System.EventHandler(this.txtEmailPRIVILIX_TextChanged);
            
            //
            // Navigation buttons is only created when needed, 
            // thus the registration of the event handsler must be placed hear
            //
            if (frmMainActorBase.buttonPanel1.NavigationButtonsVisible == true)
            {
                this.frmMainActorBase.MoveFirstButton_Click += new System.EventHandler(this.cmdMoveFirstButton_Click);
                this.frmMainActorBase.MovePreviousButton_Click += new System.EventHandler(this.cmdMovePreviousButton_Click);
                this.frmMainActorBase.MoveNextButton_Click += new System.EventHandler(this.cmdMoveNextButton_Click);
                this.frmMainActorBase.MoveLastButton_Click += new System.EventHandler(cmdMoveLastButton_Click);
            }

            // valid data type for the popstalcode account field
            frmMainActorBase.txtPostalCode.ValidatingType = typeof(int);
        }

        /// <summary>
        /// Typed view of the inherited frm member; the getter casts on every read, so a form of any
        /// other type makes later reads throw.
        /// </summary>
        public frmMainActorBase frmMainActorBase
        {
            get { return (frmMainActorBase)this.frm; }
            set { this.frm = value; }
        }

		//
		// Class member methods
		//
		protected internal bool dirty
		{
			get
			{
				return this._dirty;
			}
			set
			{
				this._dirty = value;
			}
		}
	
		protected internal bool loadingData
		{
			get
			{
				return this._loadingData;
			}
			set
			{
				this._loadingData = value;
			}
		}

        /// <summary>
        /// Reloads the bindings after dsActor has been (re)filled. The navigation buttons are shown
        /// only when the table holds two or more rows.
        /// </summary>
        protected virtual void RebindDataSets()
        {
            //
            // Rebind data. As the data may have changes in 'other' modules it has to be reread from the database
            //
            if (_dsActor.Tables[tableName].Rows.Count > 1)
                frmMainActorBase.buttonPanel1.NavigationButtonsVisible = true;        
            else
                frmMainActorBase.buttonPanel1.NavigationButtonsVisible = false;

            // Blanks the controls and removes the old bindings first, so values from the previous
            // data set do not remain in controls that get no new binding.
            ClearControls();
            ClearDataBoundControls(frmMainActorBase.Controls);

            // The binding context of the form returns the manager that tracks the current row of
            // this table in dsActor.
            this._bmActor = this.frmMainActorBase.BindingContext[this._dsActor, tableName];
            this._bmActor.PositionChanged += new System.EventHandler(Position_Changed);
            // Called directly once, because the manager does not raise PositionChanged for the row
            // that is already current, and the unbound controls would otherwise stay empty.
            Position_Changed(this._bmActor, System.EventArgs.Empty);

            // Runs after Position_Changed, so the account type and address differ controls read
            // the row that is now current.
            SetDataBoundControls();
        }

		/// <summary>
		/// Fills the controls that are not data bound from the current row: the active flag, the
		/// registration and revision dates, the SSN control refresh, the picture and the email
		/// styling. It always ends by clearing _dirty and _loadingData, even when there is no
		/// current row.
		/// </summary>
		protected virtual void Position_Changed(object sender, EventArgs e) 
		{
			if (bmActor.Position >= 0)
			{
                _loadingData = true;

                DataRowView drv = (DataRowView)bmActor.Current;

				// A DBNull Active value is shown as unchecked; otherwise the column is cast to
				// bool.
				bool active = drv.Row["Active"] != DBNull.Value ? (bool)drv.Row["Active"] : false;
				
                frmMainActorBase.chkActive.Checked = active;

                // Null dates leave the labels as they are, which is why ClearControls blanks them
                // before a rebind.
                if (drv.Row["RegDate"] != DBNull.Value)
					frmMainActorBase.lblRegDate.Text = ((DateTime)drv.Row["RegDate"]).ToShortDateString();

				if (drv.Row["RevDate"] != DBNull.Value)
					frmMainActorBase.lblRevDate.Text = ((DateTime)drv.Row["RevDate"]).ToShortDateString();
				
				if (drv.Row["PersonalNo"] != DBNull.Value)
					frmMainActorBase.opusSSN.Refresh();
					
				// Cleared first, so that a row without an image row shows an empty picture box
				// rather than the previous actor's picture.
				frmMainActorBase.opusPictureBox1.Image = null;

				if (dsActor.Tables.Contains("ImageActor"))
				{
					// Takes the current row's children through the relation named ImageActor; only
					// the first child row is shown.
					DataView dv = drv.CreateChildView("ImageActor");

					if (dv.Count != 0)
					{
						DataRowView imageActorRow = dv[0];

						if (imageActorRow != null)
						{
							try
							{
								byte [] imgByte = (imageActorRow["ActorImage"] != DBNull.Value ? (byte[])imageActorRow["ActorImage"] : null);
								if(imgByte!= null) 
								{
									// The stored bytes must hold an image format that Bitmap can
									// read, or the constructor throws and the catch below runs.
									Bitmap bmap = new Bitmap(new System.IO.MemoryStream(imgByte));
									frmMainActorBase.opusPictureBox1.Image = bmap;
								}
							}
							catch (Exception ex)
							{
								System.Diagnostics.Trace.WriteLine("Exception: " + ex.Message);
								HandleError(ex);

								// When the bytes cannot be shown, the error is reported and the
								// child image row is marked as deleted, so a later save removes
								// it.
								imageActorRow.Delete();
							}
						}
					}
				}

               SetEmail();
			} 

			_dirty = false;
			_loadingData = false;
		}

		/// <summary>
		/// Blanks every user-facing field and the picture. The caller's _loadingData value is saved
		/// and put back at the end, so calling this inside another load does not end that load
		/// early.
		/// </summary>
		protected virtual void ClearControls()
		{
			bool orgDataValue = _loadingData;
            _loadingData = true;

            frmMainActorBase.lblRegDate.Text = "";
            frmMainActorBase.lblRevDate.Text = "";
            frmMainActorBase.txtNotes.Text = "";
            frmMainActorBase.txtEmail.Text = "";
            frmMainActorBase.txtEmailPRIVILIX.Text = "";
			loadingData = true;
            frmMainActorBase.txtAddress1.Text = "";
			_loadingData = true;
            frmMainActorBase.txtAddress2.Text = "";
			_loadingData = true;
            frmMainActorBase.txtPostalCode.Text = "";
			_loadingData = true;
            frmMainActorBase.txtMunicipalityCode.Text = "";
			_loadingData = true;
            frmMainActorBase.txtMunicipality.Text  = "";
			_loadingData = true;
            frmMainActorBase.txtCity.Text = "";
			_loadingData = true;
            frmMainActorBase.txtOrgNo.Text  = "";
			_loadingData = true;
            frmMainActorBase.chkActive.Checked = false;
			_loadingData = true;
            frmMainActorBase.txtFirstName.Text = "";
            frmMainActorBase.txtLastName.Text = "";
            frmMainActorBase.txtEmail.Text = "";
            frmMainActorBase.txtWorkplace.Text = "";
            frmMainActorBase.cboSex.Text = "";
            frmMainActorBase.txtTitle.Text = "";
            frmMainActorBase.txtInitials.Text = "";
            frmMainActorBase.txtCompanyName.Text  = "";
            frmMainActorBase.opusPictureBox1.Image = null;

			_loadingData = orgDataValue;
		}

		/// <summary>
		/// Binds each field to its column in tableName of dsActor, and points the custom SSN and
		/// phone controls at the same data. It saves and restores _loadingData in the same way as
		/// ClearControls.
		/// </summary>
		protected virtual void SetDataBoundControls()
		{
			bool orgDataValue = _loadingData;
            _loadingData = true; 

            // Windows Forms throws when two bindings target the same property of a control, so
            // each binding is cleared before it is added again.
            frmMainActorBase.txtNotes.DataBindings.Clear();
            frmMainActorBase.txtNotes.DataBindings.Add("Text", _dsActor, tableName + ".Notes");
            
			frmMainActorBase.txtEmail.DataBindings.Clear();
            frmMainActorBase.txtEmail.DataBindings.Add("Text", _dsActor, tableName + ".Email");

			frmMainActorBase.txtCompanyName.DataBindings.Clear();
            frmMainActorBase.txtCompanyName.DataBindings.Add("Text", _dsActor, tableName + ".CompanyName");

			frmMainActorBase.txtOrgNo.DataBindings.Clear();
            frmMainActorBase.txtOrgNo.DataBindings.Add("Text", _dsActor, tableName + ".OrgNo"); 

			frmMainActorBase.txtFirstName.DataBindings.Clear();
            frmMainActorBase.txtFirstName.DataBindings.Add("Text", _dsActor, tableName + ".FirstName");  
            
			frmMainActorBase.txtLastName.DataBindings.Clear();
            frmMainActorBase.txtLastName.DataBindings.Add("Text", _dsActor, tableName + ".LastName"); 
            
			frmMainActorBase.txtWorkplace.DataBindings.Clear();
            frmMainActorBase.txtWorkplace.DataBindings.Add("Text", _dsActor, tableName + ".Profession"); 

			frmMainActorBase.txtTitle.DataBindings.Clear();
            frmMainActorBase.txtTitle.DataBindings.Add("Text", _dsActor, tableName + ".Title"); 

			frmMainActorBase.txtInitials.DataBindings.Clear();
            frmMainActorBase.txtInitials.DataBindings.Add("Text", _dsActor, tableName + ".Initials"); 

			frmMainActorBase.txtAccountNumber.DataBindings.Clear();
            frmMainActorBase.txtAccountNumber.DataBindings.Add("Text", dsActor, tableName + ".AccountNumber"); 

			frmMainActorBase.cboSex.DataBindings.Clear();
            // cboSex stores the numeric code from the Sex column through SelectedValue, while its
            // list comes from the dsSex lookup table.
            frmMainActorBase.cboSex.DataBindings.Add("SelectedValue", _dsActor, tableName + ".Sex"); 
            frmMainActorBase.cboSex.DataSource = this.dsSex.Sex;

			frmMainActorBase.opusSSN.DataSource    = _dsActor;
			frmMainActorBase.opusSSN.DataMember    = tableName + ".PersonalNo";
			
			frmMainActorBase.txtAddress1.DataBindings.Clear();
            frmMainActorBase.txtAddress1.DataBindings.Add("Text", _dsActor, tableName + ".Address1");

			frmMainActorBase.txtAddress2.DataBindings.Clear();
            frmMainActorBase.txtAddress2.DataBindings.Add("Text", _dsActor, tableName + ".Address2");

			frmMainActorBase.txtPostalCode.DataBindings.Clear();
            frmMainActorBase.txtPostalCode.DataBindings.Add("Text", _dsActor, tableName + ".PostalCode");

			frmMainActorBase.txtMunicipalityCode.DataBindings.Clear();
            // For postal code input such as "12 34", the Parse handler below writes "1234" into
            // the column.
            frmMainActorBase.txtMunicipalityCode.DataBindings.Add("Text", _dsActor, tableName + ".MunicipalityCode");

			// Clears out the space, since the controll will autoformat it
            frmMainActorBase.txtPostalCode.DataBindings[0].Parse += new ConvertEventHandler(b_ParseSpaceFromString);
			
			frmMainActorBase.txtCity.DataBindings.Clear();
            frmMainActorBase.txtCity.DataBindings.Add("Text", _dsActor, tableName + ".City");
			
			frmMainActorBase.txtEmailPRIVILIX.DataBindings.Add("Text", _dsActor, tableName + ".EmailExtranet");
			
			// The phone control gets the whole table rather than a single column.
			frmMainActorBase.opusPhone1.DataSource = _dsActor;
			frmMainActorBase.opusPhone1.DataMember = tableName;
			frmMainActorBase.opusPhone1.Refresh();

			// These two read the current row, so they rely on bmActor being set before this method
			// runs.
			setOptAccountTypeValues();
			setChkAddressDiffer();

            // Just to be sure that the picture outlines are showen
			frmMainActorBase.opusSSN.Refresh();

			_loadingData = orgDataValue;
		}

		//
		// Classes specific methods
		//

		protected internal virtual void InitializeDataSetSex()
		{
			// Builds the in-memory list for the sex combo box; BeginInit and EndInit wrap the
			// property setup in the usual designer style.
			this.dsSex = new dsSex();
            this.dsSex.BeginInit();
			// 
			// dsSex
			// 
			this.dsSex.DataSetName = "dsSex";
			this.dsSex.Locale = new System.Globalization.CultureInfo("en-US");
			this.dsSex.Namespace = "http://tempuri.org/Sex.xsd";
			this.dsSex.EndInit();

            // Codes 0, 1 and 2 get localized labels; code 0 is the value EndCurrentUpdate gives
            // new rows.
            this.dsSex.Sex.AddSexRow(0, Properties.Resources.frmPatientBase_cboSex_Unknown);
            this.dsSex.Sex.AddSexRow(1, Properties.Resources.frmPatientBase_cboSex_Male);
            this.dsSex.Sex.AddSexRow(2, Properties.Resources.frmPatientBase_cboSex_Woman);
		}

		/// <summary>
		/// Removes the current row through the binding manager, which can move the position and so
		/// run Position_Changed, clearing _dirty. For that reason _dirty is set again at the end.
		/// </summary>
		public void DeleteActor(object sender, EventArgs e)
		{
			bmActor.RemoveAt(bmActor.Position);
            frmMainActorBase.opusPhone1.Refresh();
			ClearControls();

			_dirty = true;
		}

		/// <summary>
		/// Commits pending edits of the current row and of the phone control. For a new row, the
		/// Sex, Active, CreationType and HaveNBActor columns are given default values first, and
		/// the phone control ends its edit before the binding manager; for a row being edited the
		/// order is reversed.
		/// </summary>
		protected virtual void EndCurrentUpdate()
		{
			if (bmActor.Position >= 0)
			{
				DataRowView rowView = (DataRowView)bmActor.Current;
				
				if (rowView.IsNew)
				{
					rowView.Row["Sex"]				= 0; 
					rowView.Row["Active"]			= 1;
					rowView.Row["CreationType"]		= OPUS.Main.ActorCreationType.OPUSactor;
					rowView.Row["HaveNBActor"]		= 0;
					frmMainActorBase.opusPhone1.EndCurrentEdit();
					bmActor.EndCurrentEdit();
				}
				else if (rowView.IsEdit)
				{
					bmActor.EndCurrentEdit();
					frmMainActorBase.opusPhone1.EndCurrentEdit();
				}
			}
		}
		
		//
		// Control event handling
		//
		private void cmdChangePicture_Click(object sender, EventArgs e) 
		{
			// Lets the user pick an image file, shrinks it if needed, shows it, and stores its
			// bytes in the first ImageActor child row of the current actor, adding a child row if
			// there is none.
			OpenFileDialog openFileDialog = new OpenFileDialog();

			openFileDialog.InitialDirectory = "c:\\" ;
			openFileDialog.Filter = "image files (*.jpg)|*.jpg|All files (*.*)|*.*" ;
			// Index 2 preselects the "All files" filter, so files other than .jpg are listed by
			// default.
			openFileDialog.FilterIndex = 2 ;
			openFileDialog.RestoreDirectory = true ;

			if(openFileDialog.ShowDialog() == DialogResult.OK)
			{
				Stream fileStream;

				if((fileStream = openFileDialog.OpenFile()) != null)
				{
					try 
					{
						FileInfo fileParam = new FileInfo(openFileDialog.FileName);

						// The buffer holds the file's raw bytes; when the file is small enough,
						// these bytes are stored as they are, without re-encoding.
						int len = (int)fileParam.Length;

						byte[] buff = new byte[len];

						fileStream.Read(buff, 0, len);

						Bitmap bmap = new Bitmap(openFileDialog.FileName);

						// Each pass halves both sides and re-encodes as JPEG until the bytes fit.
						// For example, a 250000-byte 2000x1500 file becomes 1000x750, and if that
						// JPEG is 80000 bytes the loop stops there.
						if(len > _maxImageSize)
						{
							while(buff.GetLength(0) > _maxImageSize)
							{
								// Resizes the image until it's size is within max-size
								bmap = ResizeBitmap(bmap, bmap.Width / 2, bmap.Height / 2);
								System.IO.MemoryStream mStream = new System.IO.MemoryStream();
								bmap.Save(mStream, ImageFormat.Jpeg);

								buff = mStream.ToArray();
							}
						}
						frmMainActorBase.opusPictureBox1.Image = bmap; 

						// If there is no current row or no ImageActor table, only the picture box
						// changes, yet _dirty is still set below.
						if (bmActor.Position >= 0 && dsActor.Tables.Contains("ImageActor"))
						{
							DataView dv = ((DataRowView)bmActor.Current).CreateChildView("ImageActor");
							if (dv.Count != 0)
							{
								dv[0]["ActorImage"] = buff;
							}
							else
							{
								DataRow newRow = dsActor.Tables["ImageActor"].NewRow();
								newRow["ActorID"]		= ((DataRowView)bmActor.Current)["ActorID"];
								// New image rows get ImageType 1 and are linked to the actor
								// through ActorID.
								newRow["ImageType"]		= 1;
								newRow["ActorImage"]	= buff;
								dsActor.Tables["ImageActor"].Rows.Add(newRow);
							}
						}

						_dirty = true;
					}
					catch (Exception ex)
					{
						UserMessage.ShowError(ex.Message);
					}
					fileStream.Close();
					}
			}
		}

		/// <summary>
		/// Returns a new bitmap of the given size with the source drawn stretched onto it; the
		/// aspect ratio is kept only when the caller passes proportional sizes, as the halving loop
		/// does.
		/// </summary>
		public Bitmap ResizeBitmap(Bitmap b, int nWidth, int nHeight)
		{
			Bitmap bmp = new Bitmap(nWidth, nHeight);
			using (Graphics g = Graphics.FromImage(bmp))
				g.DrawImage(b, 0, 0, nWidth, nHeight);
			return bmp;
		}

		/// <summary>
		/// Clears the shown picture and marks the first child image row as deleted; _dirty is set
		/// only when a current row exists.
		/// </summary>
		private void cmdRemovePicture_Click(object sender, EventArgs e) 
		{
			frmMainActorBase.opusPictureBox1.Image = null;

			if (bmActor.Position >= 0)
			{
				if (dsActor.Tables.Contains("ImageActor"))
				{
					DataView dv = ((DataRowView)bmActor.Current).CreateChildView("ImageActor");

					if (dv.Count != 0)
					{
						dv[0].Delete();
					}
				}

                _dirty = true;
            }
		}

        /// <summary>
        /// Draws the image onto a fixed 110x112 bitmap, using high quality interpolation and
        /// antialiasing, without keeping its aspect ratio.
        /// </summary>
        private Image ScaleImage(Image img)
        {
            //Resize the image    
            Bitmap imgsource = new Bitmap(img);
            Bitmap imgout = new Bitmap(110, 112);//resized width and height
            Graphics grp = Graphics.FromImage(imgout);
            grp.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High;
            grp.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            Rectangle rectout = new Rectangle(0, 0, 110, 112);//resized width and height
            grp.DrawImage(imgsource, rectout);
            Image imgresized = imgout;
            return imgresized;
        }

        protected virtual void cmdPrintButton_Click(object sender, EventArgs e)
        {
            // Sub classes must define.
        }

        protected virtual void cmdNewButton_Click(object sender, EventArgs e)
        {
            // Sub classes must define.
        }

        protected virtual void cmdSaveButton_Click(object sender, EventArgs e)
        {
            // Sub classes must define.
        }

        protected virtual void cmdDeleteButton_Click(object sender, EventArgs e)
        {
            // Sub classes must define.
        }

        /// <summary>
        /// The four navigation handlers only move the position; loading the row's controls happens
        /// in Position_Changed.
        /// </summary>
        protected virtual void cmdMoveFirstButton_Click(object sender, System.EventArgs e)
        {
            bmActor.Position = 0;
        }

        protected virtual void cmdMovePreviousButton_Click(object sender, System.EventArgs e)
        {
            // The manager for a table clamps out-of-range positions, so moving back from the first
            // row stays at row 0.
            bmActor.Position -= 1;
        }

        protected virtual void cmdMoveNextButton_Click(object sender, System.EventArgs e)
        {
            bmActor.Position += 1;
        }
        protected virtual void cmdMoveLastButton_Click(object sender, EventArgs e)
        {
            // Count is one past the last index; the clamping turns it into the last row.
            bmActor.Position = bmActor.Count;
        }

        protected virtual void cmdOKButton_Click(object sender, EventArgs e)
        {
            this.frmMainActorBase.Close();
        }

        protected virtual void cmdCancelButton_Click(object sender, EventArgs e)
        {
            this.frmMainActorBase.Close();
        }

        protected virtual void cmdToolBoxButton_Click(object sender, EventArgs e)
        {
            // Sub classes must define.
        }

		/// <summary>
		/// Shows a DBNull value as an empty string in a bound control.
		/// </summary>
		private void b_Format(object sender, ConvertEventArgs e)
		{
			if (e.Value == DBNull.Value) 
				e.Value = "";
		}

		/// <summary>
		/// Turns a string into a DateTime when the bound column wants a date; if parsing fails, the
		/// string is passed on as it is.
		/// </summary>
		private void b_ParseDate(object sender, System.Windows.Forms.ConvertEventArgs e)
		{
			if (e.DesiredType != typeof(DateTime)) return;
			if (e.Value.GetType() != typeof(String)) return;
			string strRegDate = (string)e.Value;
			try 
			{
				e.Value = DateTime.Parse(strRegDate );
			}
			catch 
			{
			}
		}

        /// <summary>
        /// Strips all spaces from string values on their way back to the column; for example, "12
        /// 34" becomes "1234".
        /// </summary>
        private void b_ParseSpaceFromString(object sender, System.Windows.Forms.ConvertEventArgs e)
		{
			if (e.DesiredType != typeof(String)) return;
			if (e.Value.GetType() != typeof(String)) return;
			string strRegDate = (string)e.Value;
			try 
			{
				e.Value = strRegDate.Replace(" ", "");
			}
			catch 
			{
			}
		}

		/// <summary>
		/// Leaving the postal code box triggers the postal register lookup.
		/// </summary>
		protected virtual void txtPostalCode_Leave(object sender, EventArgs e)
		{
			setFullAddressInfo();
		}


		protected virtual void txtMunicipalityCode_Leave(object sender, EventArgs e)
		{
			setMunicipalityName();
		}

		/// <summary>
		/// Runs the lookup only when the code was set by code rather than typed, for example by
		/// FillInAddressPostalInfo; typed codes are looked up on Leave instead.
		/// </summary>
		protected virtual void txtMunicipalityCode_TextChanged(object sender, EventArgs e)
		{
			if (!frmMainActorBase.txtMunicipalityCode.Focused)
				setMunicipalityName();
		}

        /// <summary>
        /// Fills the address from the selected municipality combo item while loadingData keeps
        /// other handlers from reacting.
        /// </summary>
        private void cboMunicipalityCode_IndexChanged(object sender, EventArgs e)
        {
            if (this.loadingData)
                return;

            loadingData = true;

            MunicipalityCodeComboItem cboItem = (MunicipalityCodeComboItem)frmMainActorBase.cboMunicipalityCode.SelectedItem;
            FillInAddressPostalInfo(cboItem.ItemValue);

            loadingData = false;
        }

		/// <summary>
		/// Looks up the postal code in the postal register and fills in city and municipality code.
		/// Empty or non-integer codes are ignored.
		/// </summary>
		protected virtual void setFullAddressInfo()
		{
            if (frmMainActorBase.txtPostalCode.Text.Trim() == "" || !Functions.IsInteger((this.frmMainActorBase.txtPostalCode.Text.Trim())))
                return;

			try
			{
				// Skipped while loading and while the address differs, so a user-entered city or
				// municipality is not overwritten.
				if(!_loadingData && !this.frmMainActorBase.chkAddressDiffer.Checked)	// kill recursiveness 
				{
                    dsAddress = null;
                    // The text has already been checked as an integer, so "1234" parses to 1234.
                    dsAddress = OpusGlobal.Instance().MainWebService.GetAddressPostalInfo(int.Parse(frmMainActorBase.txtPostalCode.Text, NumberStyles.Number));

                    if (dsAddress != null)
                    {
                        if (dsAddress.Tables["PostalRegister"].Rows.Count > 0)
                        {
                            this.loadingData = true;
                            // Setting the municipality code text here can in turn fill in the
                            // municipality name through txtMunicipalityCode_TextChanged.
                            FillInAddressPostalInfo(dsAddress.Tables["PostalRegister"].Rows[0]);


                            ShowComboMunicipalityCodeSweden();

                            _loadingData = false;
                        }
                        else
                        {
                            frmMainActorBase.txtCity.Text = "";
                            frmMainActorBase.txtMunicipalityCode.Text = "";
                            frmMainActorBase.txtMunicipality.Text = "";
                        }
                    }
				}

                // City and municipality are upper-cased on every call, including calls where no
                // lookup happened.
                frmMainActorBase.txtCity.Text = frmMainActorBase.txtCity.Text.ToUpper();
                frmMainActorBase.txtMunicipality.Text = frmMainActorBase.txtMunicipality.Text.ToUpper();
			}
			catch (System.Exception ex)
			{
				HandleError(ex, "Exception when setting the address info from the postal code.");
			}
		}

        private void ShowComboMunicipalityCodeSweden()
        {
        }

        /// <summary>
        /// Copies the postal code, municipality code and place name from a postal register row into
        /// the text boxes, skipping null columns.
        /// </summary>
        private void FillInAddressPostalInfo(DataRow postalRegisterDataRow)
		{
			if(postalRegisterDataRow["Postnr"] != DBNull.Value) frmMainActorBase.txtPostalCode.Text = postalRegisterDataRow["Postnr"].ToString();
			if(postalRegisterDataRow["Kommunekode"] != DBNull.Value) frmMainActorBase.txtMunicipalityCode.Text = postalRegisterDataRow["Kommunekode"].ToString();
			if(postalRegisterDataRow["Poststedsnavn"] != DBNull.Value) frmMainActorBase.txtCity.Text = postalRegisterDataRow["Poststedsnavn"].ToString();
		}


		/// <summary>
		/// Fills in the municipality name for the code in its box, fetching from the web service
		/// only when the cached result is missing, empty or for another code. All exceptions are
		/// swallowed, so failed lookups leave the name as it is.
		/// </summary>
		protected virtual void setMunicipalityName()
		{
			if(this.frmMainActorBase.txtMunicipalityCode.Text.Trim() == "")
				return;

			try
			{
				if (dsMunicipality != null)
				{
					if (dsMunicipality.Tables["Municipality"].Rows.Count > 0) // if any data in table
					{
						// The cached code is compared with the untrimmed box text, while the fetch
						// uses the trimmed text; a code with surrounding spaces is therefore
						// fetched again each time.
						if (dsMunicipality.Tables["Municipality"].Rows[0]["KommuneKode"].ToString() != this.frmMainActorBase.txtMunicipalityCode.Text)
							dsMunicipality = OPUS.Global.OpusGlobal.Instance().MainWebService.GetMunicipalityInfo(this.frmMainActorBase.txtMunicipalityCode.Text.Trim());
					} 
					else
						dsMunicipality = OPUS.Global.OpusGlobal.Instance().MainWebService.GetMunicipalityInfo(this.frmMainActorBase.txtMunicipalityCode.Text.Trim());
				}
				else
					dsMunicipality = OPUS.Global.OpusGlobal.Instance().MainWebService.GetMunicipalityInfo(this.frmMainActorBase.txtMunicipalityCode.Text.Trim());

				if (dsMunicipality != null)
				{
					if (dsMunicipality.Tables["Municipality"].Rows.Count > 0)
					{
						DataRow row = dsMunicipality.Tables["Municipality"].Rows[0];
						loadingData = true;
						if(row["KommuneNavn"] != DBNull.Value) this.frmMainActorBase.txtMunicipality.Text = row["KommuneNavn"].ToString();
						loadingData = false;
					}
					else
					{
						frmMainActorBase.txtMunicipality.Text = "";
					}
				}
				this.frmMainActorBase.txtMunicipality.Text = this.frmMainActorBase.txtMunicipality.Text.ToUpper();
			}
			catch{}
		}
		
		/// <summary>
		/// Hook for the close check; the base always answers OK, so frm_Closing never cancels
		/// unless a subclass overrides this.
		/// </summary>
		public virtual DialogResult OKToContinue()
		{
			return DialogResult.OK;
		}

		/// <summary>
		/// Selects the whole postal code on entry, so typing replaces it.
		/// </summary>
		private void txtPostalCode_Enter(object sender, System.EventArgs e)
		{
			this.frmMainActorBase.txtPostalCode.SelectionStart = 0;
			this.frmMainActorBase.txtPostalCode.SelectionLength = this.frmMainActorBase.txtPostalCode.TextLength;
		}

		protected virtual void SSN_Leave(object sender, EventArgs e)
		{
			// Put code for sub-class under here
		}

		public virtual void txtEmail_TextChanged(object sender, EventArgs e)
		{
			SetEmail();
		}

		public virtual void txtEmailPRIVILIX_TextChanged(object sender, EventArgs e)
		{
			SetPRIVILIXEmail();
		}

		/// <summary>
		/// Marks text containing "@" as an email link in blue underline; txtEmail_DoubleClick uses
		/// that blue color as its test.
		/// </summary>
		private void SetEmail()
		{
			if( frmMainActorBase.txtEmail.Text.Contains("@"))
			{
				frmMainActorBase.txtEmail.ForeColor = System.Drawing.Color.Blue;            
                frmMainActorBase.txtEmail.Font = new System.Drawing.Font(frmMainActorBase.txtEmail.Font, System.Drawing.FontStyle.Underline);
			}
			else
			{
                frmMainActorBase.txtEmail.ForeColor = System.Drawing.Color.Black;
                frmMainActorBase.txtEmail.Font = new System.Drawing.Font(frmMainActorBase.txtEmail.Font, System.Drawing.FontStyle.Regular);
			}
		}

		/// <summary>
		/// Same styling for the extranet email box, with its font built from txtEmail's font.
		/// </summary>
		private void SetPRIVILIXEmail()
		{
			if( frmMainActorBase.txtEmailPRIVILIX.Text.Contains("@"))
			{
				frmMainActorBase.txtEmailPRIVILIX.ForeColor = System.Drawing.Color.Blue;
				frmMainActorBase.txtEmailPRIVILIX.Font = new System.Drawing.Font(frmMainActorBase.txtEmail.Font, System.Drawing.FontStyle.Underline);
			}
			else
			{
				frmMainActorBase.txtEmailPRIVILIX.ForeColor = System.Drawing.Color.Black;
                frmMainActorBase.txtEmailPRIVILIX.Font = new System.Drawing.Font(frmMainActorBase.txtEmail.Font, System.Drawing.FontStyle.Regular);
			}
		}

		/// <summary>
		/// Opens the default mail client only when SetEmail has colored the address blue.
		/// </summary>
		public virtual void txtEmail_DoubleClick(object sender, System.EventArgs e)
		{
            if (frmMainActorBase.txtEmail.ForeColor == System.Drawing.Color.Blue)
			{
				System.Diagnostics.Process.Start("mailto:" + frmMainActorBase.txtEmail.Text.ToString());
			}
		}

		/// <summary>
		/// Runs a duplicate search before saving. New actors (ActorID &lt;= 0) are searched by
		/// company, first and last name plus SSN; existing actors are searched only by SSN, and are
		/// not searched at all when the cleaned SSN is empty, in which case OK is returned.
		/// </summary>
		public virtual DialogResult OKToSave()
		{
            OPUS.Global.CustomerSearchResult result;
            // CustomerSearchResult is a struct, so only its DialogResult field is set when no
            // search takes place.
            result.DialogResult = DialogResult.OK;

			bool searchForDuplicates = false;

			// Check for 'unnessesary' saves, that is existing actors with no change to FirstName, Last name and/or SSN
			if ((int)((DataRowView)bmActor.Current)["ActorID"] > 0)
			{
				if (CleanSSN(frmMainActorBase.opusSSN.getText()).Length != 0)
					searchForDuplicates = true;
			}
			else
				searchForDuplicates = true;

			if (searchForDuplicates)
			{
                SearchUI searchUI = new SearchUI((OPUS.Data.Main.ActorType)((DataRowView)bmActor.Current)["ActorType"], true, activateMode);

				if ((int)((DataRowView)bmActor.Current)["ActorID"] > 0)
                    result = searchUI.SearchDuplicates((int)((DataRowView)bmActor.Current)["ActorID"], "", "", "", CleanSSN(frmMainActorBase.opusSSN.getText()));
				else
                    result = searchUI.SearchDuplicates((int)((DataRowView)bmActor.Current)["ActorID"], frmMainActorBase.txtCompanyName.Text, frmMainActorBase.txtFirstName.Text, frmMainActorBase.txtLastName.Text, CleanSSN(frmMainActorBase.opusSSN.getText()));

                // No means the user picked an existing actor, whose ID is passed to GetActor.
                if (result.DialogResult == DialogResult.No)
                {
                    GetActor(result.CustomerID);
                }
			}

            return result.DialogResult;
		}

		/// <summary>
		/// Returns the SSN as given; subclasses may override it to normalize the value before the
		/// duplicate search.
		/// </summary>
		public virtual string CleanSSN(string ssn)
		{
			return ssn;
		}

		/// <summary>
		///	This is a kind of "merge". For you can't simply exchange the actor, but have to identify the row in all other tables containing this actor's info (local and external)
		/// </summary>
		/// <param name="actorID"></param>
		public virtual void GetActor(int actorID)
		{
		}

		/// <summary>
		/// The two option handlers write the chosen account type into the row unless data is
		/// loading.
		/// </summary>
		private void optBank_Checked(object sender, System.EventArgs e)
		{
			if(_loadingData)
				return;

			if(bmActor.Position >= 0)
				((DataRowView)bmActor.Current).Row["AccountType"]	= (short)OPUS.Main.ActorAccountType.Bank;
		}

		private void optPlus_Checked(object sender, System.EventArgs e)
		{
			if(_loadingData)
				return;

			if(bmActor.Position >= 0)
				((DataRowView)bmActor.Current).Row["AccountType"]	= (short)OPUS.Main.ActorAccountType.Plus;
		}

        /// <summary>
        /// Writes the address differ flag into the row. Unchecking the box runs the postal register
        /// lookup again, so the address returns to the register values. The tab stops of city and
        /// municipality code follow the box on every call, even while loading, so these fields are
        /// reachable by Tab only when the address differs.
        /// </summary>
        public void AddressDiffer_CheckedChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                try
                {
                    _dirty = true;
                    if (bmActor.Position >= 0)
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;

                        if (this.frmMainActorBase.chkAddressDiffer.Checked)
                        { drv.Row["AddressDiffer"] = 1; }
                        else
                        {
                            drv.Row["AddressDiffer"] = 0;
                            setFullAddressInfo();
                        }
                    }
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }

            if (frmMainActorBase.chkAddressDiffer.Checked)
            {
                frmMainActorBase.txtCity.TabStop = true;
                frmMainActorBase.txtMunicipalityCode.TabStop = true;
            }
            else
            {
                frmMainActorBase.txtCity.TabStop = false;
                frmMainActorBase.txtMunicipalityCode.TabStop = false;
            }
        }

		/// <summary>
		/// Sets the account type options from the row: "1" checks optPlus and "2" checks optBank.
		/// Null and any other value leave both options as they were.
		/// </summary>
		private void setOptAccountTypeValues()
		{
			try
			{
				string strAccountType = "-1";
				
				if(bmActor.Position < 0)
					return;
				
				if(((DataRowView)bmActor.Current)["AccountType"] != DBNull.Value)
					strAccountType = ((DataRowView)bmActor.Current)["AccountType"].ToString();

				switch (strAccountType)
				{
					case "1":
						frmMainActorBase.optPlus.Checked = true;
						break;
					case "2":
						frmMainActorBase.optBank.Checked = true;
						break;
				}
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

		/// <summary>
		/// Checks the address differ box from the row; a DBNull value counts as false.
		/// </summary>
		private void setChkAddressDiffer()
		{
			try
			{
				bool val = false;

				if(bmActor.Position < 0)
					return;
				
				DataRowView rowView = (DataRowView)bmActor.Current;

				if(rowView["AddressDiffer"] == DBNull.Value)
					val = false;
				else
					val = (bool)rowView["AddressDiffer"];

				if(!val)
					frmMainActorBase.chkAddressDiffer.Checked = false;
				else
					frmMainActorBase.chkAddressDiffer.Checked = true;
			}
			catch (Exception ex)
			{
				HandleError(ex);
			}
		}

        /// <summary>
        /// Cancels closing the form when OKToContinue answers Cancel.
        /// </summary>
        protected override void frm_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (this.OKToContinue() == DialogResult.Cancel)
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Age calculations
        /// </summary>
        public virtual void CalculateAge(DateTime birthDate)
        {
            try
            {
                OpusGlobal cliGlob = OpusGlobal.Instance();
                int age = -1;

                // One major application type shows an age group instead of the age in years.
                if (cliGlob.App.MajorType == OPUS.Main.MajorApplicationType.OPplicare) // For OPplicare we use age groups. 
                    age = Functions.CalculateAgeGroup(birthDate);
                else age = Functions.CalculateAge(birthDate);

                // -1 means no age could be computed and is shown as "--".
                if (age != -1)
                    frmMainActorBase.txtAge.Text = age.ToString();
                else
                    frmMainActorBase.txtAge.Text = "--";
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
	}
}

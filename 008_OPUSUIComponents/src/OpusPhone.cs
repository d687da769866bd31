/*
 * Shows four phone numbers (Work, Home, Fax, Mobile) from one row of a DataSet table and copies
 * user edits back into that row. DataSource must be assigned before DataMember. A dotted
 * DataMember hooks the parent binding manager, whose PositionChanged stores the row index in
 * _parentPosition and reloads the boxes through SetPhoneControls. Typing reaches
 * txtPhoneValue_TextChanged, which writes the matching column and raises TxtPhoneValue_TextChanged
 * for the host. The layout properties move the left column (Work, Home) and the right column
 * (Mobile, Fax) as pairs.
 */
using System;
using System.Data;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Components
{
	public class OpusPhone: OPUS.UI.General.ctrlBase
	{
		
		private int _labelLocationOne;
		private int _labelLocationTwo;
		private int _fieldLocationOne;
		private int _fieldLocationTwo;

		private DataSet _objDataSet;
		private string _dataMember;
		private string _dataMemberParent;
        private string _dataMemberTable;

        private System.Windows.Forms.BindingManagerBase _bmPhone;
		private System.Windows.Forms.BindingManagerBase _bmParent;
		/// <summary>
		/// Row index used when reading and writing phone values. It stays 0, the int default, until
		/// the parent manager first reports a position, so row 0 is shown until then. A value of -1
		/// means there is no current parent row.
		/// </summary>
		private Int32 _parentPosition;
		
		#region Event Handlers
       
		/// <summary>
		/// Raised after a user edit has been copied into the data row, with the edited text box as
		/// sender.
		/// </summary>
		public  event EventHandler TxtPhoneValue_TextChanged;
       	#endregion

		#region Form controls
		protected OpusLabel _lblContact_1;
		protected OpusLabel _lblContact_2;
		protected OpusLabel _lblContact_3;
		protected OpusLabel _lblContact_4;

		protected OpusTextBox txtPhoneValue_1;
		protected OpusTextBox txtPhoneValue_2;
		protected OpusTextBox txtPhoneValue_3;
		protected OpusTextBox txtPhoneValue_4;
		#endregion
		
		public OpusPhone(): base()
		{
			 InitializeComponent();
			 // Translate must follow InitializeComponent, because the labels it writes to are
			 // created there.
			 Translate();
		}
	
		#region General Handling
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public DataSet DataSource
		{
			get
			{
				return _objDataSet;
			}
			set
			{
				_objDataSet = value;
			}
		}

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string DataMember
		{
			get
			{
				return _dataMember;
			}
			set
			{
				_dataMember = value;
				// While DataSource is null nothing is bound, and assigning DataSource later does
				// not redo this work.
				if (_objDataSet != null)
				{
					this._bmPhone = BindingContext[_objDataSet, _dataMember];
					char[] sep = new char[]{'.'};
					// "Person.Phone" yields parent "Person" and table "Phone", which hooks parent
					// navigation. "A.B.C" uses only "A" and "B". A name without a dot sets just
					// DataMemberTable and attaches no PositionChanged handler.
					string[] Split = _dataMember.Split(sep);
					if (Split.GetUpperBound(0) > 0)
					{
						this.DataMemberParent = Split[0];
						this.DataMemberTable = Split[1];
					}
					else
						this.DataMemberTable = _dataMember;
				}
			}
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		protected string DataMemberParent
		{
			get
			{
				return _dataMemberParent;
			}
			set
			{
				_dataMemberParent = value;
				this._bmParent = BindingContext[_objDataSet, _dataMemberParent];
                // Hooking here makes every move of the parent record reload the four boxes.
                this._bmParent.PositionChanged += new System.EventHandler(this.Position_Changed);
			}
		}

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        protected string DataMemberTable
		{
			get
			{
				return _dataMemberTable;
			}
			set
			{
				_dataMemberTable = value;
			}
		}

        protected System.Windows.Forms.BindingManagerBase bmPhone
		{
			get
			{
				return _bmPhone;
			}
			set
			{
				_bmPhone = value;
			}
		}
		protected System.Windows.Forms.BindingManagerBase bmParent
		{
			get
			{
				return _bmParent;
			}
			set
			{
				_bmParent = value;
			}
		}

		public override void Refresh()
		{
			// The non-short-circuit & evaluates both sides. A null DataMember is not equal to ""
			// and therefore passes this test.
			if ((_objDataSet != null) & (_dataMember != ""))
			{
				this.SetPhoneControls();
				base.Refresh();
			}
		}
        
        /// <summary>
        /// Only the Home and Mobile boxes are overwritten, and Work and Fax keep their text.
        /// Setting Text from code leaves Modified false, so txtPhoneValue_TextChanged does not
        /// write these values into the data row.
        /// </summary>
        public void SetPhoneControlsFromKITHXml(string home, string mobile)
        {
            try
            {
                this.txtPhoneValue_2.Text = "";
                this.txtPhoneValue_2.Tag = 0;
                this.txtPhoneValue_4.Text = "";
                this.txtPhoneValue_4.Tag = 0;

                this.txtPhoneValue_2.Text = home;
                this.txtPhoneValue_4.Text = mobile;
            }
            catch 
            {
            }

        }


        public void SetMobilePhone(string mobilePhoneNumber)
        {
            try
            {                
                this.txtPhoneValue_4.Text = "";
                this.txtPhoneValue_4.Tag = 0; 
                this.txtPhoneValue_4.Text = mobilePhoneNumber;
            }
            catch
            {
            }
        }

        public string GetMobilePhone()
        {
           
             return this.txtPhoneValue_4.Text;
            
        }

		protected internal virtual void SetPhoneControls()
		{
			try
			{
				// Clearing first means stale numbers do not remain on screen if a lookup below
				// throws, because the catch swallows every exception.
				this.txtPhoneValue_1.Text  = "";
				this.txtPhoneValue_1.Tag = 0;
				this.txtPhoneValue_2.Text  = "";
				this.txtPhoneValue_2.Tag = 0;
				this.txtPhoneValue_3.Text  = "";
				this.txtPhoneValue_3.Tag= 0;
                this.txtPhoneValue_4.Text = "";
                this.txtPhoneValue_4.Tag = 0;
                DataRow objRow;
                // A position of -1, an index past the last row (position 3 with 2 rows), or a
                // deleted row all fall back to a detached NewRow. A deleted row's current values
                // cannot be read. The new row's columns hold their defaults, and DBNull prints as
                // "".
                if (this._parentPosition != -1 && this.DataSource.Tables[this.DataMember].Rows.Count > this._parentPosition)
                {
                    if (this.DataSource.Tables[this.DataMember].Rows[this._parentPosition].RowState != DataRowState.Deleted)
                        objRow = this.DataSource.Tables[this.DataMember].Rows[this._parentPosition];
                    else
                        objRow = this.DataSource.Tables[this.DataMember].NewRow();
                }
                else
                    objRow = this.DataSource.Tables[this.DataMember].NewRow();


                this.txtPhoneValue_1.Text = objRow["Work"].ToString();
                this.txtPhoneValue_2.Text = objRow["Home"].ToString();
                this.txtPhoneValue_3.Text = objRow["Fax"].ToString();
                this.txtPhoneValue_4.Text = objRow["Mobile"].ToString();

			}
			catch
			{}
		}

		#region TextBox Events

		protected internal void txtPhoneValue_TextChanged(object sender, EventArgs e)
		{
			try
			{
				System.Windows.Forms.TextBox objTextBox = (System.Windows.Forms.TextBox)sender;
				// Only user edits are handled. The flag is cleared at once so that it reports just
				// the next change.
				if (objTextBox.Modified == true)
				{
					objTextBox.Modified = false;
                    DataRow objRow = null;

                    // The row is chosen the same way as in SetPhoneControls. When NewRow is used,
                    // the value lands on a detached row that is not added to the table here.
                    if (this._parentPosition != -1 && this.DataSource.Tables[this.DataMember].Rows.Count > this._parentPosition)
                    {
                        if (this.DataSource.Tables[this.DataMember].Rows[this._parentPosition].RowState != DataRowState.Deleted)
                            objRow = this.DataSource.Tables[this.DataMember].Rows[this._parentPosition];
                        else
                            objRow = this.DataSource.Tables[this.DataMember].NewRow();
                    }
                    else
                        objRow = this.DataSource.Tables[this.DataMember].NewRow();

	                // The column is chosen by control Name, so a renamed text box would match no
	                // case and its edits would not be stored.
	                switch(objTextBox.Name.ToString())
		               {
                            case "txtPhoneValue_1":
                                objRow["Work"] = objTextBox.Text.ToString();
                                break;
                            case "txtPhoneValue_2":
                                objRow["Home"] = objTextBox.Text.ToString();
                                break;
                            case "txtPhoneValue_3":
                                objRow["Fax"] = objTextBox.Text.ToString();
                                break;
                            case "txtPhoneValue_4":
                                objRow["Mobile"] = objTextBox.Text.ToString();
                                break;
                        }
					
					//Inform the containing control that a phone number was modified
					if (this.TxtPhoneValue_TextChanged != null)
						this.TxtPhoneValue_TextChanged(sender, e);
				}
			}
			catch
			{
				// Unlike the loading methods, write-back failures reach the caller.
				throw;
			}
		}
		#endregion

		private void PhoneSetText(int PhoneID, string Value, int PhoneIndex)
		{
			// Rows.Find needs a primary key on the "Phone" table. If no row matches the id, a new
			// one is created through the child binding manager.
			System.Data.DataRow objPhone = this.DataSource.Tables["Phone"].Rows.Find(PhoneID);
			if (objPhone != null)
				objPhone["DisplayedNumber"] = Value;
			else
			{
				BindingManagerBase bmChild = BindingContext[_objDataSet, _dataMember];
				// EndCurrentEdit commits the added row, so that it appears among the current
				// parent's "Phone" child rows. It is then taken from them at index
				// bmChild.Position.
				bmChild.AddNew();
				bmChild.EndCurrentEdit();
				objPhone = this.DataSource.Tables[this.DataMemberParent].Rows[_parentPosition].GetChildRows("Phone")[bmChild.Position];
				objPhone["DisplayedNumber"] = Value;
				// PhoneIndex serves as type, priority and box selector. Values 1 to 4 store the
				// new PhoneID in that box's Tag, and any other value stores no Tag.
				objPhone["PhoneType_ID"] = PhoneIndex;
				objPhone["Priority"] = PhoneIndex;
				bmChild.EndCurrentEdit();
				switch(PhoneIndex)
				{
					case 1:
						this.txtPhoneValue_1.Tag = objPhone["PhoneID"];
						break;
					case 2:
						this.txtPhoneValue_2.Tag = objPhone["PhoneID"];
						break;
					case 3:
						this.txtPhoneValue_3.Tag = objPhone["PhoneID"];
						break;
					case 4:
						this.txtPhoneValue_4.Tag = objPhone["PhoneID"];
						break;
				}
			}
		}

		#endregion

		#region Position_Changed
		protected void Position_Changed(object sender, EventArgs e)
		{
			// The position is copied before reloading, because SetPhoneControls reads
			// _parentPosition.
			this._parentPosition = ((BindingManagerBase) sender).Position;
			this.SetPhoneControls();
		}
		#endregion

		#region EndCurrentEdit
		public virtual void EndCurrentEdit()
		{
			// Position -1 means the list is empty. Only a row that is new or being edited is
			// committed, so a call with nothing pending does nothing.
			if (bmPhone != null)
				if (bmPhone.Position != -1)
				{
					DataRowView drvCurrentRow = (DataRowView)bmPhone.Current;
					if ((drvCurrentRow.IsNew) || (drvCurrentRow.IsEdit)) bmPhone.EndCurrentEdit();
				}
		}
		#endregion

		#region Language handling
		private void Translate()
		{
			this._lblContact_1.Text = OPUS.UI.General.Properties.Resources.ResText_Work+":";
			this._lblContact_2.Text = OPUS.UI.General.Properties.Resources.ResText_Home+":";
			this._lblContact_3.Text = OPUS.UI.General.Properties.Resources.ResText_Fax+":";
			this._lblContact_4.Text = OPUS.UI.General.Properties.Resources.ResText_Mobile+":"; 
		}
		#endregion

		#region Layout

		/// <summary>
		/// The getter reports field 1 only, while the setter resizes all four.
		/// </summary>
		public Size FieldSize
		{
			get
			{
				return txtPhoneValue_1.Size;
			}
			set
			{
				this.txtPhoneValue_1.Size = value;
				this.txtPhoneValue_2.Size = value;
				this.txtPhoneValue_3.Size = value;
				this.txtPhoneValue_4.Size = value;
			}
		}
		
		/// <summary>
		/// The backing fields only record the last value set. The getters read the real X of the
		/// first control in each pair.
		/// </summary>
		public int LabelLocationOne
		{
			get
			{
				return this._lblContact_1.Location.X;
			}
			set
			{
				this._labelLocationOne = value;
				this._lblContact_1.Location = new System.Drawing.Point(_labelLocationOne, this._lblContact_1.Location.Y);
				this._lblContact_2.Location = new System.Drawing.Point(_labelLocationOne, this._lblContact_2.Location.Y);
			}
		}
		/// <summary>
		/// Moves the Fax and Mobile labels, which the designer places at X 212.
		/// </summary>
		public int LabelLocationTwo
		{
			get
			{
				return this._lblContact_3.Location.X;
			}
			set
			{
				this._labelLocationTwo = value;
				this._lblContact_3.Location = new System.Drawing.Point(_labelLocationTwo, this._lblContact_3.Location.Y);
				this._lblContact_4.Location = new System.Drawing.Point(_labelLocationTwo, this._lblContact_4.Location.Y);
			}
		}

        /// <summary>
        /// Hides or shows the Home box together with its label. Data binding for that box is
        /// unaffected.
        /// </summary>
        public bool ShowHomeTel
        {
            get
            {
                return txtPhoneValue_2.Visible;
            }
            set
            {
                this.txtPhoneValue_2.Visible = value;
                this._lblContact_2.Visible = value;
            }
        }

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string LabelTextOne
		{
			get
			{
				return this._lblContact_1.Text;
			}
			set
			{
				this._lblContact_1.Text = value;
			}
		}
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public string LabelTextTwo
		{
			get
			{
				return this._lblContact_2.Text;
			}
			set
			{
				this._lblContact_2.Text = value;
			}
		}
		public int FieldLocationOne
		{
			get
			{
				return this.txtPhoneValue_1.Location.X;
			}
			set
			{
				this._fieldLocationOne = value;
				this.txtPhoneValue_1.Location = new System.Drawing.Point(_fieldLocationOne, this.txtPhoneValue_1.Location.Y);
				this.txtPhoneValue_2.Location = new System.Drawing.Point(_fieldLocationOne, this.txtPhoneValue_2.Location.Y);
			}
		}
		/// <summary>
		/// Moves the Fax and Mobile boxes, placed at X 280 with Mobile on the top row.
		/// </summary>
		public int FieldLocationTwo
		{
			get
			{
				return this.txtPhoneValue_3.Location.X;
			}
			set
			{
				this._fieldLocationTwo = value;
				this.txtPhoneValue_3.Location = new System.Drawing.Point(_fieldLocationTwo, this.txtPhoneValue_3.Location.Y);
				this.txtPhoneValue_4.Location = new System.Drawing.Point(_fieldLocationTwo, this.txtPhoneValue_4.Location.Y);
			}
		}
		#endregion

		#region InitializeComponent
		/// <summary>
		/// errorProvider comes from the base class, and BeginInit/EndInit bracket its per-box
		/// settings. Tab order runs row by row: Work 1, Mobile 2, Home 3, Fax 4. Each box accepts
		/// at most 30 characters.
		/// </summary>
		private void InitializeComponent()
		{
			this._lblContact_1 = new OPUS.UI.General.OpusLabel();
			this._lblContact_2 = new OPUS.UI.General.OpusLabel();
			this._lblContact_3 = new OPUS.UI.General.OpusLabel();
			this._lblContact_4 = new OPUS.UI.General.OpusLabel();
			this.txtPhoneValue_1 = new OPUS.UI.General.OpusTextBox();
			this.txtPhoneValue_2 = new OPUS.UI.General.OpusTextBox();
			this.txtPhoneValue_3 = new OPUS.UI.General.OpusTextBox();
			this.txtPhoneValue_4 = new OPUS.UI.General.OpusTextBox();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.SuspendLayout();
			// 
			// _lblContact_1
			// 
			this._lblContact_1.Cursor = System.Windows.Forms.Cursors.Default;
			this._lblContact_1.Font = new System.Drawing.Font("Arial", 8F);
			this._lblContact_1.ForeColor = System.Drawing.SystemColors.ControlText;
			this._lblContact_1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._lblContact_1.Location = new System.Drawing.Point(0, 5);
			this._lblContact_1.Name = "_lblContact_1";
			this._lblContact_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this._lblContact_1.Size = new System.Drawing.Size(64, 16);
			this._lblContact_1.TabIndex = 4;
			this._lblContact_1.Text = "Work:";
			// 
			// _lblContact_2
			// 
			this._lblContact_2.Cursor = System.Windows.Forms.Cursors.Default;
			this._lblContact_2.Font = new System.Drawing.Font("Arial", 8F);
			this._lblContact_2.ForeColor = System.Drawing.SystemColors.ControlText;
			this._lblContact_2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._lblContact_2.Location = new System.Drawing.Point(0, 27);
			this._lblContact_2.Name = "_lblContact_2";
			this._lblContact_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this._lblContact_2.Size = new System.Drawing.Size(64, 16);
			this._lblContact_2.TabIndex = 0;
			this._lblContact_2.Text = "Home:";
			// 
			// _lblContact_3
			// 
			this._lblContact_3.Cursor = System.Windows.Forms.Cursors.Default;
			this._lblContact_3.Font = new System.Drawing.Font("Arial", 8F);
			this._lblContact_3.ForeColor = System.Drawing.SystemColors.ControlText;
			this._lblContact_3.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._lblContact_3.Location = new System.Drawing.Point(212, 27);
			this._lblContact_3.Name = "_lblContact_3";
			this._lblContact_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this._lblContact_3.Size = new System.Drawing.Size(64, 16);
			this._lblContact_3.TabIndex = 6;
			this._lblContact_3.Text = "Fax:";
			// 
			// _lblContact_4
			// 
			this._lblContact_4.Cursor = System.Windows.Forms.Cursors.Default;
			this._lblContact_4.Font = new System.Drawing.Font("Arial", 8F);
			this._lblContact_4.ForeColor = System.Drawing.SystemColors.ControlText;
			this._lblContact_4.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this._lblContact_4.Location = new System.Drawing.Point(212, 5);
			this._lblContact_4.Name = "_lblContact_4";
			this._lblContact_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this._lblContact_4.Size = new System.Drawing.Size(64, 16);
			this._lblContact_4.TabIndex = 2;
			this._lblContact_4.Text = "Mobile:";
			// 
			// txtPhoneValue_1
			// 
			this.txtPhoneValue_1.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtPhoneValue_1, true);
            this.txtPhoneValue_1.BackColor = System.Drawing.SystemColors.Window;
            this.txtPhoneValue_1.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtPhoneValue_1, OPUS.UI.General.FieldType.DetectUpperCase);
			this.txtPhoneValue_1.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPhoneValue_1.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtPhoneValue_1.Location = new System.Drawing.Point(110, 0);
			this.txtPhoneValue_1.MaxLength = 30;
			this.errorProvider.SetMaxSize(this.txtPhoneValue_1, 0);
			this.errorProvider.SetMinSize(this.txtPhoneValue_1, 0);
			this.txtPhoneValue_1.Name = "txtPhoneValue_1";
			this.txtPhoneValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtPhoneValue_1.Size = new System.Drawing.Size(80, 20);
			this.txtPhoneValue_1.TabIndex = 1;
			this.txtPhoneValue_1.TextChanged += new System.EventHandler(this.txtPhoneValue_TextChanged);
			// 
			// txtPhoneValue_2
			// 
			this.txtPhoneValue_2.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtPhoneValue_2, true);
            this.txtPhoneValue_2.BackColor = System.Drawing.SystemColors.Window;
            this.txtPhoneValue_2.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtPhoneValue_2, OPUS.UI.General.FieldType.DetectUpperCase);
			this.txtPhoneValue_2.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPhoneValue_2.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtPhoneValue_2.Location = new System.Drawing.Point(110, 24);
			this.txtPhoneValue_2.MaxLength = 30;
			this.errorProvider.SetMaxSize(this.txtPhoneValue_2, 0);
			this.errorProvider.SetMinSize(this.txtPhoneValue_2, 0);
			this.txtPhoneValue_2.Name = "txtPhoneValue_2";
			this.txtPhoneValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtPhoneValue_2.Size = new System.Drawing.Size(80, 20);
			this.txtPhoneValue_2.TabIndex = 3;
			this.txtPhoneValue_2.TextChanged += new System.EventHandler(this.txtPhoneValue_TextChanged);
			// 
			// txtPhoneValue_3
			// 
			this.txtPhoneValue_3.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtPhoneValue_3, true);
            this.txtPhoneValue_3.BackColor = System.Drawing.SystemColors.Window;
            this.txtPhoneValue_3.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtPhoneValue_3, OPUS.UI.General.FieldType.DetectUpperCase);
			this.txtPhoneValue_3.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPhoneValue_3.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtPhoneValue_3.Location = new System.Drawing.Point(280, 24);
			this.txtPhoneValue_3.MaxLength = 30;
			this.errorProvider.SetMaxSize(this.txtPhoneValue_3, 0);
			this.errorProvider.SetMinSize(this.txtPhoneValue_3, 0);
			this.txtPhoneValue_3.Name = "txtPhoneValue_3";
			this.txtPhoneValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtPhoneValue_3.Size = new System.Drawing.Size(80, 20);
			this.txtPhoneValue_3.TabIndex = 4;
			this.txtPhoneValue_3.TextChanged += new System.EventHandler(this.txtPhoneValue_TextChanged);
			// 
			// txtPhoneValue_4
			// 
			this.txtPhoneValue_4.AcceptsReturn = true;
			this.errorProvider.SetAllowEmpty(this.txtPhoneValue_4, true);
            this.txtPhoneValue_4.BackColor = System.Drawing.SystemColors.Window;
            this.txtPhoneValue_4.Cursor = System.Windows.Forms.Cursors.IBeam;
			this.errorProvider.SetFieldType(this.txtPhoneValue_4, OPUS.UI.General.FieldType.DetectUpperCase);
			this.txtPhoneValue_4.Font = new System.Drawing.Font("Arial", 8F);
            this.txtPhoneValue_4.ForeColor = System.Drawing.SystemColors.WindowText;
			this.txtPhoneValue_4.Location = new System.Drawing.Point(280, 0);
			this.txtPhoneValue_4.MaxLength = 30;
			this.errorProvider.SetMaxSize(this.txtPhoneValue_4, 0);
			this.errorProvider.SetMinSize(this.txtPhoneValue_4, 0);
			this.txtPhoneValue_4.Name = "txtPhoneValue_4";
			this.txtPhoneValue_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.txtPhoneValue_4.Size = new System.Drawing.Size(80, 20);
			this.txtPhoneValue_4.TabIndex = 2;
			this.txtPhoneValue_4.TextChanged += new System.EventHandler(this.txtPhoneValue_TextChanged);
			// 
			// OpusPhone
			// 
			this.Controls.Add(this._lblContact_1);
			this.Controls.Add(this._lblContact_2);
			this.Controls.Add(this._lblContact_3);
			this.Controls.Add(this._lblContact_4);
			this.Controls.Add(this.txtPhoneValue_1);
			this.Controls.Add(this.txtPhoneValue_2);
			this.Controls.Add(this.txtPhoneValue_3);
			this.Controls.Add(this.txtPhoneValue_4);
			this.Name = "OpusPhone";
			this.Size = new System.Drawing.Size(376, 48);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion
	}
}

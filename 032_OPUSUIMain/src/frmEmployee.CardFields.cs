/*
 * Implements the employee registration card: it fills captions from resources, binds controls to
 * the "Employee" table of the actor dataset, and writes user edits back to the current row. Every
 * edit handler checks the shared _updatingData flag, so text the code sets itself does not mark
 * the form modified, and then calls SetModified(true). Postal code and municipality code fields
 * are looked up through OpusGlobal's web service to fill city and municipality name unless the
 * address-differs box is checked. Pictures go to the child "ImageActor" rows of the current actor,
 * and the navigation buttons move the shared binding manager, whose PositionChanged handler
 * refreshes the card.
 */
using System;
using System.Data;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using System.Globalization;
using System.Diagnostics;
using System.IO;
using System.Xml;

using OPUS.UI;
using OPUS.UI.Main.Helper;
using OPUS.Data.Main;
using GlobalRes = OPUS.UI.General.Properties.Resources;

using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Infragistics.Win.UltraWinEditors;
using ic = Infragistics.Win;
using sc = Infragistics.Shared;
using OPUS.UI.General;
using OPUS.General;
using OPUS.Global;
#pragma warning disable 1591

namespace OPUS.UI.Main
{
    public partial class frmEmployee : frmMainActor
	{
        #region frmMain overrides

        protected virtual void RebindDataSets()
		{
			// Old values and bindings are cleared first, so no control keeps pointing at a
			// previous dataset when the new binding manager is taken.
			ClearControls();
			ClearDataBoundControls(Controls);
			_bindingManager	= BindingContext[_dsActor, "Employee"];
			// The handler is also called directly on the next line, because PositionChanged fires
			// only when the position moves and the first row would otherwise never be shown.
			_bindingManager.PositionChanged +=new EventHandler(Position_Changed);
			Position_Changed(_bindingManager, EventArgs.Empty);
			SetDataBoundControls();
		}
		#endregion
		private void b_ParseSpaceFromString(object sender, ConvertEventArgs e)
		{
			try
			{
				// Only string-to-string parses are changed, so a value such as "12 34 56" is
				// stored as "123456". A null value makes GetType throw, and the exception is only
				// traced, which leaves the value as it was.
				if (e.DesiredType == typeof(string) && e.Value.GetType() == typeof(string)) 
				{
					string tmpStr = (string)e.Value;
					e.Value = tmpStr.Replace(" ", "");
				}
			}
			catch (Exception eBind)
			{
                Trace.WriteLine("Exception: " + eBind.Message);
			}	
		}
        private void Translate()
		{
			try
			{
                // Each caption is read from resources; if any lookup throws, the catch only traces
                // it, and every caption after that point keeps its designer text.
                Text = string.Format("{0} - {1}", Properties.Resources.ResText_RegCard, GlobalRes.ResText_Employee);
                grpEmployeeNo.Text = GlobalRes.ResText_EmployeeNo;
				opusLabel7.Text = Properties.Resources.frmBusiness_lblProfession_Text;
				lblTeam.Text = Properties.Resources.frmEmployee_lblTeam_Text + ":";
                // The label text is passed to the helper, which fits it into the label's current
                // height instead of assigning it directly.
                _ctrlHelper.FitTextToWinFormsLabel(21, this.lblBusiness, this.lblBusiness.Size.Height, Properties.Resources.frmEmployee_lblBusiness_Text + ":");
                chkTreatmentlist.Text = string.Format(Properties.Resources.frmEmployee_ChkBusinessTreatmentlist_Text, GlobalRes.ResText_Business.ToLower());
                lblTreatmentlist.Text = Properties.Resources.frmEmployee_lblTreatmentlist_Text + ":";
				lblPrescriptionAuthorization.Text = Properties.Resources.frmEmployee_prescriptionAuthorizationID_Text + ":";
				toolTip.SetToolTip(cmdBusiness, Properties.Resources.SelectFromCheckedListBoxUI_resSelectBusinesses);
				toolTip.SetToolTip(cmdTeam, Properties.Resources.SelectFromCheckedListBoxUI_resSelectTeams);
				lblGroup.Text = Properties.Resources.frmActorGroup_Text + ":";
				toolTip.SetToolTip(cmdAddGroup, GlobalRes.cmdAdd_Text.Replace("&", "") + "...");
				toolTip.SetToolTip(cmdRemoveGroup, GlobalRes.cmdDelete_Text.Replace("&", ""));
				
				lblProviderID.Text = Properties.Resources.frmEmployee_lblProviderID_Text + ":";
				lblPricelist.Text = Properties.Resources.frmBusiness_lblPriceList_Text + ":";
				chkPricelist.Text = Properties.Resources.frmBusiness_ChkEnterprisePricelist_Text;
                cmdClose.Text = GlobalRes.cmdClose_Text;
                toolTip.SetToolTip(cmdSave, GlobalRes.cmdSave_Text);
                toolTip.SetToolTip(cmdUndo, GlobalRes.cmdUndo_Text);
                toolTip.SetToolTip(cmdPrint, GlobalRes.cmdPrint_Text);
				toolTip.SetToolTip(cmdFirst, GlobalRes.ResText_First);
				toolTip.SetToolTip(cmdPrevious, GlobalRes.ResText_Previous);
				toolTip.SetToolTip(cmdNext, GlobalRes.ResText_Next);
				toolTip.SetToolTip(cmdLast, GlobalRes.ResText_Last);
                // The resource holds a literal backslash-n, which is turned into a real line break
                // for the save-changes prompt.
                _resSaveChangesQuestion = GlobalRes.ResText_SaveChanges.Replace("\\n", "\n");
                _resUndoFailed = GlobalRes.ResText_UndoFailed;
				// The group caption shows the logged-in employee and active business names, taken
				// when the card is translated and not updated later.
				groupBox8.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedName + " <" + OpusGlobal.Instance().ActiveBusiness.DisplayedName + "> ";
				grpSpeciality.Text = Properties.Resources.frmCustomer_grpSpeciality_Text;
				chkOralSurgery.Text = Properties.Resources.frmEmployee_chkOralSurgery_Text;
				chkOrthodontics.Text = Properties.Resources.frmEmployee_chkOrthodontics_Text;
				chkClinicalDentalTreatment.Text = Properties.Resources.frmEmployee_chkClinicalDentalTreatment;
				chkProstheticsStomatognathicPhysiology.Text = Properties.Resources.frmEmployee_chkProstheticsStomatognathicPhysiology;
				chkCariologyEndodontology.Text = Properties.Resources.frmEmployee_chkCariologyEndodontology;
				chkPediatricDentistry.Text = Properties.Resources.frmEmployee_chkPediatricDentistry;
				chkParodontology.Text = Properties.Resources.frmEmployee_chkParodontology;
				chkServiceproducer.Text = Properties.Resources.frmEmployee_chkServiceproducer_Text;
                lblCountry.Text = Properties.Resources.frmPatientSE_grpCountryCode_Text;
				lblSSN2.Text = GlobalRes.ResText_SocialSecurityNumber + ":";
				grpOptionalEmployeeNo.Text = Properties.Resources.frmEmployee_grpOptionalEmployeeNo_Text;
				lblBookingModellist.Text = Properties.Resources.frmBusiness_lblBookingModellist_Text;
				lblBookingmodellistInternet.Text = Properties.Resources.frmBusiness_lblBookingmodellistInternet_Text;
				lblPreblockmodellist.Text = Properties.Resources.frmBusiness_lblPreblockmodellist_Text;
				chkBookingmodellist.Text = Properties.Resources.frmEmployee_chkBookingmodellist_Text;
				chkBookingmodellistInternet.Text = Properties.Resources.frmEmployee_chkBookingmodellistInternet_Text;
				chkPreblockmodellist.Text = Properties.Resources.frmEmployee_chkPreblockmodellist_Text;
                lblBudgetedHourlyRevenue.Text = Properties.Resources.frmEmployee_lblBudgetedHourlyRevenue_Text;
                lblEPrescriptionUserName.Text = Properties.Resources.frmEmployee_lblEPrescriptionUserName_Text;
			}
			catch (Exception eTranslate)
			{
				Trace.WriteLine("Exception: " + eTranslate.Message);
			}
		}
        private void Initialize()
		{
			//General
			ActiveBox_Click +=new EventHandler(chkActive_Click);
			PostalCode_Enter +=new EventHandler(txtPostalCode_Enter);
			PostalCode_Leave +=new EventHandler(txtPostalCode_Leave);
			MunicipalityCode_TextChanged +=new EventHandler(txtMunicipalityCode_TextChanged);
			MunicipalityCode_Leave +=new EventHandler(txtMunicipalityCode_Leave);
			Email_TextChanged +=new EventHandler(txtEmail_TextChanged);
			Email_DoubleClick +=new EventHandler(txtEmail_DoubleClick);
			ChangePicture_Click +=new EventHandler(cmdChangePicture_Click);
			RemovePicture_Click +=new EventHandler(cmdRemovePicture_Click);
			Bank_Checked +=new EventHandler(optBank_Checked);
			Plus_Checked +=new EventHandler(optPlus_Checked);
			GuiElement_DataChanged +=new EventHandler(guiElement_DataChanged);
			AddressDiffer_Changed +=new EventHandler(AddressDiffer_CheckedChanged);
			OPUSssnControl_Leave +=new EventHandler(SSN_Leave);
			EmailPRIVILIX_TextChanged +=new EventHandler(txtEmailPRIVILIX_TextChanged);

            //Text boxes
            if (!txtEmployeeNo.ReadOnly)
                txtEmployeeNo.TextChanged += textBox_TextChanged;

            txtOptionalEmployeeNo.TextChanged +=new EventHandler(textBox_TextChanged);
            txtNotes.TextChanged += textBox_TextChanged;
            txtEmail.TextChanged += textBox_TextChanged;
            txtAddress1.TextChanged += textBox_TextChanged;
            txtAddress2.TextChanged += textBox_TextChanged;
			
			txtPostalCode.TextChanged +=new EventHandler(maskedTextBox_TextChanged);
			// Setting ValidatingType makes the masked box try to parse its text as an Int32 when
			// it is validated.
			txtPostalCode.ValidatingType = typeof(Int32);

            if (!txtMunicipalityCode.ReadOnly)
                txtMunicipalityCode.TextChanged += textBox_TextChanged;
            if (!txtMunicipality.ReadOnly)
                txtMunicipality.TextChanged += textBox_TextChanged;
            if (!txtCity.ReadOnly)
                txtCity.TextChanged += textBox_TextChanged;

            txtOrgNo.TextChanged +=new EventHandler(textBox_TextChanged);
			
			if (!txtFirstName.ReadOnly)
                txtFirstName.TextChanged +=new EventHandler(textBox_TextChanged);
            if (!txtLastName.ReadOnly)
                txtLastName.TextChanged +=new EventHandler(textBox_TextChanged);

			txtEmail.TextChanged +=new EventHandler(textBox_TextChanged);
			txtWorkplace.TextChanged +=new EventHandler(textBox_TextChanged);
            if (!txtTitle.ReadOnly)
                txtTitle.TextChanged += textBox_TextChanged;
			txtInitials.TextChanged +=new EventHandler(textBox_TextChanged);
			txtCompanyName.TextChanged +=new EventHandler(textBox_TextChanged);
			txtPrescriptionAuthorizationID.TextChanged +=new EventHandler(textBox_TextChanged);

			//Phonebox
			opusPhone1.TxtPhoneValue_TextChanged +=new EventHandler(textBox_TextChanged);
			txtEPrescriptionUserName.TextChanged += textBox_TextChanged;
		}

		private void textBox_TextChanged(object sender, EventArgs e)
		{
			// While the code itself fills controls, _updatingData is true and typing events are
			// ignored, so loading a record does not count as an edit.
			if (!_updatingData)
			{
				TextBox t = sender as TextBox;
				
				if (t != null)
				{
					// A field's error icon is removed as soon as it holds text again; clearing the
					// text never adds an error here.
					if (t.Text != "" && errorProvider.GetError(t) != "")
					{
						errorProvider.SetError(t, "");
					}

					// Senders that are not a TextBox fall through the null check and neither clear
					// errors nor mark the card modified.
					SetModified(true);
				}
			}
		}

		private void maskedTextBox_TextChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
			{
				MaskedTextBox t = sender as MaskedTextBox;
				
				if (t != null)
				{
					// Same rule as textBox_TextChanged, applied to MaskedTextBox senders such as
					// the postal code box.
					if (t.Text != "" && errorProvider.GetError(t) != "")
					{
						errorProvider.SetError(t, "");
					}

					SetModified(true);
				}
			}
		}

		/// <summary>
		/// Update value in dataset when data in control have been changed.
		/// </summary>
		public virtual void chkActive_Click(object sender, EventArgs e)
		{ 
			if (!_updatingData)
			{
				// Position -1 means the binding manager has no current row, so there is nothing to
				// write the checkbox value into.
				if (_bindingManager.Position != -1)
				{
					((DataRowView)_bindingManager.Current).Row["Active"] = chkActive.Checked;
					SetModified(true);
				}
			}
		}
		
		/// <summary>
		/// Get a picture from a jpg file and show it on the form.
		/// </summary>
		private void cmdChangePicture_Click(object sender, EventArgs e)
		{
			OpenFileDialog open = new OpenFileDialog();
			open.InitialDirectory = "c:\\";
			open.Filter = "image files (*.jpg)|*.jpg|All files (*.*)|*.*";
			// FilterIndex is 1-based, so 2 opens the dialog on "All files" rather than the jpg
			// filter.
			open.FilterIndex = 2;
			open.RestoreDirectory = true;

			if (open.ShowDialog() == DialogResult.OK)
			{
				//Get image
				Stream myStream;
				if((myStream = open.OpenFile()) != null)
				{
					try
					{
						FileInfo fi=new FileInfo(open.FileName);
						// The whole file is read into memory; its length decides below whether the
						// image is shrunk before it is stored.
						int nFileLen=(int)fi.Length;
						byte[] image = new byte[nFileLen];

						myStream.Read (image, 0, nFileLen);

						Bitmap bm = new Bitmap(open.FileName);

						// Files over 100000 bytes are halved in both dimensions and re-encoded as
						// JPEG until the bytes fit, e.g. a 300000-byte 2000x1600 picture becomes
						// 1000x800 and, if still too big, 500x400. Smaller files are stored with
						// their original bytes.
						if (nFileLen > 100000)
						{
							//if file is to big then lets make it smaller
							while (image.GetLength(0) > 100000)
							{
								bm = ResizeBitmap(bm, bm.Width/2, bm.Height/2);
                                using (MemoryStream ms = new MemoryStream())
                                {
                                    bm.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg);
                                    image = ms.ToArray();
                                }
							}
						}

						// Only the on-screen copy is scaled to the fixed thumbnail size; the byte
						// array stored in the dataset keeps the size computed above.
						opusPictureBox1.Image = ScaleImage(bm);

						if ((_bindingManager.Position != -1) && (_dsActor.Tables.Contains("ImageActor")))
						{
							//Get current actor.
							DataRowView drv = (DataRowView)_bindingManager.Current;
							//Get the connected image table.
							DataView dv = drv.CreateChildView("ImageActor");

							// An actor has at most one image row used here: an existing child row
							// is overwritten, otherwise a new one is linked through ActorID.
							if (dv.Count != 0)
							{
								dv[0]["ActorImage"] = image;
							}
							else
							{
								DataTable dtImage = _dsActor.Tables["ImageActor"];
								//New picture.
								DataRow dr	= dtImage.NewRow();
								dr["ActorID"] = drv["ActorID"];
								dr["ImageType"] = 1;
								dr["ActorImage"] = image;
								dtImage.Rows.Add(dr);
							}
						}

							SetModified(true);
					}
					catch (Exception eFile)
					{
						UserMessage.ShowError(eFile.Message);
					}

					// The stream is closed after the catch, so it is released whether or not
					// loading the picture failed.
					myStream.Close();
				}
			}
		}

        public Bitmap ResizeBitmap(Bitmap b, int nWidth, int nHeight)
		{
			// The source is stretched to exactly the given size, so keeping the aspect ratio is up
			// to the caller's width and height.
			Bitmap result = new Bitmap(nWidth, nHeight);
			using (Graphics g = Graphics.FromImage(result))
				g.DrawImage(b, 0, 0, nWidth, nHeight);
			return result;
        }

		private void cmdRemovePicture_Click(object sender, EventArgs e)
		{
			// The picture box is cleared even when there is no current row; the image row is
			// deleted only when one exists.
			opusPictureBox1.Image = null;

			if (_bindingManager.Position != -1)
			{
				if (_dsActor.Tables.Contains("ImageActor"))
				{
					DataView dv = ((DataRowView)_bindingManager.Current).CreateChildView("ImageActor");

					if (dv.Count != 0)
					{
						// Delete marks the child row for deletion in the dataset; nothing is
						// removed from the database until the dataset is saved.
						dv[0].Delete();
					}
				}

				SetModified(true);
			}
		}

		private Image ScaleImage(Image img)
		{
			//Create a clone of the selected iamge.

			Bitmap NewImg= new Bitmap(img);

			//Create a new bitmap with the same size of the new scale size.
         
			Bitmap bitmap= new Bitmap(110,112);

			//Create a Graphics context for the new bitmap.

			Graphics oGraphics= Graphics.FromImage(bitmap);

			// High-quality interpolation and anti-aliasing smooth the downscale to the fixed
			// 110x112 thumbnail, which is stretched regardless of the source's aspect ratio.
			oGraphics.InterpolationMode=System.Drawing.Drawing2D.InterpolationMode.High;

			oGraphics.SmoothingMode=System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

			//Define a new area to be displayed. in our case, it is the image with the new scale.

			Rectangle oRectangle=new Rectangle(0,0,110,112);

			//Draw the new image.

			oGraphics.DrawImage(NewImg,oRectangle);

			return bitmap;

		}

		#region Navigation Buttons
		protected virtual void cmdMoveFirstButton_Click(object sender, EventArgs e)
		{
			_bindingManager.Position = 0;
		}
		
		protected virtual void cmdMovePreviousButton_Click(object sender, EventArgs e)
		{
			_bindingManager.Position -= 1;
		}
		
		protected virtual void cmdMoveNextButton_Click(object sender, EventArgs e)
		{
			_bindingManager.Position += 1;
		}

		protected virtual void cmdMoveLastButton_Click(object sender, EventArgs e)
		{
			// Count is one past the last index; the CurrencyManager limits the position to the
			// list, so this lands on the last row.
			_bindingManager.Position = _bindingManager.Count;
		}
		#endregion Navigation Buttons
		
		#region Formatting of data
		private void b_Format(object sender, ConvertEventArgs e)
		{
			// Converts DBNull value to empty string.
			if (e.Value == System.DBNull.Value)
			{
				// An empty string is shown for database nulls so that text controls do not display
				// the DBNull value.
				e.Value = "";
			}
		}

		private void b_ParseDate(object sender, ConvertEventArgs e)
		{
			// Converts string to date.
			try
			{
				// DateTime.Parse uses the current culture; text that does not parse is swallowed
				// and the value is left as a string.
				if (e.DesiredType == typeof(System.DateTime) && e.Value.GetType() == typeof(string)) 
				{
					//Convert the Date string to date.
					string tmpStr = (string)e.Value;
					e.Value = DateTime.Parse(tmpStr);
				}
			}
			catch {}	
		}	
		#endregion Formatting of data
		/// <summary>
		/// Updates IsModifield
		/// </summary>
		protected virtual void txtPostalCode_TextChanged(object sender, EventArgs e)
		{
			if (!_updatingData)
				SetModified(true);
		}

		protected virtual void txtPostalCode_Leave(object sender, EventArgs e)
		{
			// Leaving the field, not each keystroke, triggers the postal lookup, so the web
			// service is called once per edit.
			SetFullAddressInfo();
		}

		protected virtual void txtMunicipalityCode_TextChanged(object sender, System.EventArgs e)
		{
			if (!_updatingData)
			{
				SetModified(true);

				// While the user is typing in the box, the name lookup waits for Leave; a code set
				// by other code (bound data or the postal lookup) is resolved immediately.
				if (!this.txtMunicipalityCode.Focused)
					SetMunicipalityName();
			}
		}

		protected virtual void txtMunicipalityCode_Leave(object sender, EventArgs e)
		{
			SetMunicipalityName();
		}

		private void cboMunicipalityCode_IndexChanged(object sender, EventArgs e)
		{
			if (_updatingData)
				return ;

			// The flag stops the text boxes filled from the selected item from marking the card
			// modified.
			_updatingData	= true;

			MunicipalityCodeComboItem item = (MunicipalityCodeComboItem)cboMunicipalityCode.SelectedItem;
			this.FillInAddressPostalInfo(item.ItemValue);

			_updatingData	= false;
		}

		#region Support methods
		/// <summary>
		/// Automaticly fills in the rest of the address.
		/// </summary>
		protected virtual void SetFullAddressInfo()
		{
			// Blank or non-numeric postal codes end here without a lookup, so an empty box never
			// clears city or municipality.
			if (txtPostalCode.Text.Trim() == "" || !Functions.IsInteger(txtPostalCode.Text.Trim()))
				return ;

			try
			{
				OpusGlobal g = OpusGlobal.Instance();

				// A checked address-differs box means city and municipality are entered by hand,
				// so no lookup overwrites them; the upper-casing below still runs.
				if (!_updatingData && !chkAddressDiffer.Checked)
				{
					_dsAddress = g.MainWebService.GetAddressPostalInfo((int.Parse(txtPostalCode.Text,NumberStyles.Number)));

					if (_dsAddress != null)
					{
						if (_dsAddress.Tables["PostalRegister"].Rows.Count > 0)
						{
							DataRow postalRegister = _dsAddress.Tables["PostalRegister"].Rows[0];
							// The old flag value is restored rather than set to false, so the
							// method is also correct when called while another update is in
							// progress.
							bool oldupdatingData = _updatingData;
							_updatingData = true;
							FillInAddressPostalInfo(postalRegister);
							ShowComboMunicipalityCodeSweden();
							_updatingData = oldupdatingData;
						}
						else
						{
							// An unknown postal code clears the derived fields rather than leaving
							// values from a previous code.
							txtCity.Text = "";
							txtMunicipalityCode.Text = "";
							txtMunicipality.Text = "";
						}
					}
				}
				
				txtCity.Text = txtCity.Text.ToUpper();
				txtMunicipality.Text = txtMunicipality.Text.ToUpper();

				// The card is marked modified after every completed lookup, even when the fetched
				// values equal the old ones.
				SetModified(true);
			}
			catch (Exception e)
			{
				base.HandleError(e, "Exception when setting the address info from the postal code.");
			}
		}

		private void ShowComboMunicipalityCodeSweden()
		{
		}

		private void FillInAddressPostalInfo(DataRow postalRegisterDataRow)
		{
			// Each column is copied only when it is not DBNull, so a missing value keeps whatever
			// the box already shows.
			if (postalRegisterDataRow["Postnr"] != System.DBNull.Value)
				this.txtPostalCode.Text = postalRegisterDataRow["Postnr"].ToString();

			if (postalRegisterDataRow["Kommunekode"] != System.DBNull.Value)
				this.txtMunicipalityCode.Text = postalRegisterDataRow["Kommunekode"].ToString();

            if (postalRegisterDataRow["Poststedsnavn"] != System.DBNull.Value)
                this.txtCity.Text = postalRegisterDataRow["Poststedsnavn"].ToString();
		}

		protected virtual void SetMunicipalityName()
		{
			try
			{
				if (txtMunicipalityCode.Text.Trim() != "")
				{
					OpusGlobal g = OpusGlobal.Instance();

					// The last municipality result is cached, and the web service is called again
					// only when the cached first row's KommuneKode differs from the box text or
					// the cache is empty.
					if (_dsMunicipality != null)
					{
						if (_dsMunicipality.Tables["Municipality"].Rows.Count != 0)
						{
							if (_dsMunicipality.Tables["Municipality"].Rows[0]["KommuneKode"].ToString() != txtMunicipalityCode.Text)
								_dsMunicipality = g.MainWebService.GetMunicipalityInfo(txtMunicipalityCode.Text.Trim());
						}
						else
						{
							_dsMunicipality = g.MainWebService.GetMunicipalityInfo(txtMunicipalityCode.Text.Trim());
						}
					}
					else
					{
						_dsMunicipality = g.MainWebService.GetMunicipalityInfo(txtMunicipalityCode.Text.Trim());
					}
						
					if (_dsMunicipality != null)
					{
						if (_dsMunicipality.Tables["Municipality"].Rows.Count != 0)
						{
							DataRow municipality = _dsMunicipality.Tables["Municipality"].Rows[0];
							bool oldupdatingData = _updatingData;
							_updatingData = true;

							// A DBNull name keeps the box's current text; an empty result clears
							// it.
							if (municipality["KommuneNavn"] != System.DBNull.Value)
								txtMunicipality.Text = (string)municipality["KommuneNavn"];
							
							_updatingData = oldupdatingData;
						}
						else
						{
							txtMunicipality.Text = "";
						}
					}

					txtMunicipality.Text = txtMunicipality.Text.ToUpper();
				}
			}
			catch {}
		}
		
		#endregion Support methods

		private void txtPostalCode_Enter(object sender, EventArgs e)
		{
			if (txtPostalCode.TextLength == 0)
				return;

			// Selecting the whole code on entry lets a new postal code be typed over the old one
			// without deleting it first.
			this.txtPostalCode.SelectionStart = 0;
			this.txtPostalCode.SelectionLength = this.txtPostalCode.TextLength;
			this.txtPostalCode.SelectAll();
		}

        public virtual void txtEmail_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetEmail();
                SetModified(true);
            }
        }

        public virtual void txtEmailPRIVILIX_TextChanged(object sender, EventArgs e)
        {
            if (!_updatingData)
            {
                SetEmailPRIVILIX();
                SetModified(true);
            }
        }

        private void SetEmailPRIVILIX()
        {
            // Text containing "@" is styled like a link, blue and underlined; otherwise it returns
            // to black regular text.
            if (txtEmailPRIVILIX.Text.Contains("@"))
            {
                txtEmailPRIVILIX.ForeColor = Color.Blue;
                // The PRIVILIX field takes its font family and size from txtEmail, not from itself.
                txtEmailPRIVILIX.Font = new Font(txtEmail.Font, FontStyle.Underline);
            }
            else
            {
                txtEmailPRIVILIX.ForeColor = Color.Black;
                txtEmailPRIVILIX.Font = new Font(txtEmail.Font, FontStyle.Regular);
            }
        }
		private void SetEmail()
		{
			if (txtEmail.Text.Contains("@"))
			{
				txtEmail.ForeColor = Color.Blue;
				// A new Font is built from the current one with only the style replaced, keeping
				// family and size.
				txtEmail.Font = new Font(txtEmail.Font, FontStyle.Underline);
			}
			else
			{
				txtEmail.ForeColor = Color.Black;
				txtEmail.Font = new Font(txtEmail.Font, FontStyle.Regular);
			}
		}

		public virtual void txtEmail_DoubleClick(object sender, System.EventArgs e)
		{
			// Only text containing "@" is passed as a mailto: link to Process.Start, which opens
			// the system's default mail handler.
			if (txtEmail.Text.Contains("@"))
				Process.Start(string.Format("mailto:{0}", txtEmail.Text));
		}
		
		public string CleanSSN(string ssn)
		{
			// The number is returned unchanged.
			return ssn;
		}

		private void optBank_Checked(object sender, EventArgs e)
		{ 
			if (!_updatingData)
			{
				if (_bindingManager.Position != -1)
				{
					((DataRowView)_bindingManager.Current).Row["AccountType"] = (short)2;
					SetModified(true);
				}
			}
		}

		private void optPlus_Checked(object sender, EventArgs e)
		{ 
			if (!_updatingData)
			{
				if (_bindingManager.Position != -1)
				{
					((DataRowView)_bindingManager.Current).Row["AccountType"] = (short)1;
					SetModified(true);
				}
			}
		}
		
		public void AddressDiffer_CheckedChanged(object sender, EventArgs e)
		{ 
			if (!_updatingData)
			{
				try
				{
					if (_bindingManager.Position != -1)
					{
						DataRowView row = (DataRowView)_bindingManager.Current;
							

						// Unchecking means the address is derived again, so the postal lookup is
						// run at once to refill city and municipality.
						if (this.chkAddressDiffer.Checked)
							row.Row["AddressDiffer"] = true;
						else
						{
							row.Row["AddressDiffer"] = false;
							this.SetFullAddressInfo();
						}

						SetModified(true);
					}
				}
				catch (Exception eDiffer)
				{
					HandleError(eDiffer);
				}
			}

			// This part runs even while data is loading: city and municipality code are reachable
			// by Tab only when the address is entered by hand.
			if (this.chkAddressDiffer.Checked)
			{
				this.txtCity.TabStop = true;
				this.txtMunicipalityCode.TabStop = true;
			}
			else
			{
				this.txtCity.TabStop = false;
				this.txtMunicipalityCode.TabStop = false;
			}
		}
		protected void SSN_Leave(object sender, EventArgs e)
		{
			// If the entered date is valid or invalid with respect to the calendar then...
			if (!opusSSN.DateIsValid())
			{
				UserMessage.ShowWarning("Ugyldig fødselsdato!");
				this.txtAge.Text = "--";
			}
			else
			{
				if (CheckSSN())
				{
					SetModified(true);
				}
			}

			//Since we just clear date on DNumbers, the checkbox is set to false. but HasDnumber is set as true, then from pid DB we get always false,but the database has true.
			if ((((DataRowView)_bindingManager.Current)["HasDNumber"] != System.DBNull.Value)
								&& (bool.Parse(((DataRowView)_bindingManager.Current)["HasDNumber"].ToString()) == true))
			{
				// Runs whether or not the date was valid: a row whose HasDNumber is true always
				// resets the control's D-number checkbox to false.
				opusSSN.DNumberChecked = false;
			}
		}
	}
}

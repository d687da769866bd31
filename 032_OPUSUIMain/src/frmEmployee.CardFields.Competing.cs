/*
 * Runs the employee card's form logic: it fills captions and tooltips from resources, wires change
 * handlers so user edits mark the record modified, and writes picture, account type, active and
 * address flags into the row at `_bindingManager.Current`. Postal and municipality codes are
 * looked up through `MainWebService`; the results are cached in `_dsAddress` and `_dsMunicipality`
 * and copied into the address boxes. The shared `_updatingData` flag is set while the code itself
 * fills controls, so the change handlers skip marking the record modified and skip fresh lookups.
 * `Initialize` has to run before the handlers in this part react to anything, since it is where
 * they are attached.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Globalization;
using System.Windows.Forms;
using System.ComponentModel;

using OPUS.Eraja.WebService;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.BusinessLogic.Main;
using OPUS.UI.Main.Helper;
using OPUS.Third.HST;

using OPUS.EprescriptionWebService;
using Newtonsoft.Json;

namespace OPUS.UI.Main
{
    public partial class frmEmployee : frmMainActor
    {
        // -------------------------------------------------
        //				 Private Methods 
        private void Translate()
        {
            // Every caption is set inside one try block, so an exception on any line is only
            // written to Trace and every assignment after it is skipped.
            try
            {
                Text = Properties.Resources.ResText_RegCard + " - " + OPUS.UI.General.Properties.Resources.ResText_Employee;
                grpEmployeeNo.Text = OPUS.UI.General.Properties.Resources.ResText_EmployeeNo;

                opusLabel7.Text = OPUS.UI.Main.Properties.Resources.frmBusiness_lblProfession_Text;

                lblTeam.Text = Properties.Resources.frmEmployee_lblTeam_Text + ":";

                // The business label is not assigned directly; its text goes through the control
                // helper together with the label's current height.
                _ctrlHelper.FitTextToWinFormsLabel(21, lblBusiness, lblBusiness.Size.Height, Properties.Resources.frmEmployee_lblBusiness_Text + ":");
                // The resource is a format string: the lower-cased word for business is put in its
                // placeholder to build the treatment-list checkbox caption.
                chkTreatmentlist.Text = String.Format((Properties.Resources.frmEmployee_ChkBusinessTreatmentlist_Text), OPUS.UI.General.Properties.Resources.ResText_Business.ToLower());
                lblTreatmentlist.Text = Properties.Resources.frmEmployee_lblTreatmentlist_Text + ":";
                lblPrescriptionAuthorization.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_prescriptionAuthorizationID_Text + ":";

                toolTip.SetToolTip(cmdBusiness, OPUS.UI.Main.Properties.Resources.SelectFromCheckedListBoxUI_resSelectBusinesses);
                toolTip.SetToolTip(cmdTeam, OPUS.UI.Main.Properties.Resources.SelectFromCheckedListBoxUI_resSelectTeams);
                lblGroup.Text = OPUS.UI.Main.Properties.Resources.frmActorGroup_Text + ":";
                // The ampersand marks the mnemonic in the button caption resource; it is removed
                // so the tooltip shows plain text, and an ellipsis is appended for the add button.
                toolTip.SetToolTip(cmdAddGroup, OPUS.UI.General.Properties.Resources.cmdAdd_Text.Replace("&", "") + "...");
                toolTip.SetToolTip(cmdRemoveGroup, OPUS.UI.General.Properties.Resources.cmdDelete_Text.Replace("&", ""));

                lblProviderID.Text = Properties.Resources.frmEmployee_lblProviderID_Text + ":";

                // Pricelist:
                lblPricelist.Text = Properties.Resources.frmBusiness_lblPriceList_Text + ":";
                chkPricelist.Text = Properties.Resources.frmBusiness_ChkEnterprisePricelist_Text;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdClose_Text;
                toolTip.SetToolTip(cmdSave, OPUS.UI.General.Properties.Resources.cmdSave_Text);
                toolTip.SetToolTip(cmdUndo, OPUS.UI.General.Properties.Resources.cmdUndo_Text);
                toolTip.SetToolTip(cmdPrint, OPUS.UI.General.Properties.Resources.cmdPrint_Text);
                toolTip.SetToolTip(cmdFirst, OPUS.UI.General.Properties.Resources.ResText_First);
                toolTip.SetToolTip(cmdPrevious, OPUS.UI.General.Properties.Resources.ResText_Previous);
                toolTip.SetToolTip(cmdNext, OPUS.UI.General.Properties.Resources.ResText_Next);
                toolTip.SetToolTip(cmdLast, OPUS.UI.General.Properties.Resources.ResText_Last);

                // The resource holds the two characters backslash and n; they are turned into real
                // line breaks before the question text is stored.
                this._resSaveChangesQuestion = OPUS.UI.General.Properties.Resources.ResText_SaveChanges.Replace("\\n", "\n");
                this._resUndoFailed = OPUS.UI.General.Properties.Resources.ResText_UndoFailed;

                // The caption combines the active employee's and the active business's displayed
                // names in the form "Employee <Business> ".
                groupBox8.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedName + " <" + OpusGlobal.Instance().ActiveBusiness.DisplayedName + "> ";
                grpSpeciality.Text = OPUS.UI.Main.Properties.Resources.frmCustomer_grpSpeciality_Text;
                chkOralSurgery.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkOralSurgery_Text;
                chkOrthodontics.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkOrthodontics_Text;
                chkClinicalDentalTreatment.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkClinicalDentalTreatment;
                chkProstheticsStomatognathicPhysiology.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkProstheticsStomatognathicPhysiology;
                chkCariologyEndodontology.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkCariologyEndodontology;
                chkPediatricDentistry.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkPediatricDentistry;
                chkParodontology.Text = OPUS.UI.Main.Properties.Resources.frmEmployee_chkParodontology;
                chkServiceproducer.Text = Properties.Resources.frmEmployee_chkServiceproducer_Text;
                lblCountry.Text = OPUS.UI.Main.Properties.Resources.frmPatientSE_grpCountryCode_Text;
                this.lblSSN2.Text = OPUS.UI.General.Properties.Resources.ResText_SocialSecurityNumber + ":";
                grpOptionalEmployeeNo.Text = Properties.Resources.frmEmployee_grpOptionalEmployeeNo_Text;
                lblBookingModellist.Text = Properties.Resources.frmBusiness_lblBookingModellist_Text;
                lblBookingmodellistInternet.Text = Properties.Resources.frmBusiness_lblBookingmodellistInternet_Text;
                lblPreblockmodellist.Text = Properties.Resources.frmBusiness_lblPreblockmodellist_Text;
                chkBookingmodellist.Text = Properties.Resources.frmEmployee_chkBookingmodellist_Text;
                chkBookingmodellistInternet.Text = Properties.Resources.frmEmployee_chkBookingmodellistInternet_Text;
                chkPreblockmodellist.Text = Properties.Resources.frmEmployee_chkPreblockmodellist_Text;
                lblBudgetedHourlyRevenue.Text = Properties.Resources.frmEmployee_lblBudgetedHourlyRevenue_Text;
                
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
            }
        }

        private void Initialize()
        {
            // Attaches handlers; all of the text boxes below feed the common handlers that clear
            // errors and set the modified flag.
            this.ActiveBox_Click += new EventHandler(chkActive_Click);

            // A box gets the change handler only if it is editable at the moment `Initialize`
            // runs; making it editable later does not attach the handler.
            if (!this.txtEmployeeNo.ReadOnly)
            {
                this.txtEmployeeNo.TextChanged += new EventHandler(textBox_TextChanged);
            }
            this.txtOptionalEmployeeNo.TextChanged += new EventHandler(textBox_TextChanged);
            this.txtNotes.TextChanged += new EventHandler(textBox_TextChanged);

            this.PostalCode_Enter += new EventHandler(txtPostalCode_Enter);
            this.PostalCode_Leave += new EventHandler(txtPostalCode_Leave);
            this.Email_TextChanged += new EventHandler(txtEmail_TextChanged);
            this.Email_DoubleClick += new EventHandler(txtEmail_DoubleClick);
            this.txtEmail.TextChanged += new EventHandler(textBox_TextChanged);
            this.txtAddress1.TextChanged += new EventHandler(textBox_TextChanged);
            this.txtAddress2.TextChanged += new EventHandler(textBox_TextChanged);
            // The postal code box is a `MaskedTextBox`, which is not a `TextBox`, so
            // `textBox_TextChanged` would ignore it; it uses the masked variant instead.
            this.txtPostalCode.TextChanged += new EventHandler(maskedTextBox_TextChanged);
            // With `ValidatingType` set to `int`, the masked box tries to parse its text as an
            // integer when it validates.
            txtPostalCode.ValidatingType = typeof(int);
            this.MunicipalityCode_TextChanged += new EventHandler(txtMunicipalityCode_TextChanged);
            this.MunicipalityCode_Leave += new EventHandler(txtMunicipalityCode_Leave);
            this.ComboMunicipalityCode_IndexChanged += new EventHandler(cboMunicipalityCode_IndexChanged);
            if (!this.txtMunicipalityCode.ReadOnly)
            {
                this.txtMunicipalityCode.TextChanged += new EventHandler(textBox_TextChanged);
            }
            if (!this.txtMunicipality.ReadOnly)
            {
                this.txtMunicipality.TextChanged += new EventHandler(textBox_TextChanged);
            }
            if (!this.txtCity.ReadOnly)
            {
                this.txtCity.TextChanged += new EventHandler(textBox_TextChanged);
            }
            this.txtOrgNo.TextChanged += new EventHandler(textBox_TextChanged);

            this.ChangePicture_Click += new EventHandler(cmdChangePicture_Click);
            this.RemovePicture_Click += new EventHandler(cmdRemovePicture_Click);

            // For Danske banker
            this.Bank_Checked += new EventHandler(optBank_Checked);
            this.Plus_Checked += new EventHandler(optPlus_Checked);

            if (!this.txtFirstName.ReadOnly)
            {
                this.txtFirstName.TextChanged += new EventHandler(textBox_TextChanged);
            }
            if (!this.txtLastName.ReadOnly)
            {
                this.txtLastName.TextChanged += new EventHandler(textBox_TextChanged);
            }
            this.txtEmail.TextChanged += new EventHandler(textBox_TextChanged);
            this.txtWorkplace.TextChanged += new EventHandler(textBox_TextChanged);
            if (!this.txtTitle.ReadOnly)
            {
                this.txtTitle.TextChanged += new EventHandler(textBox_TextChanged);
            }
            this.txtInitials.TextChanged += new EventHandler(textBox_TextChanged);
            this.txtCompanyName.TextChanged += new EventHandler(textBox_TextChanged);
            GuiElement_DataChanged += new EventHandler(guiElement_DataChanged);
            this.opusPhone1.TxtPhoneValue_TextChanged += new EventHandler(textBox_TextChanged);
            this.txtPrescriptionAuthorizationID.TextChanged += new EventHandler(textBox_TextChanged);
            this.AddressDiffer_Changed += new EventHandler(this.AddressDiffer_CheckedChanged);
            this.OPUSssnControl_Leave += new EventHandler(this.SSN_Leave);
            this.EmailPRIVILIX_TextChanged += new System.EventHandler(this.txtEmailPRIVILIX_TextChanged);
            this.txtEPrescriptionUserName.TextChanged += new EventHandler(textBox_TextChanged);
        }

        #region Event Handlers

        /// <summary>
        /// Shared change handler for the plain text boxes. It does nothing while `_updatingData` is
        /// set, so programmatic fills do not mark the record dirty. Senders that are not a
        /// `TextBox` are ignored.
        /// </summary>
        private void textBox_TextChanged(object sender, System.EventArgs e)
        {
            if (_updatingData) return;
            TextBox txtBox = sender as TextBox;
            if (txtBox != null)
            {
                // A validation error on the box is cleared as soon as it has any text again; it
                // stays if the box is empty.
                if (txtBox.Text != "" && errorProvider.GetError(txtBox) != "")
                    errorProvider.SetError(txtBox, "");

                SetModified(true);
            }
        }

        /// <summary>
        /// Same rules as `textBox_TextChanged`, for the masked text boxes.
        /// </summary>
        private void maskedTextBox_TextChanged(object sender, System.EventArgs e)
        {
            if (_updatingData) return;
            System.Windows.Forms.MaskedTextBox txtBox = sender as MaskedTextBox;
            if (txtBox != null)
            {
                if (txtBox.Text != "" && errorProvider.GetError(txtBox) != "")
                    errorProvider.SetError(txtBox, "");

                SetModified(true);
            }
        }
        #endregion

        #region CheckBox_Click Event Handler
        public virtual void chkActive_Click(object sender, System.EventArgs e)
        {
            // Position -1 means there is no current row, so `Current` is not cast or written in
            // that case.
            if (_updatingData == false && _bindingManager.Position != -1)
            {
                // Set modified flag
                ((DataRowView)_bindingManager.Current).Row["Active"] = chkActive.Checked;
                SetModified(true);
            }
        }
        #endregion

        #region Picture
        /// <summary>
        /// Lets the user pick a file, shrinks it below 100000 bytes if needed, shows a 110x112
        /// copy, and stores the bytes in the current actor's `ImageActor` child row.
        /// </summary>
        private void cmdChangePicture_Click(object sender, System.EventArgs e)
        {
            OpenFileDialog dlg = new OpenFileDialog();
            dlg.InitialDirectory = "c:\\";
            dlg.Filter = "image files (*.jpg)|*.jpg|All files (*.*)|*.*";
            // `FilterIndex` is 1-based, so 2 preselects "All files (*.*)" rather than the jpg
            // filter.
            dlg.FilterIndex = 2;
            dlg.RestoreDirectory = true;

            if (dlg.ShowDialog() == DialogResult.OK)
            {
                System.IO.Stream stream;
                if ((stream = dlg.OpenFile()) != null)
                {
                    try
                    {
                        FileInfo imageFileInfo = new FileInfo(dlg.FileName);
                        int fileLength = (int)imageFileInfo.Length;
                        // The buffer is sized to the file length and filled with a single `Read`;
                        // these bytes are stored unchanged when the file is 100000 bytes or
                        // smaller.
                        byte[] image = new byte[fileLength];
                        stream.Read(image, 0, fileLength);

                        //The image is changed to a smaller size
                        Bitmap b = new Bitmap(dlg.FileName);

                        if (fileLength > 100000)
                        {
                            // Each pass halves both dimensions and re-encodes as JPEG until the
                            // encoded size is at most 100000 bytes. For example, 4000x3000 goes to
                            // 2000x1500, then 1000x750, stopping at the first encoding that fits.
                            // Integer division drops odd pixels.
                            while (image.GetLength(0) > 100000)
                            {
                                b = ResizeBitmap(b, b.Width / 2, b.Height / 2);
                                System.IO.MemoryStream ms = new System.IO.MemoryStream();
                                b.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg);
                                image = ms.ToArray();
                            }
                        }

                        // The display gets a fixed 110x112 copy, while the stored bytes keep the
                        // resized or original dimensions.
                        opusPictureBox1.Image = ScaleImage(b);
                        // The image row is touched only if there is a current row and the dataset
                        // has an `ImageActor` table; otherwise only the display changes, but the
                        // record is still marked modified.
                        if (_bindingManager.Position != -1 && _dsActor.Tables.Contains("ImageActor"))
                        {
                            DataRowView cur = (DataRowView)_bindingManager.Current;
                            DataView dv = cur.CreateChildView("ImageActor");
                            // The first existing child row is overwritten; if there is none, a new
                            // row is linked by `ActorID` with `ImageType` 1.
                            if (dv.Count > 0)
                            {
                                dv[0]["ActorImage"] = image;
                            }
                            else
                            {
                                DataTable dt = _dsActor.Tables["ImageActor"];
                                DataRow dr = dt.NewRow();
                                dr["ActorID"] = cur["ActorID"];
                                dr["ImageType"] = 1;
                                dr["ActorImage"] = image;
                                dt.Rows.Add(dr);
                            }
                        }
                        SetModified(true);
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                    // The stream is closed after the try/catch, so it is also closed when an error
                    // message was shown.
                    stream.Close();
                }
            }
        }

        /// <summary>
        /// Stretches the whole source into a new bitmap of exactly the given size; any aspect ratio
        /// is kept only if the caller passes proportional sizes, as the halving loop does.
        /// </summary>
        public Bitmap ResizeBitmap(Bitmap b, int nWidth, int nHeight)
        {
            Bitmap result = new Bitmap(nWidth, nHeight);
            using (Graphics g = Graphics.FromImage(result))
                g.DrawImage(b, 0, 0, nWidth, nHeight);
            return result;
        }

        private void cmdRemovePicture_Click(object sender, System.EventArgs e)
        {
            // The displayed picture is cleared even when there is no current row.
            opusPictureBox1.Image = null;
            if (_bindingManager.Position != -1)
            {
                if (_dsActor.Tables.Contains("ImageActor"))
                {
                    DataRowView cur = (DataRowView)_bindingManager.Current;
                    DataView dv = cur.CreateChildView("ImageActor");
                    if (dv.Count > 0)
                    {
                        // Only the first `ImageActor` child row is deleted; the deletion reaches
                        // the database only when the dataset is saved.
                        dv[0].Delete();
                    }
                }
                SetModified(true);
            }
        }

        // Change the image size
        private Image ScaleImage(Image img)
        {
            // Stretches the image to a fixed 110x112 pixels whatever its aspect ratio, with
            // high-quality interpolation and anti-aliasing.
            Bitmap bmpIn = new Bitmap(img);
            Bitmap bmpResized = new Bitmap(110, 112);
            System.Drawing.Graphics g = System.Drawing.Graphics.FromImage(bmpResized);

            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.High;
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            System.Drawing.Rectangle rect = new System.Drawing.Rectangle(0, 0, 110, 112);
            g.DrawImage(bmpIn, rect);

            return bmpResized;
        }
        #endregion

        #region Navigation Button Click Event Handlers
        protected virtual void cmdMoveFirstButton_Click(object sender, System.EventArgs e)
        {
            // Moving the binding manager's `Position` changes the current row that every bound
            // control and the row-writing handlers use.
            _bindingManager.Position = 0;
        }

        protected virtual void cmdMovePreviousButton_Click(object sender, System.EventArgs e)
        {
            _bindingManager.Position--;
        }

        protected virtual void cmdMoveNextButton_Click(object sender, System.EventArgs e)
        {
            _bindingManager.Position++;
        }

        protected virtual void cmdMoveLastButton_Click(object sender, System.EventArgs e)
        {
            // `Count` is one past the last index, so where this lands depends on the binding
            // manager's own range handling.
            _bindingManager.Position = _bindingManager.Count;
        }
        #endregion

        #region Convert Event Handlers
        /// <summary>
        /// Format handler for bindings: it turns database nulls into empty text so the control does
        /// not show a DBNull value.
        /// </summary>
        private void b_Format(Object sender, ConvertEventArgs e)
        {
            // Show an empty string when the value is DBNull.
            if (e.Value == System.DBNull.Value)
                e.Value = "";
        }

        private void b_ParseDate(Object sender, ConvertEventArgs e)
        {
            try
            {
                // Only string values bound to `DateTime` properties are converted, using the
                // current culture. A parse failure, or an exception from a null value, is
                // swallowed and leaves `e.Value` as it was.
                if (e.DesiredType == typeof(System.DateTime) && e.Value.GetType() == System.Type.GetType("System.String"))
                {
                    string tempData = (string)e.Value;
                    e.Value = DateTime.Parse(tempData);
                }
            }
            catch { ;}
        }
        #endregion Convert Event Handlers

        #region Handling the Postal Addresses

        protected virtual void txtPostalCode_TextChanged(object sender, System.EventArgs e)
        {
            // Programmatic fills set `_updatingData`, so they do not mark the record modified.
            if (_updatingData == true) return;

            SetModified(true);
        }

        protected virtual void txtPostalCode_Leave(object sender, System.EventArgs e)
        {
            // On leaving the postal code box, city and municipality code are looked up from it.
            SetFullAddressInfo();
        }

        protected virtual void txtMunicipalityCode_TextChanged(object sender, System.EventArgs e)
        {
            if (_updatingData == true) return;

            SetModified(true);

            // While the user is typing in the box, the name lookup waits for `Leave`; a change
            // made while the box is unfocused looks the name up at once.
            if (!this.txtMunicipalityCode.Focused)
            {
                SetMunicipalityName();
            }
        }

        protected virtual void txtMunicipalityCode_Leave(object sender, System.EventArgs e)
        {
            SetMunicipalityName();
        }

        /// <summary>
        /// Fills the address boxes from the register row chosen in the combo.
        /// </summary>
        private void cboMunicipalityCode_IndexChanged(object sender, System.EventArgs e)
        {
            if (_updatingData) return;
            // The flag is raised during the fill so the text changes it causes neither mark the
            // record modified nor start new lookups.
            _updatingData = true;
            MunicipalityCodeComboItem municipalityCodeComboItem = (MunicipalityCodeComboItem)this.cboMunicipalityCode.SelectedItem;
            FillInAddressPostalInfo(municipalityCodeComboItem.ItemValue);
            _updatingData = false;
        }

        /// <summary>
        /// Looks up the postal register for the typed postal code and fills code, municipality code
        /// and city from its first row.
        /// </summary>
        protected virtual void SetFullAddressInfo()
        {
            // The municipality choice combo is hidden on every call; it reappears only if this
            // lookup returns several rows.
            if (cboMunicipalityCode.Visible == true) cboMunicipalityCode.Visible = false;
            // An empty or non-integer postal code ends the method before any lookup, uppercasing
            // or modified flag.
            if (txtPostalCode.Text.Trim() == "" || !OPUS.General.Functions.IsInteger(txtPostalCode.Text.Trim()))
            {
                return;
            }

            try
            {
                OpusGlobal global = OpusGlobal.Instance();

                // No lookup happens during programmatic updates or when the address is marked as
                // differing; the uppercasing and the modified flag below still run.
                if (_updatingData == false && chkAddressDiffer.Checked == false)
                {
                    _dsAddress = global.MainWebService.GetAddressPostalInfo(int.Parse(txtPostalCode.Text, NumberStyles.Number));

                    if (_dsAddress != null)
                    {
                        if (_dsAddress.Tables["PostalRegister"].Rows.Count > 0)
                        {
                            DataRow postalRegisterRow = _dsAddress.Tables["PostalRegister"].Rows[0];

                            // The previous flag value is restored rather than set to false, so the
                            // method keeps the flag state of its caller.
                            bool updatingDataOld = _updatingData;
                            _updatingData = true;
                            FillInAddressPostalInfo(postalRegisterRow);
                            ShowComboMunicipalityCodeSweden();
                            _updatingData = updatingDataOld;

                        }

                        else
                        {
                            // When the register has no row for the code, city and municipality
                            // fields are cleared. This happens outside `_updatingData`, so their
                            // change handlers react.
                            txtCity.Text = "";
                            txtMunicipalityCode.Text = "";
                            txtMunicipality.Text = "";
                        }
                    }
                }

                // City and municipality name are stored in upper case whether or not a lookup was
                // made.
                this.txtCity.Text = this.txtCity.Text.ToUpper();
                this.txtMunicipality.Text = this.txtMunicipality.Text.ToUpper();

                SetModified(true);
            }
            catch (Exception ex)
            {
                base.HandleError(ex, "Exception when setting the address info from the postal code.");
            }
        }

        private void ShowComboMunicipalityCodeSweden()
        {
            #region Fill Municipality combobox

            // The combo is filled only when a postal code maps to more than one register row; for
            // example, three rows give three items.
            if (_dsAddress.Tables["PostalRegister"].Rows.Count > 1)
            {
                this.cboMunicipalityCode.Items.Clear();
                for (int i = 0; i < _dsAddress.Tables["PostalRegister"].Rows.Count; i++)
                {
                    this.cboMunicipalityCode.Items.Add(new MunicipalityCodeComboItem(_dsAddress.Tables["PostalRegister"].Rows[i]));
                }

                this.cboMunicipalityCode.Visible = true;
                // The first item is preselected, matching the row already copied in. The caller
                // holds `_updatingData`, so the resulting `IndexChanged` returns at once.
                this.cboMunicipalityCode.SelectedIndex = 0;
            }
            #endregion Fill Municipality combobox
        }

        /// <summary>
        /// Copies postal code, municipality code and city name from a register row; a DBNull column
        /// leaves that box's text as it was. The municipality name is not set here.
        /// </summary>
        private void FillInAddressPostalInfo(DataRow postalRegisterDataRow)
        {
            if (postalRegisterDataRow["Postnr"] != System.DBNull.Value) this.txtPostalCode.Text = postalRegisterDataRow["Postnr"].ToString();
            if (postalRegisterDataRow["Kommunekode"] != System.DBNull.Value) this.txtMunicipalityCode.Text = postalRegisterDataRow["Kommunekode"].ToString();
            if (postalRegisterDataRow["Poststedsnavn"] != System.DBNull.Value) this.txtCity.Text = postalRegisterDataRow["Poststedsnavn"].ToString();
        }

        /// <summary>
        /// Fills the municipality name from the code box, reusing the cached `_dsMunicipality`
        /// result when it already holds the same code.
        /// </summary>
        protected virtual void SetMunicipalityName()
        {
            try
            {
                if (txtMunicipalityCode.Text.Trim() != "")
                {
                    OpusGlobal global = OpusGlobal.Instance();

                    if (_dsMunicipality != null)
                    {
                        if (_dsMunicipality.Tables["Municipality"].Rows.Count > 0)
                        {
                            // A web call is made only if the cache is null or empty, or its first
                            // row's code differs from the box text; for example, leaving the box
                            // twice with the same code makes one call.
                            if (_dsMunicipality.Tables["Municipality"].Rows[0]["KommuneKode"].ToString() != txtMunicipalityCode.Text)
                            {
                                _dsMunicipality = global.MainWebService.GetMunicipalityInfo(this.txtMunicipalityCode.Text.Trim());
                            }
                        }
                        else
                        {
                            _dsMunicipality = global.MainWebService.GetMunicipalityInfo(this.txtMunicipalityCode.Text.Trim());
                        }
                    }
                    else
                    {
                        _dsMunicipality = global.MainWebService.GetMunicipalityInfo(this.txtMunicipalityCode.Text.Trim());
                    }

                    if (_dsMunicipality != null)
                    {
                        if (_dsMunicipality.Tables["Municipality"].Rows.Count > 0)
                        {
                            DataRow dataRowMunicipalityRow = _dsMunicipality.Tables["Municipality"].Rows[0];

                            // The name is written under `_updatingData`, so it does not mark the
                            // record modified; the previous flag value is then restored.
                            bool updatingDataOld = _updatingData;
                            _updatingData = true;
                            if (dataRowMunicipalityRow["KommuneNavn"] != System.DBNull.Value)
                                txtMunicipality.Text = (string)dataRowMunicipalityRow["KommuneNavn"];
                            _updatingData = updatingDataOld;
                        }
                        else
                        {
                            // When the lookup returns no row, the name is cleared outside the
                            // flag, so that change goes through the normal change handler.
                            txtMunicipality.Text = "";
                        }
                    }

                    txtMunicipality.Text = txtMunicipality.Text.ToUpper();
                }
            }
            catch
            { }
        }

        private void txtPostalCode_Enter(object sender, System.EventArgs e)
        {
            // On entering a non-empty postal code box, all of its text is selected so that typing
            // replaces it.
            if (txtPostalCode.TextLength != 0)
            {
                txtPostalCode.SelectionStart = 0;
                txtPostalCode.SelectionLength = txtPostalCode.TextLength;
                txtPostalCode.SelectAll();
            }
        }

        #endregion Handling the Postal Addresses

        /// <summary>
        /// Restyles the address as a link and marks the record modified, except while data is being
        /// loaded.
        /// </summary>
        public virtual void txtEmail_TextChanged(object sender, System.EventArgs e)
        {
            if (_updatingData) return;
            SetEmail();
            SetModified(true);
        }

        public virtual void txtEmailPRIVILIX_TextChanged(object sender, System.EventArgs e)
        {
            if (_updatingData) return;
            SetEmailPRIVILIX();
            SetModified(true);
        }

        private void SetEmailPRIVILIX()
        {
            // Text containing "@" is shown blue and underlined; anything else is shown black and
            // regular. The check is only for the character, not for a valid address.
            if (this.txtEmailPRIVILIX.Text.Contains("@"))
            {
                this.txtEmailPRIVILIX.ForeColor = Color.Blue;
                this.txtEmailPRIVILIX.Font = new Font(this.txtEmail.Font, FontStyle.Underline);
            }
            else
            {
                this.txtEmailPRIVILIX.ForeColor = Color.Black;
                this.txtEmailPRIVILIX.Font = new Font(this.txtEmail.Font, FontStyle.Regular);
            }
        }

        private void SetEmail()
        {
            if (this.txtEmail.Text.Contains("@"))
            {
                this.txtEmail.ForeColor = Color.Blue;
                this.txtEmail.Font = new Font(this.txtEmail.Font, FontStyle.Underline);
            }
            else
            {
                this.txtEmail.ForeColor = Color.Black;
                this.txtEmail.Font = new Font(this.txtEmail.Font, FontStyle.Regular);
            }
        }

        public virtual void txtEmail_DoubleClick(object sender, System.EventArgs e)
        {
            // Only text containing "@" is passed to the shell as a mailto link, which opens the
            // system's default mail handler.
            if (this.txtEmail.Text.Contains("@"))
            {
                Process.Start(string.Format("mailto:{0}", this.txtEmail.Text));
            }
        }

        public string CleanSSN(string ssn)
        {
            // Removes spaces and hyphens only, so "12 34-56" becomes "123456"; other characters
            // are kept.
            return ssn.Replace(" ", "").Replace("-", "");
        }

        private void optBank_Checked(object sender, System.EventArgs e)
        {
            // The radio choice is written straight to the current row's `AccountType` as an Int16
            // enum value, but only when a row is current and data is not being loaded.
            if (!_updatingData && _bindingManager.Position != -1)
            {
                // Set modified flag
                ((DataRowView)_bindingManager.Current).Row["AccountType"] = (Int16)AccountType.DanskeBanker;
                SetModified(true);
            }
        }

        private void optPlus_Checked(object sender, System.EventArgs e)
        {
            if (!_updatingData && _bindingManager.Position != -1)
            {
                // Set modified flag
                ((DataRowView)_bindingManager.Current).Row["AccountType"] = (Int16)AccountType.EndroPlus;
                SetModified(true);
            }
        }

        #region Address Checkbox

        /// <summary>
        /// Stores the checkbox in the current row's `AddressDiffer` column. Unchecking it re-runs
        /// the postal code lookup, so city and municipality follow the postal code again.
        /// </summary>
        public void AddressDiffer_CheckedChanged(object sender, System.EventArgs e)
        {
            if (!_updatingData)
            {
                try
                {
                    if (_bindingManager.Position != -1)
                    {
                        DataRowView drv = (DataRowView)_bindingManager.Current;
                        if (chkAddressDiffer.Checked)
                        {
                            drv.Row["AddressDiffer"] = true;
                        }
                        else
                        {
                            drv.Row["AddressDiffer"] = false;
                            SetFullAddressInfo();
                        }

                        SetModified(true);
                    }
                }
                catch (Exception ex)
                {
                    base.HandleError(ex);
                }
            }

            // The tab stops are updated even while `_updatingData` is set, so loading a record
            // also sets whether city and municipality code can be reached with Tab.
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

        #endregion Address Checkbox

        protected void SSN_Leave(object sender, System.EventArgs e)
        {
            // Only when the SSN check passes are sex and age derived from the number and the
            // record marked modified.
            if (this.CheckSSN())
            {
                this.SetSex();
                this.CalculateAge(this.opusSSN.GetBirthDate());
                this.SetModified(true);
            }


            // Reads `Current` without checking `Position`; the column value goes through
            // `ToString` and `Boolean.Parse`, so only a true value clears the control's
            // `SamordNumberChecked` flag.
            if (((DataRowView)_bindingManager.Current)["HasSamordNumber"] != DBNull.Value && Boolean.Parse(((DataRowView)_bindingManager.Current)["HasSamordNumber"].ToString()) == true)
            {
                this.opusSSN.SamordNumberChecked = false;
            }
        }
    }
}

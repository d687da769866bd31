/*
 * Edits one Enterprise actor record in a WinForms form. The record arrives from the main web
 * service as a DataSet, and text boxes, check boxes and date pickers are data-bound to its
 * Enterprise table. The constructor sets the order: load or create the row, bind the controls and
 * fill the lists, then apply stored combo selections and column defaults while loadingData keeps
 * the change handlers from marking edits. Later, handlers write user choices into the current row
 * of bmActor and set dirty. SaveEnterprise sends the changed rows, merges the server's reply, and
 * stores the combo selections as OpusSetting values under the group-code constants; OKToContinue
 * offers that save before closing or starting a new record.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// The binding manager bmActor, the datasets dsActor and _dsActor, and the dirty, loadingData
    /// and frm members are used here but not declared, so they come from MainActorUI.
    /// </summary>
    public class EnterpriseUI : MainActorUI
    {
        /// <summary>
        /// An actorID below 1, such as 0 or -1, opens an empty new record; any other value loads
        /// that enterprise from the web service.
        /// </summary>
        public EnterpriseUI(int actorID)
        {
            // Setting up the bindings and lists raises change events, so loadingData stays true
            // until setup ends to keep those events from counting as user edits.
            loadingData = true;
            // The form must be in frm before anything reads frmEnterprise, because that property
            // casts frm.
            frmEnterprise = new frmEnterprise();
            InitActor();
            if (actorID < 1)
            {
                AddNewEnterprise();
            }
            else
            {
                GetEnterpriseByID(actorID);
            }
            // Bindings are added only after GetEnterpriseByID or AddNewEnterprise has put the row
            // in dsActor, since the binding paths point into its Enterprise table.
            BindEnterpriseObjects();
            // BindEnterpriseObjects ends by clearing loadingData, so it is raised again for the
            // selection and default steps below.
            loadingData = true;
            setOptExportInvoiceStatus();
            // The export file type is selected first. PopulateInvoiceExportStatus then loads the
            // status list for that type, and SetSelectedExportStatus picks the saved status from
            // that list; in any other order the status would be chosen from the wrong list.
            setDefaultExportFileType();
            PopulateInvoiceExportStatus();
            SetSelectedExportStatus();
            // These four calls run after the lists are loaded, so a stored selection can replace
            // the first-item choice made by SetBookingListDefaults.
            setCboPricelistIndex();
            setCboBookingmodellistIndex();
            setCboBookingmodellistInternetIndex();
            setCboPreblockmodellistIndex();
            // Column defaults are written into the row while loadingData is still true, so they
            // count as setup and not as edits.
            setEnterpriseDefaultValues();
            setEnterpriseExportPermission();
            loadingData = false;
            // dirty is cleared even after AddNewEnterprise set it. A new record still counts as
            // unsaved in OKToContinue, because its added row makes dsActor.HasChanges() true.
            dirty = false;
            ShowDtpExportInvoiceDate();
        }
        protected EnterpriseUI() { } // Hide default constructor

        /// <summary>
        /// The base setup runs first, then the form's custom events are wired to the handlers
        /// below.
        /// </summary>
        protected override void InitializeComponent()
        {
            base.InitializeComponent();
            frmEnterprise.cbo_IndexChanged += cbo_SelectedIndexChanged;
            frmEnterprise.PatDealsWithDentInc_Click += chkPatDealsWithDentInc_Click;
            frmEnterprise.PatDoNotDealWithHygInc_Click += chkPatDoNotDealWithHygInc_Click;
            frmEnterprise.optExportInvoiceStatus_Click += optExportInvoiceStatus_Click;
            frmEnterprise.cboExportFileType_IndexChanged += cboExpotFileType_IndexChanged;
            frmEnterprise.cboExportStatus_IndexChanged += cboExportStatus_IndexChanged;
            frmEnterprise.UseAdminFee_Click += chkUseAdminFee_Click;
            frmEnterprise.PaymentReject_Click += chkPaymentReject_Click;
            frmEnterprise.PaymentRejectDate_ValueChanged += dtpPaymentRejectDate_ValueChanged;

            frmEnterprise.lblPatDealsWithDentInc.Visible = true;
            frmEnterprise.chkPatDealsWithDentInc.Visible = true;
            frmEnterprise.chkPatDealsWithDentInc.Checked = true;
            frmEnterprise.chkDirect.Visible = true;
        }

        /// <summary>
        /// The form is kept in the base frm field. The getter throws InvalidCastException if frm
        /// holds another form type.
        /// </summary>
        internal frmEnterprise frmEnterprise
        {
            get { return (frmEnterprise)frm; }
            set { frm = value; }
        }
        /// <summary>
        /// A modal display blocks until the dialog closes; otherwise the form is shown and given
        /// focus, and the call returns.
        /// </summary>
        public void Display(bool showModal)
        {
            try
            {
                if (showModal)
                    DisplayDialog();
                else
                {
                    this.Display();
                    this.SetFocus();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Builds the "Enterprise.Column" binding paths and is the table key for BindingContext; it
        /// must match the table name the service returns.
        /// </summary>
        protected override string tableName
        {
            get { return "Enterprise"; }
        }

        #region Const

        /// <summary>
        /// Each group code is the key for reading and saving one list choice through OpusSetting. A
        /// choice saved in SaveEnterprise is restored only if the read uses the same code.
        /// </summary>
        public const Int32 TREATMENTLIST_GROUPCODE = 8001;
        public const Int32 PRICELIST_GROUPCODE = 8002;
        public const Int32 BOOKINGMODELLIST_GROUPCODE = 8003;
        public const Int32 BOOKINGMODELLISTINTERNET_GROUPCODE = 8004;
        public const Int32 PREBLOCKMODELLIST_GROUPCODE = 8005;
        #endregion

        #region BindingObjects

        /// <summary>
        /// Asks the main web service for price lists with a one-item actor list holding the current
        /// ActorID, which is -1 when no row is current. Returns the "PriceList" table, or null when
        /// the service returns no DataSet or the call fails after HandleError has reported it.
        /// </summary>
        private DataTable getDSPriceList()
        {
            try
            {
                var actorsToFind = new System.Collections.Generic.List<int>();
                actorsToFind.Add(getCurrentActorID());

                DataSet ds = OpusGlobal.Instance().MainWebService.GetPriceLists(PriceListSelection.Enterprise, actorsToFind);

                if (ds != null)
                    return ds.Tables["PriceList"];
                return null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        private DataTable getDSBookingmodelList()
        {
            try
            {
                var actorsToFind = new System.Collections.Generic.List<int>();
                actorsToFind.Add(getCurrentActorID());

                DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetBookingmodelLists(BookingmodelListSelection.Enterprise, actorsToFind);
                if (ds != null)
                    return ds.Tables["BookingModelList"];
                return null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        private DataTable getDSPreblockList()
        {
            try
            {
                var actorsToFind = new System.Collections.Generic.List<int>();
                actorsToFind.Add(getCurrentActorID());

                DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetPreblockmodelLists(PreblockmodelListSelection.Enterprise, actorsToFind);
                if (ds != null)
                    return ds.Tables["PreblockModelList"];
                return null;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }
        }

        /// <summary>
        /// Returns -1 when there is no binding manager, no current row, or when reading fails. For
        /// example, a DBNull ActorID on a fresh added row makes the Int32 unboxing throw, which is
        /// reported and gives -1.
        /// </summary>
        private Int32 getCurrentActorID()
        {
            try
            {
                if (bmActor == null)
                    return -1;
                if (bmActor.Position < 0)
                    return -1;

                return (Int32)((DataRowView)bmActor.Current)["ActorID"];
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return -1;
            }
        }

        #endregion

        #region Actions
        /// <summary>
        /// Loading ID -1 fills dsActor from the service so there is an Enterprise table to add
        /// into. The first EndCurrentUpdate commits any pending edit. The one after AddNew commits
        /// the new row, so it sits in the table as Added and shows in GetChanges.
        /// </summary>
        private void AddNewEnterprise()
        {
            try
            {
                GetEnterpriseByID(-1);
                EndCurrentUpdate();
                frmEnterprise.BindingContext[dsActor, tableName].AddNew();
                EndCurrentUpdate();
                SetFocus();
                // A new record is unsaved from the start, so dirty is set at once.
                dirty = true;
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Selects the price list stored under PRICELIST_GROUPCODE. The stored value is matched
        /// against ValueMember, which is PriceListGUID.
        /// </summary>
        private void setCboPricelistIndex()
        {
            OpusSetting setting = new OpusSetting();
            frmEnterprise.cboPricelist.SelectedValue = setting.GetSetting(PRICELIST_GROUPCODE, 1, SettingType.Setting);
        }
        /// <summary>
        /// Selects the booking model list stored under BOOKINGMODELLIST_GROUPCODE, which
        /// SaveEnterprise saves from the item's ID.
        /// </summary>
        private void setCboBookingmodellistIndex()
        {
            OpusSetting setting = new OpusSetting();
            frmEnterprise.cboBookingModellist.SelectedValue = setting.GetSetting(BOOKINGMODELLIST_GROUPCODE, 1, SettingType.Setting);
        }

        /// <summary>
        /// Selects the internet booking model list stored under BOOKINGMODELLISTINTERNET_GROUPCODE.
        /// </summary>
        private void setCboBookingmodellistInternetIndex()
        {
            OpusSetting setting = new OpusSetting();
            frmEnterprise.cboBookingmodellistInternet.SelectedValue = setting.GetSetting(BOOKINGMODELLISTINTERNET_GROUPCODE, 1, SettingType.Setting);
        }

        /// <summary>
        /// Selects the preblock model list stored under PREBLOCKMODELLIST_GROUPCODE.
        /// </summary>
        private void setCboPreblockmodellistIndex()
        {
            OpusSetting setting = new OpusSetting();
            frmEnterprise.cboPreblockmodellist.SelectedValue = setting.GetSetting(PREBLOCKMODELLIST_GROUPCODE, 1, SettingType.Setting);
        }

        /// <summary>
        /// Shared handler for the form's combo boxes. A selection change counts as an edit only
        /// outside setup.
        /// </summary>
        public void cbo_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!loadingData)
                dirty = true;
        }

        /// <summary>
        /// Replaces _dsActor with the service's DataSet for this ID, then rebinds so the bindings
        /// follow the new set. Derived classes may override this.
        /// </summary>
        protected internal virtual void GetEnterpriseByID(Int32 actorID)
        {
            this._dsActor = OpusGlobal.Instance().MainWebService.GetEnterpriseByID(actorID);
            RebindDataSets();
        }

        /// <summary>
        /// Save button path: nothing is sent unless ValidateData passes, and ValidateData has
        /// already shown the warning when it fails.
        /// </summary>
        public void SaveEnterprise(Object sender, EventArgs e)
        {
            if (ValidateData())
                SaveEnterprise();
        }

        /// <summary>
        /// Outside Finland the auto-generate amount must not be negative. TryParse leaves 0 when
        /// the text does not parse, so "-5" is rejected but "abc" or an empty box passes as 0.
        /// </summary>
        private bool ValidateData()
        {
            if (OpusGlobal.Instance().App.Country != OpusCountry.Finland)
            {
                double autoGenAmount;
                double.TryParse(this.frmEnterprise.txtAutogenAmount.Text, out autoGenAmount);
                if (autoGenAmount < 0)
                {
                    UserMessage.ShowWarning(Properties.Resources.frmBusiness_AutogenHygienMustBePositive);
                    return false;
                }
            }

            // A checked payment reject needs a date before saving.
            if(frmEnterprise.chkPaymentReject.Checked && frmEnterprise.dtpPaymentRejectDate.Value == null)
            {
                UserMessage.ShowWarning(Properties.Resources.frmBusiness_PaymentRejectDateRequired);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Saves the row changes first, then the combo selections as settings. dirty is cleared
        /// only at the end, so an exception caught by HandleError leaves it set, and OKToContinue
        /// depends on that.
        /// </summary>
        private void SaveEnterprise()
        {
            try
            {
                OpusGlobal global = OpusGlobal.Instance();
                // Pushes values still held in bound controls into the row, so GetChanges sees
                // them.
                EndCurrentUpdate();
                // GetChanges returns null when nothing changed. The service call is then skipped,
                // but the settings below are still saved.
                DataSet changes = _dsActor.GetChanges();
                if (changes != null)
                {
                    // Deletes are recorded before the call, because changes is then replaced by
                    // the service's reply.
                    bool deletedData = changes.HasChanges(DataRowState.Deleted);
                    changes = global.MainWebService.SaveEnterpriseDynamic((changes));
                    if (changes != null)
                    {
                        DataTable dt;
                        dt = dsActor.Tables["Enterprise"];
                        DataRow[] recs;
                        // Local Added rows are removed before the merge, so the server's copy of a
                        // new record, with its assigned ActorID, does not sit beside the unsaved
                        // local row.
                        recs = dt.Select("", "", DataViewRowState.Added);
                        foreach (DataRow rec in recs)
                        {
                            dt.Rows.Remove(rec);
                        }
                        if (changes != null)
                            _dsActor.Merge(changes, false);
                        _dsActor.AcceptChanges();

                        // Read after the merge, so a new record supplies its server-assigned ID to
                        // the global refreshes.
                        Int32 actorID = (Int32)((DataRowView)bmActor.Current)["ActorID"];
                        global.RefreshActiveEnterprise(this, actorID);
                        global.RefreshEnterprises(this);
                        global.RefreshActiveBusiness(this, global.ActiveBusiness.ActorID);
                        global.RefreshBusinesses(this);
                    }
                    else
                        if (deletedData)
                        UserMessage.ShowWarning(frmEnterprise, "Could not delete the organization, it seems to be in use!\nCheck if any business is connected to this organization.");
                }

                OpusSetting setting = new OpusSetting();

                // Each setting below is written only when its combo has a selection, under the
                // current ActorID. The treatment list stores the item's GUID, the booking and
                // preblock lists store its ID, and the price list stores SelectedValue, which is
                // PriceListGUID.
                if (frmEnterprise.cboTreatmentlist.SelectedItem != null)
                {
                    CboItemOpus item = (CboItemOpus)frmEnterprise.cboTreatmentlist.SelectedItem;
                    setting.SaveSetting(TREATMENTLIST_GROUPCODE, 1, getCurrentActorID(), SettingType.Setting, item.GUID.ToString());
                }

                if (frmEnterprise.cboBookingModellist.SelectedItem != null)
                {
                    CboItemOpus item = (CboItemOpus)frmEnterprise.cboBookingModellist.SelectedItem;
                    setting.SaveSetting(BOOKINGMODELLIST_GROUPCODE, 1, getCurrentActorID(), SettingType.Setting, item.ID.ToString());
                }
                if (frmEnterprise.cboBookingmodellistInternet.SelectedItem != null)
                {
                    CboItemOpus item = (CboItemOpus)frmEnterprise.cboBookingmodellistInternet.SelectedItem;
                    setting.SaveSetting(BOOKINGMODELLISTINTERNET_GROUPCODE, 1, getCurrentActorID(), SettingType.Setting, item.ID.ToString());
                }
                if (frmEnterprise.cboPreblockmodellist.SelectedItem != null)
                {
                    CboItemOpus item = (CboItemOpus)frmEnterprise.cboPreblockmodellist.SelectedItem;
                    setting.SaveSetting(PREBLOCKMODELLIST_GROUPCODE, 1, getCurrentActorID(), SettingType.Setting, item.ID.ToString());
                }

                if (frmEnterprise.cboPricelist.SelectedValue != null)
                {
                    setting.SaveSetting(PRICELIST_GROUPCODE, 1, getCurrentActorID(), SettingType.Setting,frmEnterprise.cboPricelist.SelectedValue.ToString());
                }

                dirty = false;
                RebindDataSets();
            }
            catch (Exception e)
            {
                HandleError(e);
            }
        }

        /// <summary>
        /// Sets up every binding and list source once per dataset. In the calls that pass a null
        /// value, formatting is on, the row is updated when the control validates, and the given
        /// value (0, or DBNull.Value for the reject date) is put in the control when the column is
        /// DBNull.
        /// </summary>
        private void BindEnterpriseObjects()
        {
            // Bind the textboxes
            frmEnterprise.txtRegisteredOffice.DataBindings.Add("Text", dsActor, tableName + ".RegisteredOffice");
            frmEnterprise.txtReminderFee.DataBindings.Add("Text", dsActor, tableName + ".ReminderFee");
            frmEnterprise.txtDaysToDue.DataBindings.Add("Text", dsActor, tableName + ".DaysToDue");
            frmEnterprise.txtDaysDueToReminder1.DataBindings.Add("Text", dsActor, tableName + ".DaysDueToReminder1");
            frmEnterprise.txtDaysDueToReminder2.DataBindings.Add("Text", dsActor, tableName + ".DaysDueToReminder2");
            frmEnterprise.txtDaysToDeptRecovery.DataBindings.Add("Text", dsActor, tableName + ".DaysToDeptRecovery");
            frmEnterprise.txtMinInterestFee.DataBindings.Add("Text", dsActor, tableName + ".MinInterestFee");
            frmEnterprise.txtDaysBeforeInterest.DataBindings.Add("Text", dsActor, tableName + ".DaysBeforeInterest");
            frmEnterprise.txtDeptRecoveryFee.DataBindings.Add("Text", dsActor, tableName + ".DeptRecoveryFee");
            frmEnterprise.txtInvoiceFee.DataBindings.Add("Text", dsActor, tableName + ".InvoiceFee");
            frmEnterprise.txtInterestRate.DataBindings.Add("Text", dsActor, tableName + ".InterestRate");
            frmEnterprise.txtDaysReminder.DataBindings.Add("Text", dsActor, tableName + ".DaysReminder");
            frmEnterprise.txtReminderFee2.DataBindings.Add("Text", dsActor, tableName + ".ReminderFee2");
            frmEnterprise.txtMinLoss.DataBindings.Add("Text", dsActor, tableName + ".MinLoss");
            frmEnterprise.chkInvoiceAdminfee.DataBindings.Add("Checked", dsActor, tableName + ".AdmFee", true, DataSourceUpdateMode.OnValidation, 0);

            frmEnterprise.txtAbsenteeFee.DataBindings.Add("Text", dsActor, tableName + ".AbsenteeFee");
            frmEnterprise.chkUseAdminFee.DataBindings.Add("Checked", dsActor, tableName + ".UseAdminFee", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.txtStandardAdminFee.DataBindings.Add("Text", dsActor, tableName + ".StandardAdminFee");

            // Bound to the table from getDSPriceList. A null table leaves the price list empty.
            frmEnterprise.cboPricelist.DataSource = getDSPriceList();
            frmEnterprise.cboPricelist.DisplayMember = "Name";
            frmEnterprise.cboPricelist.ValueMember = "PriceListGUID";

            frmEnterprise.chkAutogenHygien.DataBindings.Add("Checked", _dsActor, tableName + ".AutogenHygien", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.txtAutogenAmount.DataBindings.Add("Text", _dsActor, tableName + ".AutogenAmount", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.txtAutogenProductNo.DataBindings.Add("Text", _dsActor, tableName + ".AutogenProductNo", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.chkPaymentReject.DataBindings.Add("Checked", _dsActor, tableName + ".PaymentReject", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.dtpPaymentRejectDate.DataBindings.Add("Value", _dsActor, tableName + ".PaymentRejectDate", true, DataSourceUpdateMode.OnValidation, DBNull.Value);
            // The reject date cannot be in the future. The limit is fixed when binding runs and
            // does not move while the form stays open.
            frmEnterprise.dtpPaymentRejectDate.MaxDate = DateTime.Now;

            // The treatment, booking, internet booking and preblock lists are all loaded for the
            // current ActorID, which is -1 for a row without an ID.
            LoadComboBox.LoadCboTreatmentList(frmEnterprise.cboTreatmentlist, TreatmentListSelection.Enterprise, getCurrentActorID());

            LoadComboBox.LoadCboBookingList(frmEnterprise.cboBookingModellist, BookingmodelListSelection.Enterprise, getCurrentActorID(), true);
            LoadComboBox.LoadCboBookingListInternet(frmEnterprise.cboBookingmodellistInternet, BookingmodelListSelection.Enterprise, getCurrentActorID(), true);
            LoadComboBox.LoadCboPreblock(frmEnterprise.cboPreblockmodellist, PreblockmodelListSelection.Enterprise, getCurrentActorID(), true);

            SetBookingListDefaults();

            frmEnterprise.txtCostCenter.DataBindings.Add("Text", dsActor, tableName + ".CostCenter");
            // Setting the export combos' DataSource raises their change events.
            // cboExpotFileType_IndexChanged and cboExportStatus_IndexChanged would otherwise write
            // those interim values into the row.
            loadingData = true;
            frmEnterprise.txtExportFilePath.DataBindings.Add("Text", _dsActor, tableName + ".ExportFilePath", true);
            frmEnterprise.cboExportFileType.DataSource = Facade.Economy.InvoiceExport.GetAllExportFormats();
            frmEnterprise.cboExportFileType.ValueMember = "ID";
            frmEnterprise.cboExportFileType.DisplayMember = "DisplayName";

            // Before a format is selected SelectedValue may be null, so GALBEMEX decides the first
            // status list; PopulateInvoiceExportStatus replaces it once the saved type is set.
            ExportFormatEnum selectedformat = (ExportFormatEnum)(frmEnterprise.cboExportFileType.SelectedValue ?? ExportFormatEnum.OPUS_DEFAULT);
            frmEnterprise.cboExportStatus.DataSource = Facade.Economy.InvoiceExport.GetAllStatusFormats(selectedformat);
            frmEnterprise.cboExportStatus.ValueMember = "ID";
            frmEnterprise.cboExportStatus.DisplayMember = "DisplayName";
            frmEnterprise.dtpExportInvoiceDate.DataBindings.Add("Value", _dsActor, tableName + ".ExportInvoiceDate", true, DataSourceUpdateMode.OnValidation, 0);
            frmEnterprise.chkRollbackFeesForCredicare.DataBindings.Add("Checked", _dsActor, tableName + ".RollbackFeesForCredicare", true, DataSourceUpdateMode.OnValidation, 0);
            loadingData = false;
        }

        /// <summary>
        /// Picks the first item in each list with no selection. This needs each list to hold at
        /// least one item, because setting index 0 on an empty combo box throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        private void SetBookingListDefaults()
        {
            if (this.frmEnterprise.cboBookingModellist.SelectedIndex == -1)
                this.frmEnterprise.cboBookingModellist.SelectedIndex = 0;
            if (this.frmEnterprise.cboBookingmodellistInternet.SelectedIndex == -1)
                this.frmEnterprise.cboBookingmodellistInternet.SelectedIndex = 0;
            if (this.frmEnterprise.cboPreblockmodellist.SelectedIndex == -1)
                this.frmEnterprise.cboPreblockmodellist.SelectedIndex = 0;
        }

        /// <summary>
        /// When the row changes, the two check boxes are set as opposites from PatDealsWithDentInc.
        /// loadingData keeps their click handlers from writing back, and dirty is cleared because
        /// nothing was edited.
        /// </summary>
        protected override void Position_Changed(Object sender, EventArgs e)
        {
            base.Position_Changed(sender, e);
            if (bmActor.Position >= 0)
            {
                loadingData = true;
                DataRowView rowView = (DataRowView)bmActor.Current;
                frmEnterprise.chkPatDealsWithDentInc.Checked = Functions.NotDBNullBool(rowView["PatDealsWithDentInc"]);
                frmEnterprise.chkDirect.Checked = !Functions.NotDBNullBool(rowView["PatDealsWithDentInc"]);
                loadingData = false;
            }
            dirty = false;
        }

        /// <summary>
        /// Writes the check box state straight into the current row, bypassing binding validation.
        /// Nothing is written during loading or when no row is current.
        /// </summary>
        private void chkPatDealsWithDentInc_Click(object sender, EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;
                if (frmEnterprise.chkPatDealsWithDentInc.Checked)
                    rowView["PatDealsWithDentInc"] = true;
                else
                    rowView["PatDealsWithDentInc"] = false;
            }
        }
        private void chkPatDoNotDealWithHygInc_Click(object sender, EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;
                if (frmEnterprise.chkPatDoNotDealWithHygInc.Checked)
                    rowView["PatDoNotDealWithHygInc"] = true;
                else
                    rowView["PatDoNotDealWithHygInc"] = false;
            }
        }

        /// <summary>
        /// Sets UseAdminFee from the click at once, alongside the binding added in
        /// BindEnterpriseObjects.
        /// </summary>
        private void chkUseAdminFee_Click(object sender, EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;
                if (frmEnterprise.chkUseAdminFee.Checked)
                    rowView["UseAdminFee"] = true;
                else
                    rowView["UseAdminFee"] = false;
            }
        }

        /// <summary>
        /// Writes the reject flag into the row at once, so ValidateData and a save see it without
        /// waiting for validation.
        /// </summary>
        private void chkPaymentReject_Click(object sender, EventArgs e)
        {
            if(!loadingData && bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;
                rowView["PaymentReject"] = frmEnterprise.chkPaymentReject.Checked;
            }
        }

        /// <summary>
        /// A cleared date picker gives null, which is stored as DBNull so the column reads as
        /// empty.
        /// </summary>
        private void dtpPaymentRejectDate_ValueChanged(object sender, EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView rowView = (DataRowView)bmActor.Current;
                rowView["PaymentRejectDate"] = frmEnterprise.dtpPaymentRejectDate.Value ?? DBNull.Value;
            }
        }

        /// <summary>
        /// Fills only the columns that are DBNull with the EnterpriseHandler defaults, and keeps
        /// values already set. For example, a new row with DaysToDue DBNull gets
        /// entHdl.Data.DaysToDue, while a loaded row with 14 keeps 14.
        /// </summary>
        private void setEnterpriseDefaultValues()
        {
            OPUS.Global.EnterpriseHandler entHdl = new OPUS.Global.EnterpriseHandler();

            DataRowView rowView = (DataRowView)bmActor.Current;
            if (rowView == null)
                return;

            if (rowView["DaysToDue"] == DBNull.Value)
            {
                rowView["DaysToDue"] = entHdl.Data.DaysToDue;
            }
            if (rowView["DaysDueToReminder1"] == DBNull.Value)
            {
                rowView["DaysDueToReminder1"] = entHdl.Data.DaysDueToReminder1;
            }
            if (rowView["DaysDueToReminder2"] == DBNull.Value)
            {
                rowView["DaysDueToReminder2"] = entHdl.Data.DaysDueToReminder2;
            }
            if (rowView["DaysToDeptRecovery"] == DBNull.Value)
            {
                rowView["DaysToDeptRecovery"] = entHdl.Data.DaysToDeptRecovery;
            }
            if (rowView["DaysReminder"] == DBNull.Value)
            {
                rowView["DaysReminder"] = entHdl.Data.DaysReminder;
            }
            if (rowView["DaysBeforeInterest"] == DBNull.Value)
            {
                rowView["DaysBeforeInterest"] = entHdl.Data.DaysBeforeInterest;
            }
            if (rowView["InvoiceFee"] == DBNull.Value)
            {
                rowView["InvoiceFee"] = entHdl.Data.InvoiceFee;
            }
            if (rowView["ReminderFee"] == DBNull.Value)
            {
                rowView["ReminderFee"] = entHdl.Data.ReminderFee;
            }
            if (rowView["ReminderFee2"] == DBNull.Value)
            {
                rowView["ReminderFee2"] = entHdl.Data.ReminderFee2;
            }
            if (rowView["DeptRecoveryFee"] == DBNull.Value)
            {
                rowView["DeptRecoveryFee"] = entHdl.Data.DeptRecoveryFee;
            }
            if (rowView["MinInterestFee"] == DBNull.Value)
            {
                rowView["MinInterestFee"] = entHdl.Data.MinInterestFee;
            }

            if (rowView["AbsenteeFee"] == DBNull.Value)
            {
                rowView["AbsenteeFee"] = entHdl.Data.AbsenteeFee;
            }
            if (rowView["InterestRate"] == DBNull.Value)
            {
                rowView["InterestRate"] = entHdl.Data.InterestRate;
            }
            if (rowView["MinLoss"] == DBNull.Value)
            {
                rowView["MinLoss"] = entHdl.Data.MinLoss;
            }
            if (rowView["StandardAdminFee"] == DBNull.Value)
            {
                rowView["StandardAdminFee"] = entHdl.Data.StandardAdminFee;
            }
        }

        /// <summary>
        /// A DBNull column selects value 0. Otherwise the stored value is parsed as text, so a
        /// stored 2 becomes "2" and then 2, which must match an ID in the format list.
        /// </summary>
        private void setDefaultExportFileType()
        {
            if (((DataRowView)bmActor.Current)[( "ExportFileType")] == DBNull.Value)
            {
                frmEnterprise.cboExportFileType.SelectedValue = 0;
            }
            else
            {
                frmEnterprise.cboExportFileType.SelectedValue = int.Parse(((DataRowView)bmActor.Current)[("ExportFileType")].ToString());
            }
        }

        /// <summary>
        /// A DBNull status selects InvoiceStatusEnum.None. This mirrors
        /// cboExportStatus_IndexChanged, which stores None as DBNull, so the choice survives a save
        /// and a reload.
        /// </summary>
        private void SetSelectedExportStatus()
        {
            if (((DataRowView)bmActor.Current)[("ExportInvoiceStatus")] == DBNull.Value)
                frmEnterprise.cboExportStatus.SelectedValue = (int)InvoiceStatusEnum.None;
            else
                frmEnterprise.cboExportStatus.SelectedValue = int.Parse(((DataRowView)bmActor.Current)[("ExportInvoiceStatus")].ToString());
        }

        protected override void cmdSaveButton_Click(object sender, EventArgs e)
        {
            SaveEnterprise(sender, e);
        }

        /// <summary>
        /// The actor is deleted first, then the base click handler runs.
        /// </summary>
        protected override void cmdDeleteButton_Click(object sender, EventArgs e)
        {
            DeleteActor(sender, e);
            base.cmdDeleteButton_Click(sender, e);
        }

        /// <summary>
        /// A new record is started only when pending changes are saved or discarded. The base
        /// handler runs in every case, including Cancel.
        /// </summary>
        protected override void cmdNewButton_Click(object sender, EventArgs e)
        {
            try
            {
                if (OKToContinue() == DialogResult.OK)
                    AddNewEnterprise();
                base.cmdNewButton_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Closing is cancelled unless OKToContinue allows it, so unsaved edits need an answer
        /// first.
        /// </summary>
        protected override void frm_Closing(object sender, CancelEventArgs e)
        {
            if (OKToContinue() != DialogResult.OK)
                e.Cancel = true;
        }

        /// <summary>
        /// Returns OK when the caller may go on and Cancel when it must stop. With no edits, the
        /// result counts as No and returns OK without asking. Yes returns OK only if validation
        /// passes and SaveEnterprise completes; a failed validation or a save error gives Cancel.
        /// No discards and returns OK, and Cancel or any other answer returns Cancel.
        /// </summary>
        public override DialogResult OKToContinue()
        {
            // Edits still in a focused control are pushed into the row first, so HasChanges counts
            // them.
            EndCurrentUpdate();

            DialogResult result = DialogResult.None;
            if (dirty || dsActor.HasChanges())
            {
                result = UserMessage.ShowWarningQuestionCancel(Resources.ResText_SaveChangesQuestion);
            }
            else
                result = System.Windows.Forms.DialogResult.No;

            switch (result)
            {
                case DialogResult.Yes:
                    if (ValidateData())
                    {
                        // SaveEnterprise clears dirty only when the whole save completes.
                        dirty = true;
                        SaveEnterprise();
                        if (!dirty)
                            return DialogResult.OK;
                    }

                    return System.Windows.Forms.DialogResult.Cancel;
                case DialogResult.No:
                    return DialogResult.OK;
                case DialogResult.Cancel:
                    return DialogResult.Cancel;
                default:
                    return System.Windows.Forms.DialogResult.Cancel;
            }
        }
        #endregion

        #region Vis,debet,kred
        /// <summary>
        /// Reads the radio button's text from index 7 onward. Only "0" to "3" set a status, for
        /// example exactly "2" sets AapneControl. Other text leaves the row as it was, and text
        /// shorter than 7 characters throws, which HandleError reports.
        /// </summary>
        public void optExportInvoiceStatus_Click(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    OpusRadioButton radioButton = sender as OpusRadioButton;
                    string s = radioButton.Text.Substring(7);
                    switch (s)
                    {
                        case "0":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = InvoiceStatusEnum.AlleControl;
                            break;
                        case "1":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = InvoiceStatusEnum.LukkedeControl;
                            break;
                        case "2":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = InvoiceStatusEnum.AapneControl;
                            break;
                        case "3":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = InvoiceStatusEnum.After;
                            break;
                    }
                }
                catch (Exception ex)
                {
                    HandleError(ex);
                }
            }
        }

        private void setOptExportInvoiceStatus()
        {
            InvoiceStatusEnum ExportInvoiceStatus = InvoiceStatusEnum.None;

            try
            {
                if (bmActor.Position < 0)
                    return;
                if (((DataRowView)bmActor.Current)[("ExportInvoiceStatus")] != DBNull.Value)
                {
                    ExportInvoiceStatus = (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum), int.Parse(((DataRowView)bmActor.Current)[("ExportInvoiceStatus")].ToString()));

                    switch (ExportInvoiceStatus)
                    {
                        case InvoiceStatusEnum.AlleControl: { break; }
                        case InvoiceStatusEnum.LukkedeControl: { break; }
                        case InvoiceStatusEnum.AapneControl: { break; }
                        case InvoiceStatusEnum.After: { break; }
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Stores the chosen format in the row, reloads the status list for that format, then
        /// selects the row's status again. Any exception, for example a null sender after the
        /// as-cast, is swallowed and leaves the row as far as it got.
        /// </summary>
        public void cboExpotFileType_IndexChanged(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    OpusComboBox cb = sender as OpusComboBox;
                    ((DataRowView)bmActor.Current).Row["ExportFileType"] = cb.SelectedValue;
                    PopulateInvoiceExportStatus();
                    SetSelectedExportStatus();
                }
                catch { }
            }
        }

        /// <summary>
        /// InvoiceStatusEnum.None is stored as DBNull and any other status as its value; then the
        /// invoice date picker is shown or hidden for the new status. A null SelectedValue makes
        /// the int cast throw, and that is swallowed.
        /// </summary>
        public void cboExportStatus_IndexChanged(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    OpusComboBox cb = sender as OpusComboBox;
                    ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = (int)cb.SelectedValue == (int)InvoiceStatusEnum.None ? DBNull.Value : cb.SelectedValue;
                    ShowDtpExportInvoiceDate();
                }
                catch { }
            }
        }
        #endregion
        /// <summary>
        /// The export group is visible only with AdvancedSettings access on
        /// EkstraInstillingerOrganisation. When it is shown, the export-for-all-businesses box
        /// starts checked.
        /// </summary>
        private void setEnterpriseExportPermission()
        {
            if (OpusGlobal.Instance().App.Permission.HasAccess(Entity.EkstraInstillingerOrganisation, Permission.AdvancedSettings))
            {
                this.frmEnterprise.grpExport.Visible = true;
                this.frmEnterprise.chkExportInvoicesForAllBussines.Checked = true;
            }
            else
            {
                this.frmEnterprise.grpExport.Visible = false;
            }
        }

        /// <summary>
        /// The export invoice date is shown only when the status is LøbendeOgKommende. No selection
        /// hides it.
        /// </summary>
        private void ShowDtpExportInvoiceDate()
        {
            var showDate = false;
            if (this.frmEnterprise.cboExportStatus.SelectedValue != null)
                showDate = ((int)this.frmEnterprise.cboExportStatus.SelectedValue == (int)InvoiceStatusEnum.LøbendeOgKommende);
            this.frmEnterprise.dtpExportInvoiceDate.Visible = showDate;
        }

        /// <summary>
        /// Without a selected file type, the status list keeps its current source, such as the
        /// OPUS_DEFAULT list set in BindEnterpriseObjects.
        /// </summary>
        private void PopulateInvoiceExportStatus()
        {
            if (this.frmEnterprise.cboExportFileType.SelectedValue != null)
                this.frmEnterprise.cboExportStatus.DataSource = Facade.Economy.InvoiceExport.GetAllStatusFormats((ExportFormatEnum)this.frmEnterprise.cboExportFileType.SelectedValue);
        }
    }
}

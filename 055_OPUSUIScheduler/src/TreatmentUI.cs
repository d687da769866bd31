/*
 * Runs a modal dialog where the user picks a price for one treatment. The constructor stores the
 * treatment, creates the form and wires its events. It then loads the price lists that the dental
 * web service returns for the active orthodontist into the price-list combo. Choosing a price list
 * fills the surface combo, and choosing a surface shows that surface's four rates. Both handlers
 * end in SetPrice, which copies the rate of the checked option into the amount box. OK writes that
 * amount to the treatment's Price and passes the treatment to UIScheduler before closing.
 */
#region Using Directives

using System;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Global;

#endregion

namespace OPUS.UI.Scheduler
{
    class TreatmentUI : BaseUI
    {
        #region variables
        private UIScheduler _objUI = null;
        private frmTreatment _frmTreatment;
        /// <summary>
        /// Set to true only while IniPriceList binds the combo. Binding a data source raises
        /// selection changes, and the two combo handlers do nothing while this is set.
        /// </summary>
        private bool _loadingData;
        /// <summary>
        /// The price-list selection is bound to this DataSet's PriceList table, and the handlers
        /// read its related Price rows.
        /// </summary>
        private DataSet _dsPriceList;
        private DataRow _drPriceList;
        private Treatment _treatment;
        #endregion

        #region constructors
        protected TreatmentUI()
        {
            // Blocked default constructor
        }

        public TreatmentUI(UIScheduler objUI, Treatment treatment)
        {
            // Save variables
            _treatment = treatment;
            _objUI = objUI;
            // Assigning through the property stores the form in the base class's frm field. This
            // must happen before InitializeComponent, which wires the form's events.
            frmTreatment = new frmTreatment();
            // Do data binding for the form
            InitializeComponent();
        }
        #endregion

        #region properties

        protected internal UIScheduler objUI
        {
            get { return _objUI; }
            set { _objUI = value; }
        }

        /// <summary>
        /// Hides the base member and casts the base frm field to frmTreatment each time it is read.
        /// </summary>
        protected internal new frmTreatment frmTreatment
        {
            get
            {
                return (frmTreatment)frm;
            }
            set
            {
                frm = value;
            }
        }
        #endregion

        /// <summary>
        /// ShowDialog blocks until the form closes, so when this returns, OK has either reported
        /// the treatment or the dialog was cancelled.
        /// </summary>
        public void Display(System.Windows.Forms.Form owner)
		{
            // Display and wait
            frmTreatment.ShowDialog(owner);
        }

        public void Dispose()
        {
            frmTreatment.Dispose();
        }

        private void InitializeComponent()
        {

            // Register event handlers
            frmTreatment.Cancel_Click += new EventHandler(cmdCancel_Click);
            frmTreatment.OK_Click += new EventHandler(cmdOK_Click);
            frmTreatment.PriceList_SelectedIndexChanged += new EventHandler(cboPriceList_SelectedIndexChanged);
            frmTreatment.Surface_SelectedIndexChanged += new EventHandler(cboSurface_SelectedIndexChanged);
            frmTreatment.Rate_Click += new EventHandler(SetPrice);

            frmTreatment.lblTreatment.Text = _treatment.PrintoutText;
            _loadingData = true;

            // Fill Price lists

            IniPriceList();
            _loadingData = false;
            frmTreatment.cboPriceList.SelectedIndex = -1;
            frmTreatment.cboPriceList.SelectedIndex = 0;

        }

        // cancel-event, closes the window
        public void cmdCancel_Click(object sender, EventArgs e)
        {
            // All done

            frmTreatment.Close();
        }



        public void cmdOK_Click(object sender, EventArgs e)
        {
            // An empty amount is stored as 0. The amount is parsed with the current culture; text
            // that is not a number is reported and the dialog stays open.
            decimal amount;
            if (frmTreatment.txtAmount.Text != "")
            {
                if (!decimal.TryParse(frmTreatment.txtAmount.Text, out amount))
                {
                    UserMessage.ShowWarning(frmTreatment, OPUS.UI.General.Properties.Resources.ErrorProvider_resNotValidNumericValue);
                    return;
                }
                _treatment.Price = amount;
            }
            else
                _treatment.Price = 0;
            // The treatment is reported only here. Cancel closes the form without telling objUI.
            objUI.TreatmentPriceIsSelected(sender, new OpusTreatmentPriceEventArgs(_treatment));
            frmTreatment.Close();
        }

        private void IniPriceList()
        {
            _dsPriceList = OpusGlobal.Instance().DentalWebService.GetTreatmentSchedularPriceList(OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist);
            // ValueMember makes SelectedValue the list's GUID, which the handlers put into their
            // Select filters.
            frmTreatment.cboPriceList.DataSource = _dsPriceList.Tables["PriceList"];
            frmTreatment.cboPriceList.DisplayMember = "Name";
            frmTreatment.cboPriceList.ValueMember = "PriceListGUID";
        }

        public void cboPriceList_SelectedIndexChanged(object sender, EventArgs e)//by mouse or by the rest of the program
        {
            if (!_loadingData)//this opens when _loadingData is false
            {
                // Remembers the current surface so the same surface stays selected when the new
                // list also prices it. Example: previous is 3 and the new rows give 1, 3, 5. Add
                // returns 0, 1, 2, so selected becomes 1. If 3 is missing, selected stays 0, the
                // first surface.
                byte previous = 0;
                if (frmTreatment.cboSurface.Items.Count != 0)
                {
                    // Items hold surfaceIndex column values, so this unboxing cast needs that
                    // column to store bytes.
                    previous = (byte)frmTreatment.cboSurface.SelectedItem;//sets all on 0 except is cboSurface.Count != 0
                }
                frmTreatment.cboSurface.Items.Clear();
                frmTreatment.lblLow.Text = "";
                frmTreatment.lblMiddle.Text = "";
                frmTreatment.lblHigh.Text = "";
                frmTreatment.lblOwn.Text = "";
                DataRowView drPriceList = (DataRowView)frmTreatment.cboPriceList.SelectedItem;
                if (drPriceList != null)
                {
                   // Table returns the whole Price table, not only this list's child rows, which
                   // is why the filter below also tests PriceList_GUID.
                   DataTable dtPrice = drPriceList.CreateChildView("Price").Table;//datatable: all Prices that are related to drPricelist on primary key(priceListGUID)
                   DataRow[] rows = dtPrice.Select("TreatmentGUID = '" + _treatment.TreatmentGUID + "' AND PriceList_GUID = '" + frmTreatment.cboPriceList.SelectedValue.ToString() + "'");//choose all rows from all prices where the TreatmentGUID and PriceListGUID match
                    if (rows.Length != 0)
                    {
                        int selected = 0;
                        int selectedCount = 0;
                        foreach (DataRow dr in rows)
                        {
                            selectedCount = frmTreatment.cboSurface.Items.Add(dr["surfaceIndex"]);
                            if (previous == (byte)dr["surfaceIndex"])
                            {
                                selected = selectedCount;//makes an int of the surface an the place where the surface's are equiped
                            }
                        }
                        if (frmTreatment.cboSurface.Items.Count != 0)
                        {
                            // Setting the index raises cboSurface_SelectedIndexChanged, which
                            // shows the rates for that surface.
                            frmTreatment.cboSurface.SelectedIndex = selected;//if the items add by the datatable isn't equipped to zero it gives a SelectedIndex to SelectedIndex variable, otherwise nothing will be selected
                        }
                    }
                }
                // Runs even when no rows matched, so the amount then follows the cleared labels.
                SetPrice(null, new EventArgs());
            }
        }

        public void cboSurface_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                frmTreatment.lblLow.Text = "";
                frmTreatment.lblMiddle.Text = "";
                frmTreatment.lblHigh.Text = "";
                frmTreatment.lblOwn.Text = "";
                DataRowView drPriceList = (DataRowView)frmTreatment.cboPriceList.SelectedItem;
                if (drPriceList != null)
                {
                    // The GUIDs are quoted as strings in the filter expression, while SurfaceIndex
                    // is compared as a number.
                    DataRow[] rows = drPriceList.CreateChildView("Price").Table.Select("TreatmentGUID = '" + _treatment.TreatmentGUID + "' AND PriceList_GUID = '" + frmTreatment.cboPriceList.SelectedValue.ToString() + "' AND SurfaceIndex = " + ((byte)frmTreatment.cboSurface.SelectedItem).ToString());
                    if (rows.Length != 0)
                    {
                        // Only the first matching row is used if several share the treatment, list
                        // and surface.
                        DataRow dr = rows[0];
                        // A missing rate is shown as "0", so the amount box never receives an
                        // empty label from a matched row.
                        if (dr["Rate1"] != DBNull.Value)
                        {
                            frmTreatment.lblLow.Text = dr["Rate1"].ToString();
                        }
                        else
                        {
                            frmTreatment.lblLow.Text = "0";
                        }
                        if (dr["Rate2"] != DBNull.Value)
                        {
                            frmTreatment.lblMiddle.Text = dr["Rate2"].ToString();
                        }
                        else
                        {
                            frmTreatment.lblMiddle.Text = "0";
                        }
                        if (dr["Rate3"] != DBNull.Value)
                        {
                            frmTreatment.lblHigh.Text = dr["Rate3"].ToString();
                        }
                        else
                        {
                            frmTreatment.lblHigh.Text = "0";
                        }
                        if (dr["Rate4"] != DBNull.Value)
                        {
                            frmTreatment.lblOwn.Text = dr["Rate4"].ToString();
                        }
                        else
                        {
                            frmTreatment.lblOwn.Text = "0";
                        }
                    }
                }
                SetPrice(null, new EventArgs());
            }
        }

        /// <summary>
        /// Also runs when a rate option is clicked. The checks run in order, so if several options
        /// are checked the last one wins. The time option always gives 0. With nothing checked, the
        /// middle option is checked and its rate is used.
        /// </summary>
        private void SetPrice(object sender, EventArgs e)
        {
            bool chosen = false;
            if (frmTreatment.optLow.Checked)
            {
                chosen = true;
                frmTreatment.txtAmount.Text = frmTreatment.lblLow.Text;
            }
            if (frmTreatment.optMiddle.Checked)
            {
                chosen = true;
                frmTreatment.txtAmount.Text = frmTreatment.lblMiddle.Text;
            }
            if (frmTreatment.optHigh.Checked)
            {
                chosen = true;
                frmTreatment.txtAmount.Text = frmTreatment.lblHigh.Text;
            }
            if (frmTreatment.optOwn.Checked)
            {
                chosen = true;
                frmTreatment.txtAmount.Text = frmTreatment.lblOwn.Text;
            }
            if (frmTreatment.optTime.Checked)
            {
                chosen = true;
                frmTreatment.txtAmount.Text = "0";
            }
            if (!chosen)
            {
                frmTreatment.optMiddle.Checked = true;
                frmTreatment.txtAmount.Text = frmTreatment.lblMiddle.Text;
            }
        }
    }
}

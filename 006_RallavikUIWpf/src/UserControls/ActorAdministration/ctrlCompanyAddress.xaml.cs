/*
 * Shows an address in four text boxes plus an "address differs" checkbox, moves it between the
 * form and a DataRow, and fills in the city by postal-code lookup. The constructor sets the
 * captions from resources, then collects the text boxes that FormHasValue scans. LoadData,
 * FillData and ClearData all work on the columns Address1, Address2, City, PostalCode and
 * AddressDiffer. When the postal code field loses focus, the control asks the main web service for
 * the postal register entry, keeps the returned DataSet in _dsAddress, and copies the code and
 * place name back into the form.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using OPUS.Global;

namespace Rallavik.UI.Wpf.UserControls.ActorAdministration
{
    /// <summary>
    /// Interaction logic for ctrlCompanyAddress.xaml
    /// </summary>
    public partial class ctrlCompanyAddress : UserControl
    {

        #region Local variables
        /// <summary>
        /// Holds the DataSet from the latest postal lookup, or null. It is protected so an override
        /// of SetFullAddressInfo can read it.
        /// </summary>
        protected DataSet _dsAddress;
        /// <summary>
        /// The four text boxes that FormHasValue checks; the checkbox is left out, so a ticked box
        /// alone does not count as content.
        /// </summary>
        List<TextBox> textboxlist;
        #endregion

        #region Constructor

        public ctrlCompanyAddress()
        {
            InitializeComponent();
            Translate();
            // Must run after InitializeComponent, because the named text boxes only exist once the
            // XAML has been loaded.
            ListTextboxes();
        }

        #endregion

        #region Private

        private void ListTextboxes()
        {
            textboxlist = new List<TextBox>();
            textboxlist.Add(txtAddress1);
            textboxlist.Add(txtAddress2);
            textboxlist.Add(txtCity);
            textboxlist.Add(txtPostalCode);
        }

        #endregion

        #region Form Events

        /// <summary>
        /// Fires on every focus loss, even if the code did not change, so the service may be called
        /// again for the same value.
        /// </summary>
        private void txtPostalCode_LostFocus(object sender, RoutedEventArgs e)
        {
            SetFullAddressInfo();
        }

        protected virtual void SetFullAddressInfo()
        {
            int temp;
            // The trimmed text must parse as an Int32. For example, " 0150 " passes, while "01 50"
            // or "" returns before any lookup.
            bool result = Int32.TryParse(txtPostalCode.Text.Trim(), out temp);

            if (txtPostalCode.Text.Trim() == "" || !result)
                return;

            try
            {
                // The lookup runs only while the checkbox is unchecked. A null IsChecked makes
                // .Value throw, and the catch below reports it.
                if ((!cbAddressDiffer.IsChecked).Value)
                {
                    _dsAddress = null;
                    // NumberStyles.Number allows surrounding spaces, so the untrimmed text parses
                    // the same way; leading zeros are lost, so "0150" is sent as 150.
                    _dsAddress = OpusGlobal.Instance().MainWebService.GetAddressPostalInfo(
                                                                       Int32.Parse(txtPostalCode.Text, NumberStyles.Number));
                    if (_dsAddress != null)
                    {
                        // Only the first register row is used. An empty table clears the city, and
                        // a null DataSet leaves both fields as they were.
                        if (_dsAddress.Tables["PostalRegister"].Rows.Count > 0)
                        {
                            DataRow dr = _dsAddress.Tables["PostalRegister"].Rows[0];
                            // The typed code is overwritten with the register's own value, so the
                            // field shows the code in the form the register stores it.
                            if (dr["Postnr"] != DBNull.Value)
                                txtPostalCode.Text = dr["Postnr"].ToString();
                            if (dr["Poststedsnavn"] != DBNull.Value)
                                txtCity.Text = dr["Poststedsnavn"].ToString();
                        }
                        else
                            txtCity.Text = "";
                    }
                }
                // This runs whether or not a lookup happened, so a city typed by hand is
                // upper-cased too.
                txtCity.Text = txtCity.Text.ToUpper();
            }
            catch (Exception ex)
            {
                // Any failure, including a missing "PostalRegister" table, ends here with a
                // message box. Fields already set before the failure keep their new values.
                MessageBox.Show("Exception SetFullAddressInfo: " + ex.Message);
            }
        }
        #endregion

        #region Private

        void Translate()
        {
            lblAddress1.Content = Properties.Resources.frmCustomer_lblAddress1;
            lblAddress2.Content = Properties.Resources.frmCustomer_lblAddress2;
            lblCity.Content = Properties.Resources.frmCustomer_lblCity;
            lblPostalCode.Content = Properties.Resources.frmCustomer_lblPostalCode;
            cbAddressDiffer.Content = Properties.Resources.frmCustomer_cbAddressDiffer;
        }

        #endregion

        #region Internal
        /// <summary>
        /// A DBNull column gives an empty box or an unchecked box. Any other value is cast
        /// directly, so the columns must hold string and bool.
        /// </summary>
        internal void LoadData(DataRow row)
        {
            if (CheckIfDBNull(row["Address1"]))
                txtAddress1.Text = "";
            else
                txtAddress1.Text = (string)row["Address1"];

            if (CheckIfDBNull(row["Address2"]))
                txtAddress2.Text = "";
            else
                txtAddress2.Text = (string)row["Address2"];

            if (CheckIfDBNull(row["City"]))
                txtCity.Text = "";
            else
                txtCity.Text = (string)row["City"];

            if (CheckIfDBNull(row["PostalCode"]))
                txtPostalCode.Text = "";
            else
                txtPostalCode.Text = (string)row["PostalCode"];

            if (CheckIfDBNull(row["AddressDiffer"]))
                cbAddressDiffer.IsChecked = false;
            else
                cbAddressDiffer.IsChecked = (bool)row["AddressDiffer"];
        }

        /// <summary>
        /// Matches only DBNull.Value; a plain C# null returns false.
        /// </summary>
        internal bool CheckIfDBNull(object o)
        {
            if (o == DBNull.Value) return true;

            return false;
        }

        internal void ClearData()
        {
            txtAddress1.Text = "";
            txtAddress2.Text = "";
            txtCity.Text = "";
            txtPostalCode.Text = "";
            cbAddressDiffer.IsChecked = false;
        }

        /// <summary>
        /// Writes into the row passed in and returns that same row. A null IsChecked on the
        /// checkbox would throw at .Value.
        /// </summary>
        internal DataRow FillData(DataRow row)
        {
            row["Address1"] = txtAddress1.Text;
            row["Address2"] = txtAddress2.Text;
            row["AddressDiffer"] = cbAddressDiffer.IsChecked.Value ? true : false;
            row["City"] = txtCity.Text;
            row["PostalCode"] = txtPostalCode.Text;
            return row;
        }

        //Kollar om formen har någon information i sig
        internal bool FormHasValue()
        {
            // True if any of the four boxes holds text; whitespace alone counts. The loop does not
            // stop at the first hit.
            bool hasValue = false;
            foreach (TextBox tb in textboxlist)
            {
                if (!string.IsNullOrEmpty(tb.Text))
                {
                    hasValue = true;
                }
            }
            return hasValue;
        }
        #endregion
    }
}

/*
 * Shows e-mail, fax, home, mobile and work phone, and an account number, with two radio buttons
 * that pick the account type. The pieces work with a DataRow in the same way as the other company
 * controls. The constructor sets the captions, then lists the text boxes that FormHasValue scans.
 * LoadData fills the text boxes from the row, FillData writes them and the account type back, and
 * ClearData empties them.
 */
using System.Collections.Generic;
using System.Data;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls.ActorAdministration
{
    /// <summary>
    /// Interaction logic for ctrlCompanyContactInformation.xaml
    /// </summary>
    public partial class ctrlCompanyContactInformation : UserControl
    {
        #region Local variables
        /// <summary>
        /// The six text boxes scanned by FormHasValue; the radio buttons are not part of it.
        /// </summary>
        private List<TextBox> textboxlist;
        #endregion

        #region Constructor

        public ctrlCompanyContactInformation()
        {
            InitializeComponent();
            Translate();
            ListTextboxes();
        }

        #endregion

        #region Private
        private void ListTextboxes()
        {
            textboxlist = new List<TextBox>();
            textboxlist.Add(txtEmail);
            textboxlist.Add(txtPhoneFax);
            textboxlist.Add(txtPhoneHome);
            textboxlist.Add(txtPhoneMobile);
            textboxlist.Add(txtPhoneWork);
            textboxlist.Add(txtAccountNumber);
        }
        private void Translate()
        {
            lblAccountNumber.Content = Properties.Resources.frmCustomer_lblAccountNumber;
            lblFax.Content = Properties.Resources.frmCustomer_lblFax;
            lblHomePhone.Content = Properties.Resources.frmCustomer_lblHomePhone;
            lblMobile.Content = Properties.Resources.frmCustomer_lblMobile;
            lblWorkPhone.Content = Properties.Resources.frmCustomer_lblWorkPhone;
            rbBank.Content = Properties.Resources.frmCustomer_rbBank;
            rbPost.Content = Properties.Resources.frmCustomer_rbPost;
        }
        #endregion

        #region Internal

        /// <summary>
        /// The 'as string' cast turns DBNull or a non-string value into null, which the TextBox
        /// shows as empty. The radio buttons are not set from the row.
        /// </summary>
        internal void LoadData(DataRow dataRow)
        {
            txtEmail.Text = dataRow["Email"] as string;
            txtPhoneFax.Text = dataRow["Fax"] as string;
            txtPhoneHome.Text = dataRow["Home"] as string;
            txtPhoneMobile.Text = dataRow["Mobile"] as string;
            txtPhoneWork.Text = dataRow["Work"] as string;
            txtAccountNumber.Text = dataRow["AccountNumber"] as string;
        }

        internal void ClearData()
        {
            txtEmail.Text = "";
            txtPhoneFax.Text = "";
            txtPhoneHome.Text = "";
            txtPhoneMobile.Text = "";
            txtPhoneWork.Text = "";
            txtAccountNumber.Text = "";
        }

        /// <summary>
        /// Returns the same row it was given, after writing into it.
        /// </summary>
        internal DataRow FillData(DataRow row)
        {
            row["AccountNumber"] = txtAccountNumber.Text;
            row["Email"] = txtEmail.Text;
            row["Fax"] = txtPhoneFax.Text;
            row["Home"] = txtPhoneHome.Text;
            row["Mobile"] = txtPhoneMobile.Text;
            row["Work"] = txtPhoneWork.Text;
            // Bank writes AccountType 2 and post writes 1. If neither is checked, the column keeps
            // its old value. A null IsChecked would throw at .Value.
            if (rbBank.IsChecked.Value)
            {
                row["AccountType"] = 2;
            }
            else if (rbPost.IsChecked.Value)
            {
                row["AccountType"] = 1;
            }
            return row;
        }

        //Kollar om formen har någon information i sig
        internal bool FormHasValue()
        {
            // True if any box holds text, whitespace included.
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

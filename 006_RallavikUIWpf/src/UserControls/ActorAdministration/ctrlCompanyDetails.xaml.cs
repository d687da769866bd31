/*
 * Shows company name, first and last name, initials, organization number and title, and copies
 * them to and from a DataRow. The constructor sets the label captions from resources and then
 * lists the six text boxes. FormHasValue reports whether any of those boxes holds text.
 * CompanyNameHasValue checks only the company name field.
 */
using System.Collections.Generic;
using System.Data;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls.ActorAdministration
{
    /// <summary>
    /// Interaction logic for ctrlCompanyDetails.xaml
    /// </summary>
    public partial class ctrlCompanyDetails : UserControl
    {
        #region Local variables
        /// <summary>
        /// The six text boxes checked by FormHasValue.
        /// </summary>
        private List<TextBox> textboxlist;
        #endregion

        #region Constructor

        public ctrlCompanyDetails()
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
            textboxlist.Add(txtCompanyName);
            textboxlist.Add(txtFirstName);
            textboxlist.Add(txtInitials);
            textboxlist.Add(txtLastName);
            textboxlist.Add(txtOrganizationNumber);
            textboxlist.Add(txtTitle);
        }

        void Translate()
        {
            lblFirstName.Content = Properties.Resources.frmCustomer_lblFirstName;
            lblInitials.Content = Properties.Resources.frmCustomer_lblInitials;
            lblLastName.Content = Properties.Resources.frmCustomer_lblLastName;
            lblCompanyName.Content = Properties.Resources.frmCustomer_lblCompanyName;
            lblOrganizationNumber.Content = Properties.Resources.frmCustomer_lblOrganizationNumber;
            lblTitle.Content = Properties.Resources.frmCustomer_lblTitle;
        }
        #endregion

        #region Internal

        /// <summary>
        /// Uses direct string casts with no DBNull check. A DBNull in any of these six columns
        /// throws InvalidCastException, and boxes set before that point keep their new values.
        /// </summary>
        internal void LoadData(DataRow row)
        {
            txtCompanyName.Text = (string)row["CompanyName"];
            txtFirstName.Text = (string)row["FirstName"];
            txtInitials.Text = (string)row["Initials"];
            txtLastName.Text = (string)row["LastName"];
            txtOrganizationNumber.Text = (string)row["OrgNo"];
            txtTitle.Text = (string)row["Title"];

        }

        internal void ClearData()
        {
            txtCompanyName.Text = "";
            txtFirstName.Text = "";
            txtInitials.Text = "";
            txtLastName.Text = "";
            txtOrganizationNumber.Text = "";
            txtTitle.Text = "";
        }

        /// <summary>
        /// Writes the text of every box into the row, including empty strings, and returns the same
        /// row instance.
        /// </summary>
        internal DataRow FillData(DataRow row)
        {
            row["CompanyName"] = txtCompanyName.Text;
            row["FirstName"] = txtFirstName.Text;
            row["Initials"] = txtInitials.Text;
            row["LastName"] = txtLastName.Text;
            row["OrgNo"] = txtOrganizationNumber.Text;
            row["Title"] = txtTitle.Text;
            return row;
        }

        //Kontrollerar om formen har någon information i sig
        internal bool FormHasValue()
        {
            // True if at least one box holds text, whitespace included; every box is checked.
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

        //Kontrollerar om användaren angett ett CompanyName
        internal bool CompanyNameHasValue()
        {
            // A name of only spaces counts as a value here.
            if (string.IsNullOrEmpty(txtCompanyName.Text))
            {
                return false;
            }
            return true;
        }
        #endregion
    }
}

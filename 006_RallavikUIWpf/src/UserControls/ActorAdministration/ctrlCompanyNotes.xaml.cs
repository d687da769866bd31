/*
 * Shows a single notes text box and copies it to and from the "Notes" column of a DataRow; it has
 * no caption translation.
 */
using System.Data;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls.ActorAdministration
{
    /// <summary>
    /// Interaction logic for ctrlCompanyNotes.xaml
    /// </summary>
    public partial class ctrlCompanyNotes : UserControl
    {
        #region Constructor
        public ctrlCompanyNotes()
        {
            InitializeComponent();
        }
        #endregion

        #region Internal
        internal DataRow FillData(DataRow row)
        {
            row["Notes"] = txtNotes.Text;
            return row;
        }

        internal void LoadData(DataRow row)
        {
            // DBNull or a non-string value becomes null, which the TextBox shows as empty.
            txtNotes.Text = row["Notes"] as string;
        }

        internal void ClearData()
        {
            txtNotes.Text = "";
        }
        #endregion
    }
}

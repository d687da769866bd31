/*
 * Dialog in which the active user picks which of their customer TBA services to send remittances
 * from. The constructor loads the services for the active business and employee. The combo is
 * filled only when there is more than one service, and SelectionRequired marks that case. When
 * SelectionRequired is false the caller can use GetSenderRow; otherwise btnConnectTo_Click stores
 * the chosen row in SelectedRow and closes with DialogResult true.
 */
using Rallavik.UI.Wpf.Base;
using System;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf.Properties;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Data.Main;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmRemittanceSender : Base.frmBase
    {
        #region Members

        private DataSet _ds;
        /// <summary>
        /// Set only by btnConnectTo_Click, after a service has been chosen.
        /// </summary>
        public DataRow SelectedRow;
        public bool SelectionRequired;

        #endregion

        public frmRemittanceSender()
        {
            this.InitializeComponent();
            Translate();
            FillCboServices();
        }

        private void FillCboServices()
        {
            OPUS.DataAccess.Main.TbaFetcher _fetcher = new OPUS.DataAccess.Main.TbaFetcher();
            OpusGlobal opus = OpusGlobal.Instance();
            int enterpriseId = opus.ActiveBusiness.ActorID;
            int customerId = opus.ActiveEmployee.ActorID;

            _ds = _fetcher.GetTbaServicesForBusinessAndEmployee(enterpriseId, customerId);

            // With zero or one service the combo stays empty and SelectionRequired stays false.
            if (_ds.Tables["CustomerTbaServiceType"].Rows.Count > 1)
            {
                SelectionRequired = true;
                cboServices.DisplayMemberPath = "DisplayedName";
                cboServices.SelectedValuePath = "CustomerTbaServiceTypeGuid";
                cboServices.ItemsSource = _ds.Tables["CustomerTbaServiceType"].DefaultView;
            }
        }

        #region Languageupdating

        private void Translate()
        {
            this.Title = Properties.Resources.frmRemittanceSender_ConnectTo;

            txtDescription.Text = Properties.Resources.frmRemittanceSender_Description;
            lblService.Content = Properties.Resources.frmRemittanceSender_Service + ":";
            btnConnectTo.Content = Properties.Resources.frmRemittanceSender_ConnectTo;
            btnCancel.Content = Properties.Resources.frmAddRecievers_btnCancel;
        }

        /// <summary>
        /// Returns the first service row, or null when there is none. It is usable when
        /// SelectionRequired is false.
        /// </summary>
        public DataRow GetSenderRow()
        {
            if (_ds.Tables["CustomerTbaServiceType"].Rows.Count == 0)
            {
                return null;
            }

            return _ds.Tables["CustomerTbaServiceType"].Rows[0];
        }

        #endregion

        #region Events
        private void btnConnectTo_Click(object sender, RoutedEventArgs e)
        {
            // A missing or all-zero selection shows a warning and leaves the dialog open.
            if ((cboServices.SelectedValue == null) || ((Guid)(cboServices.SelectedValue) == Guid.Empty))
            {
                MessageBox.Show(Properties.Resources.frmRemittanceSender_WarningSelectService);
                return;
            }
            string customerTbaServiceTypeGuid = cboServices.SelectedValue.ToString();
            // Looks the selected GUID up in the table with a filter expression, so SelectedRow
            // holds the full service row rather than only its value.
            DataRow[] rows = _ds.Tables["CustomerTbaServiceType"].Select("CustomerTbaServiceTypeGuid = '" + customerTbaServiceTypeGuid + "' ");
            if (rows.Length == 0)
            {
                return;
            }
            SelectedRow = rows[0];
            this.DialogResult = true;
            this.Close();
        }
        #endregion
    }
}

/*
 * Collects a new employee or student record (names, initials, title, class, worker group and
 * flags) and saves it through EmployeeManagement. The constructor translates the labels, fills the
 * group combo and loads an empty employee DataSet before any save can happen. Save asks for
 * confirmation, validates through OkToCreateNew, appends one row to the local DataSet and sends
 * only that added row to UpdateUniEmployee. On success it shows the returned EmployeeLicenseID,
 * merges the result back and disables Save until New clears the fields. Closing asks for a global
 * employee refresh when the local table holds any rows.
 */
using System;
using System.Data;
using System.Windows;
using System.Windows.Controls;
using static OPUS.BusinessLogic.Facade;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Main;


namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Interaction logic for frmAddEmployeeStudent.xaml
    /// </summary>
    public partial class frmAddEmployeeStudent : Rallavik.UI.Wpf.Base.frmBase
    {
        /// <summary>
        /// Holds every employee row created while the dialog is open; CreateNew appends to it, and
        /// cmdClose_Click checks its row count.
        /// </summary>
        private DataSet _dsEmployee;
        public frmAddEmployeeStudent()
        {
            InitializeComponent();
            this.Translate();
            // Must run before any save, because CreateNew reads WGID and EmployeeType from the
            // selected group row.
            FillcboGroup();
            this.txtLastname.Focus();
            // always work on -1. That allows us to keep non active emp-stud in the view
            // e.g. for use in multiuser mode, when someone gets added from another stream
            _dsEmployee = EmployeeManagement.GetUniEmployeeById(-1);
        }

        /// <summary>
        /// Builds one Employee row from the text boxes plus fixed default values, saves it, and
        /// resets the Save/New buttons; does nothing if validation fails.
        /// </summary>
        private void CreateNew()
        {
            if (OkToCreateNew())
            {
                // The selected group row supplies both the default EmployeeType and the
                // WorkerGroup_ID.
                DataRowView drvSelGroup = (cmbGroup.SelectedItem as DataRowView);
                DataRow dr = _dsEmployee.Tables["Employee"].NewRow();

                dr["ActorID"] = -1;
                dr["FirstName"] = txtFirstName.Text;
                dr["Lastname"] = txtLastname.Text;
                dr["Initials"] = txtInitials.Text;
                dr["Title"] = txtTitle.Text;
                dr["Regdate"] = System.DateTime.Now;
                dr["RevDate"] = System.DateTime.Now;
                dr["HaveNBActor"] = 0;
                dr["Active"] = chkActive.IsChecked;
                dr["EmployeeNo"] = 1;
                dr["EmployeeType"] = drvSelGroup["EmployeeType"];
                // A checked ortho box overrides the group's EmployeeType with Orthodontist.
                if (chkOrtho.IsChecked == true)
                {
                    dr["EmployeeType"] = EmployeeType.Orthodontist;
                }
                dr["ActiveLicense"] = 1;
                dr["UseOwnAppTexts"] = 0;
                dr["AppDisplProvider"] = 0;
                dr["AppDisplDuration"] = 0;
                dr["AppTimePeriod"] = 0;
                dr["UseOwnDRItems"] = 0;
                dr["UseOwnPriceRange"] = 0;
                dr["ServicePermission"] = 0;
                dr["WorkerGroup_ID"] = drvSelGroup["WGID"];
                // Blank or whitespace-only class text stores 0; any other text goes through
                // int.Parse, and if that throws, the exception reaches cmdSave_Click's catch and
                // is shown as an error.
                if (this.txtClass.Text.Trim() != "")
                {
                    dr["Class"] = int.Parse(this.txtClass.Text);
                }
                else
                {
                    dr["Class"] = 0;
                }

                _dsEmployee.Tables["Employee"].Rows.Add(dr);

                // Only rows still in the Added state are sent. Because AcceptChanges runs after
                // each save, a second save in the same session sends one row, not two.
                DataSet ds = _dsEmployee.GetChanges(DataRowState.Added);

                // The group's WGID is passed through GetWGID before the service call.
                ds = EmployeeManagement.UpdateUniEmployee(ds, this.GetWGID(Functions.NotDBNullInt(drvSelGroup["WGID"])));

                if (ds.Tables["Employee"].Rows.Count > 0)
                {
                    this.txtID.Text = ds.Tables["Employee"].Rows[0]["EmployeeLicenseID"].ToString();
                }
                // Merging and then accepting changes takes the saved row out of the Added state,
                // so the next GetChanges does not resend it.
                _dsEmployee.Merge(ds);
                _dsEmployee.Tables["Employee"].AcceptChanges();
                // Save stays disabled until New clears the form, which prevents the same entries
                // from being saved twice.
                cmdSave.IsEnabled = false;
                cmdNew.IsEnabled = true;
            }
        }

        /// <summary>
        /// Maps 626238 and 738264 to 585265 and returns every other id unchanged, so 738264 gives
        /// 585265 and 188777 gives 188777.
        /// </summary>
        private int GetWGID(int wgid)
        {
            switch (wgid)
            {
                case 188777:
                    return 188777;
                case 585265:
                case 626238:
                case 738264:
                    return 585265;
                default:
                    return wgid;
            }
        }

        /// <summary>
        /// Shows a warning and returns false on the first rule that fails. The class must be an
        /// integer only for the three group ids that GetWGID groups together, and first and last
        /// name must be non-blank for every group.
        /// </summary>
        private bool OkToCreateNew()
        {
            // when class is not an integer, tell the user
            if (cmbGroup.SelectedItem != null)
            {
                // The WGID is read through ToString and int.Parse, so a DBNull value would throw
                // here.
                int wgid = int.Parse((cmbGroup.SelectedItem as DataRowView)["WGID"].ToString());
                if (wgid == 585265 ||
                    wgid == 626238 ||
                    wgid == 738264)
                {
                    if (!Functions.IsInteger(this.txtClass.Text))
                    {
                        MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_CreateNew_errMsg1, "Opus Dental", MessageBoxButton.OK, MessageBoxImage.Warning);
                        return false;
                    }
                }
            }
            if (this.txtFirstName.Text.Trim() == "" || this.txtLastname.Text.Trim() == "")
            {
                MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_CreateNew_errMsg2, "Opus Dental", MessageBoxButton.OK, MessageBoxImage.Warning);
                return false;
            }

            return true;
        }

        private void FillcboGroup()
        {
            // Selecting index 0 when groups exist gives CreateNew a group row by default. With no
            // groups, SelectedItem stays null.
            DataSet ds = EmployeeManagement.GetWorkerGroups(-1);
            this.cmbGroup.DataContext = ds;
            if (ds.Tables[0].Rows.Count > 0)
            {
                cmbGroup.SelectedIndex = 0;
            }
        }

        private void cmdClose_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                string refreshArea = "frmAddEmployeeStudent - cmdClose_Click";
                // The refresh happens only if this dialog added at least one row; the finally
                // block closes the window even if the refresh throws.
                if (_dsEmployee.Tables["Employee"].Rows.Count > 0)
                {
                    OpusGlobal.Instance().RefreshEmployees(refreshArea);
                }
            }
            catch (System.Exception ex)
            {
                MessageBox.Show(ex.Message, "Opus Dental", MessageBoxButton.OK, MessageBoxImage.Error);
            }
            finally
            {
                this.Close();
            }
        }

        private void cmdNew_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // Only the text boxes are cleared, so the group, Active and ortho selections carry
                // over to the next entry.
                clearControls();
                cmdSave.IsEnabled = true;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Opus Dental", MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }

        private void cmdSave_Click(object sender, RoutedEventArgs e)
        {
            try
            {
                // CreateNew runs only after a Yes answer. Any exception from parsing or the
                // service call is shown as an error box.
                if (MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_CreateNew_qst, "Opus Dental", MessageBoxButton.YesNo, MessageBoxImage.Question) == MessageBoxResult.Yes)
                {
                    this.CreateNew();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message, "Opus Dental", MessageBoxButton.OK, MessageBoxImage.Error);
            }
        }
        #region Methods
        private void clearControls()
        {
            this.txtID.Text = "";
            this.txtClass.Text = "";
            this.txtLastname.Text = "";
            this.txtFirstName.Text = "";
            this.txtTitle.Text = "";
            this.txtInitials.Text = "";
        }

        /// <summary>
        /// Replaces the caption, label, checkbox and button texts with strings from the resources.
        /// </summary>
        private void Translate()
        {
            this.Title = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_Title;
            this.lblID.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblID;
            this.lblGroup.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblGroup;
            this.lblFirstName.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblFirstname;
            this.lblLastName.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblLastname;
            this.lblInitials.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblInitials;
            this.lblTitle.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblTitle;
            this.lblID.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblID;
            this.lblClass.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_lblClass;
            this.chkActive.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_chkActive;
            this.chkOrtho.Content = Rallavik.UI.Wpf.Properties.Resources.frmAddEmployeeStudent_chkOrtho;
            this.cmdClose.Content = Rallavik.UI.Wpf.Properties.Resources.ResText_Close;
            this.cmdNew.Content = Rallavik.UI.Wpf.Properties.Resources.ResText_New;
            this.cmdSave.Content = Rallavik.UI.Wpf.Properties.Resources.ResText_Save;


        }
        #endregion
    }
}

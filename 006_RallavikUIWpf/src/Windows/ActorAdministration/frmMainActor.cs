/*
 * Shows and edits one main actor record loaded into a DataSet, with detail, address, contact and
 * notes panels that are built only for company departments. The constructor builds those panels,
 * loads the record by the ID in the open arguments and sets label captions. Saving rebuilds a row
 * from the window and the panels, then creates or updates it through MainActorController and
 * reloads. Closing is held back so that changed or newly entered data can be offered for saving
 * first.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Windows;
using Rallavik.UI.Wpf.UserControls.ActorAdministration;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;

namespace Rallavik.UI.Wpf.Windows.ActorAdministration
{
    public partial class frmMainActor : Window
    {
        #region Fields
        /// <summary>
        /// The four panel fields stay null unless ToggleFormSection runs, so the fill code checks
        /// them for null before calling them.
        /// </summary>
        private ctrlCompanyDetails companyDetails;
        private ctrlCompanyAddress companyAddress;
        private ctrlCompanyContactInformation companyContactInformation;
        private ctrlCompanyNotes companyNotes;
        /// <summary>
        /// Open arguments shared by every method; LoadMainActor overwrites ActorID after a load, so
        /// after a create the window treats the record as existing.
        /// </summary>
        private OpenMainActorEventArgs e;

        /// <summary>
        /// Replaced on each load; its MainActor row count decides between create and update in
        /// Save.
        /// </summary>
        private DataSet dsActor;
        #endregion

        #region Constructor

        public frmMainActor()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The order matters: the panels must exist before LoadMainActor calls their LoadData.
        /// </summary>
        public frmMainActor(OpenMainActorEventArgs e) : this()
        {
            this.e = e;
            ToggleForm();
            LoadMainActor(e.ActorID);
            Translate();
        }
        #endregion

        #region Methods
        /// <summary>
        /// Creates a mainActor
        /// </summary>
        /// <param name="row">Row from the datatable</param>
        private void CreateMainActor(DataRow row)
        {
            // For non-department actor types no create call is made, so main stays -1 and that ID
            // is reloaded.
            row["RegDate"] = DateTime.Now;
            row["Active"] = 1;
            row["RevDate"] = DateTime.Now;
            MainActorController controller = new MainActorController();
            try
            {
                int main = -1;
                // A department is created under e.ParentActorID, and the returned ID is loaded so
                // the window switches to the saved record.
                if (e.ActorType == ActorType.CompanyDepartment) main = controller.CreateMainActorSection(row, e.ParentActorID);
                LoadMainActor(main);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }
       
        /// <summary>
        /// Updates a company
        /// </summary>
        /// <param name="row">Row from the datatable</param>
        private void UpdateMainActor(DataRow row)
        {
            // The row is stamped with the current ID and revision time before the update, then
            // reloaded so dates and panels show stored values.
            row["ActorID"] = e.ActorID;
            row["RevDate"] = DateTime.Now;
            MainActorController controller = new MainActorController();
            try
            {
                controller.UpdateMainActor(row);
                LoadMainActor(e.ActorID);
            }
            catch (Exception ex)
            {
                MessageBox.Show("Exception UpdateCustomer: " + ex.Message);
            }

          }

        /// <summary>
        /// Fills a company
        /// </summary>
        /// <returns>A company</returns>
        private DataRow FillMainActor()
        {

            DataRow row = null;
            // ActorID 0 means a new actor: the row comes from the loaded table's schema but is not
            // added to it.
            if (e.ActorID == 0)
            {
                row = dsActor.Tables["MainActor"].NewRow();
            }
            else
            {
                // For an existing actor the row is a copy in a cloned table, so edits leave the
                // loaded row untouched and Window_Closing can compare the two; with several rows,
                // the last copy is used.
                DataTable dt = new DataTable();
                dt = dsActor.Tables["MainActor"].Clone();

                foreach (DataRow dr in dsActor.Tables["MainActor"].Rows)
                {
                    row = dt.NewRow();

                    row.ItemArray = dr.ItemArray;
                    dt.Rows.Add(row);
                }
            }
            row["ActorType"] = e.ActorType;
            row["Sex"] = 0;
            row["Active"] = true;
            row["HaveNBActor"] = false;
            // This overwrites the true set two lines up, so the checkbox decides Active.
            row["Active"] = cbActive.IsChecked.Value;

            // The registration date of a loaded record is kept; only a record not yet stored gets
            // the current time.
            if (dsActor.Tables["MainActor"].Rows.Count == 0)
            {
                row["RegDate"] = DateTime.Now;
            }
            else
            {
                row["RegDate"] = (DateTime)dsActor.Tables["MainActor"].Rows[0]["RegDate"];
            }
           
            // RespEmployee_ID is only written when the combo box has a selection; otherwise the
            // copied or default value stays.
            if (cboEmployee.SelectedValue != null)
            {
                row["RespEmployee_ID"] = (int)cboEmployee.SelectedValue;
            }
           
            // Each panel gets the row in turn and returns it with its own fields filled, so a
            // later panel can overwrite an earlier one's column.
            if (companyDetails != null)  row = companyDetails.FillData(row);
            if (companyAddress != null) row = companyAddress.FillData(row);
            if (companyContactInformation != null) row = companyContactInformation.FillData(row);
            if (companyNotes != null) row = companyNotes.FillData(row);
           
            return row;
        }

        /// <summary>
        /// Loads a single company
        /// </summary>
        /// <param name="actorID">Company id</param>
        private void LoadMainActor(int actorID)
        {
            MainActorController controller = new MainActorController();
            dsActor = controller.GetMainActorByID(actorID);
            // Only exactly one row refreshes the window; zero rows (for example a new actor with
            // ID 0) leave the fields and e.ActorID as they were.
            if (dsActor.Tables["MainActor"].Rows.Count == 1)
            {
                txtRegDate.Text = DateTime.Parse(dsActor.Tables["MainActor"].Rows[0]["RegDate"].ToString()).ToShortDateString();
                txtRevDate.Text = DateTime.Parse(dsActor.Tables["MainActor"].Rows[0]["RevDate"].ToString()).ToShortDateString();
                cbActive.IsChecked = (bool)dsActor.Tables["MainActor"].Rows[0]["Active"];
                e.ActorID = actorID;
                LoadDetails();
                LoadAddress();
                LoadContactInformation();
                LoadNotes();
            }

        }
                        

        private void LoadNotes() 
        {
            if (e.ActorType == ActorType.CompanyDepartment)
            {
                // The panels read from the first table of the DataSet, not by the MainActor name.
                companyNotes.LoadData(dsActor.Tables[0].Rows[0]);
            }
        }
        
        private void LoadContactInformation() 
        {
            if (e.ActorType == ActorType.CompanyDepartment)
            {
                companyContactInformation.LoadData(dsActor.Tables[0].Rows[0]);
            }
        }

        private void LoadDetails()
        {

            if (e.ActorType == ActorType.CompanyDepartment)
            {
                companyDetails.LoadData(dsActor.Tables[0].Rows[0]);
            }
        }

        private void LoadAddress()
        {
            if (e.ActorType == ActorType.CompanyDepartment)
            {
                companyAddress.LoadData(dsActor.Tables[0].Rows[0]);
            }
        }

        
        /// <summary>
        /// Sets up the different parts of the company-part of the form
        /// </summary>
        private void ToggleForm()
        {
            // Other actor types get no panels, which leaves the four panel fields null.
            if (e.ActorType == ActorType.CompanyDepartment)
            {
                ToggleFormSection();
            }
        }

        /// <summary>
        /// Formats the department part of the form
        /// </summary>
        
        private void ToggleFormSection()
        {
            // Department mode hides New, Print, customer number and employee selection and swaps
            // each content host for a new panel.
            Title = Properties.Resources.frmCustomer_Section_Title;
            btnNew.Visibility = Visibility.Hidden;
            btnPrint.Visibility = Visibility.Hidden;
            companyDetails = new ctrlCompanyDetails();
            // The name label is set to a fixed literal, not a resource string.
            companyDetails.lblCompanyName.Content = "Avdelningsnamn";

            ctrlDetail.Content = companyDetails;
            companyAddress = new ctrlCompanyAddress();
            ctrlAddress.Content = companyAddress;
            companyContactInformation = new ctrlCompanyContactInformation();
            ctrlContactInformation.Content = companyContactInformation;
            companyNotes = new ctrlCompanyNotes();
            ctrlNotes.Content = companyNotes;
            lblCustomerNo.Visibility = Visibility.Hidden;
            txtCustomerNo.Visibility = Visibility.Hidden;
            lblEmployee.Visibility = Visibility.Hidden;
            cboEmployee.Visibility = Visibility.Hidden;
            
       }

        #region Events

        /// <summary>
        /// Save the customer
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
                 // FillMainActor reads the current window state; Save then chooses create or
                 // update.
                 DataRow row = FillMainActor();
                Save(row);
        }

        /// <summary>
        /// Print the customer
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnPrint_Click(object sender, RoutedEventArgs e)
        {
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            // Close raises Window_Closing, so Cancel also goes through the unsaved-changes check.
            Close(); 
        }
        #endregion
       
        /// <summary>
        /// Translate the form
        /// </summary>
        private void Translate()
        {
            // Runs after ToggleFormSection, so these captions are set even on controls it hid.
            lblCustomerNo.Content = Properties.Resources.frmCustomer_lblCustomerNo;
            lblRevDate.Content = Properties.Resources.frmCustomer_lblRevDate;
            lblRegDate.Content = Properties.Resources.frmCustomer_lblRegDate;
            lblEmployee.Content = Properties.Resources.frmCustomer_lblEmployee;
            btnCancel.Content = Properties.Resources.frmCustomer_btnCancel;
            cbActive.Content = Properties.Resources.frmCustomer_cbActive;
        }

        private void Save(DataRow customerRow)
        {
            // An empty MainActor table means the record has not been stored; a new record needs a
            // company name before it is created.
            if (dsActor.Tables["MainActor"].Rows.Count == 0)
            {
                bool ok = CheckCustomerName();
                if (ok) CreateMainActor(customerRow);
            }
            else
            {
                UpdateMainActor(customerRow);
            }
        }
        
        /// <summary>
        /// The parameter e here shadows the field e; the code uses this.e for the open arguments.
        /// </summary>
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Always cancel the closing of the form since we need to save the changes or not
            e.Cancel = true;
            
            DataRow customerRow = FillMainActor();
            // A new actor closes without a prompt only when no panel holds input.
            if (this.e.ActorID == 0)
            {
                if (CheckForValues()) //New customer
                {
                    DoYouWishToSave(customerRow, e);

                }
                else
                {
                    e.Cancel = false;
                    return;
                }
            }
            else if(this.e.ActorID > 0)
            {
                // DataRowComparer compares field values, so a copy built from unchanged controls
                // equals the loaded row and the window closes at once.
                if (DataRowComparer.Default.Equals(customerRow, dsActor.Tables[0].Rows[0]))
                {
                   e.Cancel = false;
                }
                else
                { 
                    DoYouWishToSave(customerRow, e);
                }
            }
        }

        /// <summary>
        /// Answering Yes saves but leaves Cancel true, so the window stays open after saving; No
        /// lets it close without saving.
        /// </summary>
        private void DoYouWishToSave(DataRow customerRow, CancelEventArgs e)
        {
            MessageBoxResult result = MessageBox.Show(Properties.Resources.frmMainActor_Message_SaveChanges, "Confirmation", MessageBoxButton.YesNo);
            if (result == MessageBoxResult.Yes)
            {
                Save(customerRow);
            }
            else if (result == MessageBoxResult.No)
            {
                e.Cancel = false;
            }
        }
        
        /// <summary>
        /// Shows the company-name message when the details panel reports no name, and returns false
        /// so no record is created.
        /// </summary>
        private bool CheckCustomerName()
        {
            bool ret = false ;
            if (companyDetails.CompanyNameHasValue()) ret = true;
            else MessageBox.Show(Properties.Resources.frmMainActor_Message_CompanyName);
            return ret;
        }
        
        /// <summary>
        /// The notes panel is not checked, so text only in notes does not count as input for a new
        /// actor.
        /// </summary>
        private bool CheckForValues()
        {
            if (companyDetails.FormHasValue() || companyAddress.FormHasValue() || companyContactInformation.FormHasValue())
            {
                return true;
            }
            else
            {
                return false;
            }
        }

       #endregion
    }
}

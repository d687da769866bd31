// The business button and the provider list of the main window's bar (cmdBusiness with its menu mnuBusiness, cboEmployee),
// filled and chosen for OpusGlobal's BusinessesRefreshed/EmployeesRefreshed, ActiveBusinessChanged and
// ActiveEmployeeChanged handlers and Elderix's business/provider choice, as 032's frmEmployeeArchive's selector is. The menu lists the active businesses (OpusGlobal's DSControlFiller.Business),
// the button shows the active one, and choosing one makes it active (OpusGlobal.ChangeActiveBusiness). The list holds
// the providers of the business (OpusGlobal.FilterEmployeeBusiness: Employee_ID, DisplayedName, which the list's
// DrawItem reads); choosing one makes that provider active (OpusGlobal.ChangeActiveEmployee). _loadingData tells a
// change made here from the user's choice.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void WireSelectors()
        {
            this.cmdBusiness.Click += new EventHandler(this.cmdBusiness_Click);
            this.cboEmployee.SelectionChangeCommitted += new EventHandler(this.cboEmployee_SelectionChangeCommitted);
            if (_objGlobal.LoginInfo != null)
            {
                FillBusinessSelector();
                FillEmployeeSelector(_objGlobal.ActiveBusiness.ActorID, false, true);
            }
        }

        private void FillBusinessSelector()
        {
            mnuBusiness.MenuItems.Clear();
            foreach (OPUS.Data.Main.DSControlFiller.BusinessRow row in _objGlobal.DSControlFiller.Business.Rows)
            {
                if (!row.Active)
                    continue;
                MenuItem item = new MenuItem(row["CompanyName"] != DBNull.Value ? (string)row["CompanyName"] : "", mnuBusinessItem_Click);
                item.Tag = (int)row["ActorID"];
                mnuBusiness.MenuItems.Add(item);
            }
            ResetBusinessSelector(false);
        }

        /// <summary>Shows the active business on the button and ticks it in the menu; refill first fills the menu again.</summary>
        private void ResetBusinessSelector(bool refill)
        {
            if (refill)
            {
                FillBusinessSelector();
                return;
            }
            int activeBusinessID = _objGlobal.ActiveBusiness.ActorID;
            foreach (MenuItem item in mnuBusiness.MenuItems)
            {
                item.Checked = (int)item.Tag == activeBusinessID;
                if (item.Checked)
                    cmdBusiness.Text = item.Text;
            }
        }

        private void cmdBusiness_Click(object sender, EventArgs e)
        {
            mnuBusiness.Show(cmdBusiness, new Point(0, cmdBusiness.Height));
        }

        private void mnuBusinessItem_Click(object sender, EventArgs e)
        {
            try
            {
                int businessID = (int)((MenuItem)sender).Tag;
                if (businessID != _objGlobal.ActiveBusiness.ActorID)
                    _objGlobal.ChangeActiveBusiness(this, businessID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>Fills the list with the business's providers (only those with an active licence when asked);
        /// selectActive selects the active provider in it.</summary>
        private void FillEmployeeSelector(int businessID, bool onlyActiveLicense, bool selectActive)
        {
            bool loadingData = _loadingData;
            _loadingData = true;
            try
            {
                cboEmployee.DataSource = _objGlobal.FilterEmployeeBusiness(businessID, onlyActiveLicense);
                cboEmployee.DisplayMember = "DisplayedName";
                cboEmployee.ValueMember = "Employee_ID";
                if (selectActive)
                {
                    if (_objGlobal.ActiveEmployee.ActorID != 0)
                        cboEmployee.SelectedValue = _objGlobal.ActiveEmployee.ActorID;
                    else
                        cboEmployee.SelectedIndex = -1;
                }
            }
            finally
            {
                _loadingData = loadingData;
            }
        }

        /// <summary>The providers were read again: the list of the active business, with the active provider chosen.</summary>
        private void RefillEmployeeSelector()
        {
            FillEmployeeSelector(_objGlobal.ActiveBusiness.ActorID, false, true);
        }

        private void cboEmployee_SelectionChangeCommitted(object sender, EventArgs e)
        {
            if (_loadingData || cboEmployee.SelectedValue == null)
                return;
            try
            {
                int employeeID = (int)cboEmployee.SelectedValue;
                if (employeeID != _objGlobal.ActiveEmployee.ActorID && !_objGlobal.ChangeActiveEmployee(this, employeeID))
                    RefillEmployeeSelector();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}

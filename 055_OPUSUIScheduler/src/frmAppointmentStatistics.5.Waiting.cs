// Members moved unchanged out of frmAppointmentStatistics.5.cs: each waits for what its first error names (see the project file).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Infragistics.Win.UltraWinChart;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Main;
using OPUS.Original;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using RowStyle = OPUS.Main.RowStyle; // the print row style that .2 names (System.Windows.Forms has one too)

namespace OPUS.UI.Scheduler
{
    public partial class frmAppointmentStatistics : frmBase
    {
        // waits for: ManageCategories (below)
        private void cmdAddPatientGroup_Click(object sender, EventArgs e)
        {
            try
            {
                // Customers with the patient categories licence get the newer category dialog;
                // everyone else gets frmActorGroup.
                if (_opusGlobal.HasPatientCategoriesLicence() == true)
                    ManageCategoriesNew();
                else
                {
                    ManageCategories();
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        // waits for: CS1729: 'frmActorGroup' does not contain a constructor that takes 2 arguments (032's takes the actor groups' data set first)
        private void ManageCategories()
        {
            try
            {
                List<CboItemOpus> allSelectedCategories = new List<CboItemOpus>();
                List<int> selectedCategoriesIds = new List<int>();
                if (lstPatientGroup.Items.Count!=0)
                {
                    foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                    {
                        allSelectedCategories.Add(cboItem);
                    }
                }
                // Both lists are passed by ref. The dialog fills allSelectedCategories with the
                // groups to show and selectedCategoriesIds with the IDs to remove.
                frmActorGroup fActorGroup = new frmActorGroup(ref allSelectedCategories,ref selectedCategoriesIds);

                if (fActorGroup.ShowDialog() == DialogResult.OK)
                {
                    // Additions run before removals, so a group that appears in both lists ends up
                    // removed.
                    foreach (CboItemOpus aSlCategory in allSelectedCategories)
                    {
                        bool isAlreadyInDg = false;
                        foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                        {
                            if (cboItem.ID == aSlCategory.ID)
                            {
                                isAlreadyInDg = true;
                                break;
                            }
                        }
                        if (!isAlreadyInDg)
                        {
                            lstPatientGroup.Items.Add(aSlCategory);
                        }
                    }

                    foreach (int aSlCategory in selectedCategoriesIds)
                    {
                        CboItemOpus cboIndexesToBeRemoved = null;
                        foreach (CboItemOpus cboItem in lstPatientGroup.Items)
                        {
                            if (cboItem.ID == aSlCategory)
                            {
                                cboIndexesToBeRemoved = cboItem;
                                break;
                            }
                        }
                        // Only the first item with a given ID is removed for each ID in the list.
                        if (cboIndexesToBeRemoved != null)
                        {
                            int index = lstPatientGroup.Items.IndexOf(cboIndexesToBeRemoved);
                            if (index != -1)
                            {
                                lstPatientGroup.Items.RemoveAt(index);
                            }   
                        }
                    }
                }
                cmdDeletePatientGroup.Enabled = lstPatientGroup.Items.Count > 0;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

    }
}

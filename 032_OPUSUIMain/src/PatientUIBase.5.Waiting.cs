// Members moved unchanged from PatientUIBase.5.cs: the patient-group handler and ManageCategories (frmActorGroup stands nowhere
// in this part).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        private void ManageCategories()
        {
            var updated = false;
            var allItemsChecked = new List<CboItemOpus>();
            var previouslyControlledItems = new List<int>();

            // The dialog fills both lists by reference: groups to add and group ids to remove.
            var dlg = new frmActorGroup(_dsActorGroups, ref allItemsChecked, ref previouslyControlledItems);
            var res = dlg.ShowDialog(base.frm);
            base.frm.Refresh();
            if (res == DialogResult.OK)
            {
                var patientId = (int)((DataRowView) _bmActor.Current).Row["ActorID"];

                foreach (var cboItem in allItemsChecked)
                {
                    AddActorGroupToRegistration(patientId, cboItem.ID, cboItem.DisplayedName);
                }
                foreach (var groupId in previouslyControlledItems)
                {
                    RemoveActorGroupFromRegistration(patientId, groupId);
                }

                if (_dsActorGroups.HasChanges())
                {
                    updated = true;
                }
            }
            if (updated)
            {
                _dirty = true;
            }

        }

        private void frmPatient_NewPatientGroup_Click(object sender, System.EventArgs e)
        {
            if (OpusGlobal.Instance().HasPatientCategoriesLicence())
            {
                ManageCategoriesNew();
            }
            else
            {
                ManageCategories();
            }
        }
    }
}

// The employee card's Add group button (frmEmployee.Designer.cs wires cmdAddGroup.Click), beside cmdRemoveGroup_Click. The choice is frmActorGroup's over the employee's groups (MainWebService.GetActorGroups,
// as the patient card's ManageCategories); the links chosen and unchosen change the card's lnkActorGroup table.
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public partial class frmEmployee
    {
        private void cmdAddGroup_Click(object sender, EventArgs e)
        {
            try
            {
                if (!_dsActor.Tables.Contains("lnkActorGroup"))
                    return;
                List<CboItemOpus> toAdd = new List<CboItemOpus>();
                List<int> toRemove = new List<int>();
                DataSet groups = OpusGlobal.Instance().MainWebService.GetActorGroups(_employeeID);
                if (new frmActorGroup(groups, ref toAdd, ref toRemove).ShowDialog(this) != DialogResult.OK)
                    return;
                DataTable links = _dsActor.Tables["lnkActorGroup"];
                foreach (DataRow row in links.Select())
                {
                    if (toRemove.Contains(Convert.ToInt32(row["ActorGroupID"])))
                        row.Delete();
                }
                foreach (CboItemOpus item in toAdd)
                {
                    DataRow link = links.NewRow();
                    link["Actor_ID"] = _employeeID;
                    link["ActorGroupID"] = item.ID;
                    link["GroupName"] = item.DisplayedName;
                    links.Rows.Add(link);
                }
                FillLinks(lstGroup, "lnkActorGroup", "GroupName");
                SetModified(true);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
    }
}

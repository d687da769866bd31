// The choice of the actor's groups, which PatientUIBase.ManageCategories (the patient card's group button without the
// patient categories licence) opens. It lists every group of the actor's group set (table
// ActorGroup of 070's SelectActorGroups: ActorGroupID, GroupName), ticked where the actor is linked (lnkActorGroup).
// On OK it hands back, in the two lists the caller gave, the groups ticked that were not linked (to add) and the ids of
// the linked groups that were unticked (to remove).
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmActorGroup : frmBase
    {
        private readonly CheckedListBox lstGroups = new CheckedListBox();
        private readonly OpusButton cmdOk = new OpusButton();
        private readonly OpusButton cmdCancel = new OpusButton();
        private readonly List<CboItemOpus> _itemsToAdd;
        private readonly List<int> _itemsToRemove;
        private readonly List<int> _linked = new List<int>();

        public frmActorGroup(DataSet dsActorGroups, ref List<CboItemOpus> itemsToAdd, ref List<int> itemsToRemove)
        {
            _itemsToAdd = itemsToAdd;
            _itemsToRemove = itemsToRemove;

            ClientSize = new Size(300, 340);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterParent;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            Text = Properties.Resources.frmActorGroup_Text;
            lstGroups.CheckOnClick = true;
            lstGroups.SetBounds(8, 8, 284, 280);
            cmdOk.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
            cmdOk.SetBounds(116, 298, 85, 32);
            cmdOk.Click += cmdOk_Click;
            cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.SetBounds(207, 298, 85, 32);
            Controls.AddRange(new Control[] { lstGroups, cmdOk, cmdCancel });
            AcceptButton = cmdOk;
            CancelButton = cmdCancel;

            foreach (DataRow link in dsActorGroups.Tables["lnkActorGroup"].Rows)
            {
                if (link.RowState != DataRowState.Deleted && link.RowState != DataRowState.Detached)
                    _linked.Add(Convert.ToInt32(link["ActorGroupID"]));
            }
            foreach (DataRow group in dsActorGroups.Tables["ActorGroup"].Rows)
            {
                if (group.RowState == DataRowState.Deleted || group.RowState == DataRowState.Detached)
                    continue;
                int id = Convert.ToInt32(group["ActorGroupID"]);
                lstGroups.Items.Add(new CboItemOpus(id, group["GroupName"].ToString()), _linked.Contains(id));
            }
            lstGroups.DisplayMember = "DisplayedName";
        }

        /// <summary>
        /// The choice of groups for a selection (056's archive list, 055's appointment statistics): every patient group
        /// (070's SelectActorGroups for no actor), ticked where the caller's list holds it. On OK the list holds the
        /// groups ticked anew and itemsToRemove the ids unticked.
        /// </summary>
        public frmActorGroup(ref List<CboItemOpus> itemsToAdd, ref List<int> itemsToRemove)
            : this(SelectionGroups(itemsToAdd), ref itemsToAdd, ref itemsToRemove)
        {
        }

        private static DataSet SelectionGroups(List<CboItemOpus> selected)
        {
            DataSet ds = OPUS.Global.OpusGlobal.Instance().MainWebService.GetActorGroups(0);
            if (!ds.Tables.Contains("lnkActorGroup"))
                ds.Tables.Add("lnkActorGroup").Columns.Add("ActorGroupID", typeof(int));
            ds.Tables["lnkActorGroup"].Rows.Clear();
            foreach (CboItemOpus item in selected)
            {
                DataRow link = ds.Tables["lnkActorGroup"].NewRow();
                link["ActorGroupID"] = item.ID;
                ds.Tables["lnkActorGroup"].Rows.Add(link);
            }
            return ds;
        }

        private void cmdOk_Click(object sender, EventArgs e)
        {
            _itemsToAdd.Clear();
            _itemsToRemove.Clear();
            for (int i = 0; i < lstGroups.Items.Count; i++)
            {
                CboItemOpus item = (CboItemOpus)lstGroups.Items[i];
                bool ticked = lstGroups.GetItemChecked(i);
                if (ticked && !_linked.Contains(item.ID))
                    _itemsToAdd.Add(item);
                else if (!ticked && _linked.Contains(item.ID))
                    _itemsToRemove.Add(item.ID);
            }
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}

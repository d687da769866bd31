/*
 * Lets the user tick treatment lists from the "My" selection of the active employee and business,
 * in one of two modes chosen by the constructor. The parameterless constructor only fills the list
 * and sets _fetchMode, so Save never runs and the caller reads the ticked lists back through
 * ShowDialog(Form). The Guid constructor also loads the link rows for that treatment and ticks
 * every list already linked. On Save it adds or deletes link rows to match the ticks and sends
 * only the changed rows to the web service. In both modes, ticking any item enables the save
 * button.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.Data.Main;

namespace OPUS.UI.Main.TreatmentList
{
    public partial class frmAddToTreatmentLists : frmBase
    {
        /// <summary>
        /// Holds the link rows for _treatment; the first two columns are read as list GUID and
        /// treatment GUID. It stays an empty DataSet in fetch mode.
        /// </summary>
        DataSet DSLnkTreatment = new DataSet();
        /// <summary>
        /// Its TreatmentList table is the list box DataSource, so item i wraps row i of that table.
        /// </summary>
        DataSet DSTreatmentLists = new DataSet();

        private Guid _treatment;
        /// <summary>
        /// True while a constructor is running; Save returns at once while it is set.
        /// </summary>
        private bool _loading;
        /// <summary>
        /// Set only by the parameterless constructor, after loading; with the other constructor it
        /// keeps its default of false.
        /// </summary>
        private bool _fetchMode;

        public frmAddToTreatmentLists()
        {            
            _loading = true;
            InitializeComponent();            
            FillCheckListBox();
            Translate();
            _loading = false;
            _fetchMode = true;
        }

        /// <summary>
        /// Edit mode: _fetchMode stays false, so btnSave_Click calls Save.
        /// </summary>
        public frmAddToTreatmentLists(System.Guid Treatment)
        {
            _loading = true;
            InitializeComponent();
            IntitalizeCheckedListBox(Treatment);
            Translate();
            _loading = false;
        }

        private void IntitalizeCheckedListBox(System.Guid Treatment)
        {
            _treatment = Treatment;
            LoadDataSets();
            chkListTreatmentLists.DataSource = DSTreatmentLists.Tables["TreatmentList"];
            chkListTreatmentLists.DisplayMember = "ListName";
            chkListTreatmentLists.ValueMember = "TreatmentListGUID";

            // For each shown list, every link row is scanned, and the item is ticked when any link
            // row carries that list's GUID.
            for (int i = 0; i < chkListTreatmentLists.Items.Count; i++)
            {
                Guid TreatmentListGuid = (Guid)((DataRowView)chkListTreatmentLists.Items[i]).Row["TreatmentListGUID"];
                foreach (object treatWithTreatmentListGuidObj in DSLnkTreatment.Tables["LnkTreatmentList"].Rows)
                {
                    Guid GuidWithTreatmentId = (Guid)((DataRow)treatWithTreatmentListGuidObj)["TreatmentListGUID"];
                    if (TreatmentListGuid == GuidWithTreatmentId)
                    {
                        chkListTreatmentLists.SetItemChecked(i, true);                        
                    }
                }
            }
            // SetItemChecked raises ItemCheck, whose handler enables saving, so the button is
            // disabled again here and the form opens with nothing to save.
            btnSave.Enabled = false;
        }
        
        /// <summary>
        /// Owners holds only the active business ID. Both fetches finish before binding because
        /// IntitalizeCheckedListBox reads the link table right afterwards.
        /// </summary>
        private void LoadDataSets()
        {            
            int EmpID = OpusGlobal.Instance().ActiveEmployee.ActorID;            
            int BusID = OpusGlobal.Instance().ActiveBusiness.ActorID;            
            System.Collections.Generic.List<int> Owners = new System.Collections.Generic.List<int>();
            Owners.Add(BusID);
            DSLnkTreatment = OpusGlobal.Instance().MainWebService.GetTreatmentListsWithLnkTreatment(_treatment);
            DSTreatmentLists = OpusGlobal.Instance().MainWebService.GetTreatmentLists(TreatmentListSelection.My, EmpID, Owners);
        }

        /// <summary>
        /// Does the same list fetch and binding as LoadDataSets but without the link rows; fetch
        /// mode uses this.
        /// </summary>
        private void FillCheckListBox()
        {
            int EmpID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            int BusID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            System.Collections.Generic.List<int> Owners = new System.Collections.Generic.List<int>();
            Owners.Add(BusID);
            DSTreatmentLists = OpusGlobal.Instance().MainWebService.GetTreatmentLists(
                TreatmentListSelection.My, EmpID, Owners);
            chkListTreatmentLists.DataSource = DSTreatmentLists.Tables["TreatmentList"];
            chkListTreatmentLists.DisplayMember = "ListName";
            chkListTreatmentLists.ValueMember = "TreatmentListGUID";
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// In fetch mode saving just closes the form, and the ticks stay in the list box for
        /// ShowDialog(Form) to read.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            if (!_fetchMode)
            {
                Save();
            }
            this.Close();
        }

        /// <summary>
        /// Compares each item's tick with the result of GuidExistsInTable. A ticked item with no
        /// live link row gets a new row; an unticked item with a live link row has that row marked
        /// deleted; other cases change nothing. The new row's third value is the list's
        /// HighestPriority plus one, so 4 becomes 5. Row[0] is read as the list GUID.
        /// </summary>
        private void Save()
        {
            try
            {                
                if (_loading)
                {
                    return;
                }
                int nGuidExistsInTable = 0;
                for (int i = 0; i < chkListTreatmentLists.Items.Count; i++)
                {
                    DataRowView treatmentListRow = (DataRowView)chkListTreatmentLists.Items[i];
                    Guid TreatmentListGuid = (Guid)treatmentListRow.Row[0];
                    //Check if the Guid exist in the table
                    nGuidExistsInTable = GuidExistsInTable(TreatmentListGuid);
                    if (chkListTreatmentLists.GetItemChecked(i) == true)
                    {

                        //Add to table
                        if (nGuidExistsInTable == -1)
                        {
                            DSLnkTreatment.Tables["LnkTreatmentList"].Rows.Add(new
                                      object[] { (Guid)treatmentListRow.Row[0], _treatment, (decimal)treatmentListRow.Row["HighestPriority"] + 1 });
                        }
                    }
                    else if (nGuidExistsInTable > -1)
                    {
                        DSLnkTreatment.Tables["LnkTreatmentList"].Rows[nGuidExistsInTable].Delete();
                    }                    
                }

                // GetChanges returns null when no row was added, modified or deleted, so the call
                // only goes out when it returns something. Only the changed rows are sent to
                // UpdateLnkTreatmentList.
                DataSet dsChanges = DSLnkTreatment.GetChanges();

                if (dsChanges != null && dsChanges.HasChanges())
                {
                    OpusGlobal.Instance().MainWebService.UpdateLnkTreatmentList(dsChanges);
                }
                // The button is disabled only after a successful update; after an exception
                // HandleError runs and the button stays enabled.
                this.btnSave.Enabled = false;
            }
            catch (Exception ex)
            {
                HandleError(ex);                
            }            
        }

        /// <summary>
        /// ItemCheck fires before the new state is applied, but this handler only needs to know
        /// that some change happened.
        /// </summary>
        private void chkListTreatmentLists_ItemCheck(object sender, ItemCheckEventArgs e)
        {
            this.btnSave.Enabled = true;
        }

        /// <summary>
        /// Returns the index of the first live link row that matches both the list GUID and
        /// _treatment, or -1 if there is none. The counter also advances past deleted rows, so the
        /// result is an index into the whole Rows collection, which Save passes to Rows[...].
        /// Deleted rows are skipped because their current values cannot be read, so a list that is
        /// unticked and then ticked again gets a fresh added row.
        /// </summary>
        private int GuidExistsInTable(Guid treatmentListGuid)
        {
            int counter = 0;
            foreach (DataRow row in DSLnkTreatment.Tables["LnkTreatmentList"].Rows)
            {
                if (row.RowState != DataRowState.Deleted)
                {
                    if ((Guid)row.ItemArray.GetValue(0) == treatmentListGuid && (Guid)row.ItemArray.GetValue(1) == _treatment)
                    {
                        return counter;
                    }
                }
                counter++;
            }
            return -1;
        }

        /// <summary>
        /// Shows the form modally without using frmParent, then returns OK with copies of the
        /// ticked list rows, matched by GUID. CopyToDataTable throws on an empty sequence, so when
        /// nothing is ticked the method returns an empty clone of the TreatmentList schema instead.
        /// </summary>
        public OpusDialogResult ShowDialog(Form frmParent)
        {            
            this.ShowDialog();
            List<Guid> treatmentguid = new List<Guid>();
            foreach (DataRowView dr in chkListTreatmentLists.CheckedItems)
            {
                treatmentguid.Add(new Guid(dr["TreatmentListGUID"].ToString()));
            }
            System.Data.EnumerableRowCollection<System.Data.DataRow> query = from table in DSTreatmentLists.Tables["TreatmentList"].AsEnumerable()
                                                                             where treatmentguid.Contains(table.Field<Guid>("TreatmentListGUID"))
                                                                             select table;

            return new OpusDialogResult(DialogResult.OK, query.Any() ? query.CopyToDataTable() : DSTreatmentLists.Tables["TreatmentList"].Clone());
        }

        /// <summary>
        /// Replaces the designer captions with resource strings; each constructor calls it after
        /// InitializeComponent.
        /// </summary>
        public override void Translate()
        {            
            Text = Properties.Resources.frmAddToTreatmentLists_Title;            
            btnClose.Text = Properties.Resources.frmAddToTreatmentLists_BtnClose;
            btnSave.Text = Properties.Resources.frmAddToTreatmentLists_BtnSave;            
        }
    }
}

// Used by frmSelectFromCheckedListBox (Initialize on load, ReturnSelected on OK, CheckAllChanged) and the employee card
// frmEmployee, whose Business and Team buttons (tool tips SelectFromCheckedListBoxUI_resSelectBusinesses/_resSelectTeams)
// choose the employee's businesses and teams. It follows its twin in 055 (OPUS.UI.Scheduler.SelectFromCheckedListBoxUI, the
// resources of an employee): the list's checked items become the child rows of the employee row under the relation
// EmployeeBusiness (Business_ID, CompanyName) or EmployeeTeam (Team_ID, TeamName), as 022's EmployeeFetcher relates them.
using System;
using System.Data;
using System.Diagnostics;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class SelectFromCheckedListBoxUI
    {
        /// <summary>
        /// What the list shows.
        /// </summary>
        public enum ListType
        {
            None = 0,
            Business = 1,
            Team = 2
        }

        private readonly ListType _listType;
        private readonly frmSelectFromCheckedListBox _frmSelect;
        private DataRowView _dataRowViewEntity;
        // The child relation of the entity row, the list table's key and name columns and the link's key column.
        private string _dataTableName;
        private string _dataMemberIDList;
        private string _dataMemberName;
        private string _dataMemberID;

        public SelectFromCheckedListBoxUI(ListType listType)
        {
            _listType = listType;
            _frmSelect = new frmSelectFromCheckedListBox(this);
        }

        /// <summary>
        /// Shows the list modally for the entity row (an employee row with its business/team child rows); OK has
        /// written the choice into the child rows.
        /// </summary>
        public DialogResult Display(DataRowView dataRowViewEntity)
        {
            _dataRowViewEntity = dataRowViewEntity;
            return _frmSelect.ShowDialog();
        }

        /// <summary>
        /// Fills the list (the businesses or teams of 022's control filler) and checks the items linked to the row.
        /// </summary>
        protected internal void Initialize()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            DataTable list;
            switch (_listType)
            {
                case ListType.Business:
                    _frmSelect.Text = Properties.Resources.SelectFromCheckedListBoxUI_resSelectBusinesses;
                    _dataTableName = "EmployeeBusiness";
                    _dataMemberIDList = "ActorID";
                    _dataMemberName = "CompanyName";
                    _dataMemberID = "Business_ID";
                    list = opusGlobal.DSControlFiller.Business;
                    break;
                case ListType.Team:
                    _frmSelect.Text = Properties.Resources.SelectFromCheckedListBoxUI_resSelectTeams;
                    _dataTableName = "EmployeeTeam";
                    _dataMemberIDList = "TeamID";
                    _dataMemberName = "TeamName";
                    _dataMemberID = "Team_ID";
                    list = opusGlobal.DSControlFiller.Team;
                    break;
                default:
                    return;
            }
            _frmSelect.chkLst.DataSource = list.DefaultView;
            _frmSelect.chkLst.DisplayMember = _dataMemberName;
            _frmSelect.chkLst.ValueMember = _dataMemberIDList;

            foreach (DataRow row in _dataRowViewEntity.Row.GetChildRows(_dataTableName))
            {
                for (int i = 0; i < _frmSelect.chkLst.Items.Count; i++)
                {
                    if ((int)((DataRowView)_frmSelect.chkLst.Items[i])[_dataMemberIDList] == (int)row[_dataMemberID])
                        _frmSelect.chkLst.SetItemChecked(i, true);
                }
            }
        }

        /// <summary>
        /// Writes the checked items into the entity's child rows: a checked item without a link gets a new row (key,
        /// name, and the entity's ActorID as parent), an unchecked one that has a link has it deleted.
        /// </summary>
        protected internal bool ReturnSelected()
        {
            try
            {
                DataRow masterRow = _dataRowViewEntity.Row;
                DataRelation relation = masterRow.Table.ChildRelations[_dataTableName];
                string parentColumn = relation.ChildColumns[0].ColumnName;
                DataRow[] links = masterRow.GetChildRows(relation);

                for (int i = 0; i < _frmSelect.chkLst.Items.Count; i++)
                {
                    DataRowView item = (DataRowView)_frmSelect.chkLst.Items[i];
                    int id = (int)item[_dataMemberIDList];
                    DataRow link = null;
                    foreach (DataRow childRow in links)
                    {
                        if (childRow.RowState != DataRowState.Deleted && childRow.RowState != DataRowState.Detached &&
                            (int)childRow[_dataMemberID] == id)
                        {
                            link = childRow;
                            break;
                        }
                    }

                    if (_frmSelect.chkLst.GetItemChecked(i))
                    {
                        if (link == null)
                        {
                            DataRow newRow = relation.ChildTable.NewRow();
                            newRow[_dataMemberID] = id;
                            newRow[parentColumn] = masterRow[relation.ParentColumns[0]];
                            newRow[_dataMemberName] = item[_dataMemberName];
                            relation.ChildTable.Rows.Add(newRow);
                        }
                    }
                    else if (link != null)
                    {
                        link.Delete();
                    }
                }
                return true;
            }
            catch (Exception ex)
            {
                Trace.WriteLine("Exception: " + ex.Message);
                UserMessage.ShowError(ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Checking "All" checks every item; unchecking it leaves the items as they are.
        /// </summary>
        protected internal void CheckAllChanged()
        {
            if (_frmSelect.chkAll.Checked)
            {
                for (int i = 0; i < _frmSelect.chkLst.Items.Count; i++)
                    _frmSelect.chkLst.SetItemChecked(i, true);
            }
        }
    }
}

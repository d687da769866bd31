// frmSePreDefDentalContract's diagnosis picker calls a frmSelectFromCheckedListBox of another
// form than 032/055 hold (caption, the list DataSet with its table, key and name columns, the selection DataSet with
// its table, the parent's key and column, the column that takes the chosen key) and reads ReturnSelected() as the
// selection DataSet, merged back after OK. The form is a checked list of the list table's
// rows, those already in the selection checked; OK adds a row per newly checked item and deletes the unchecked ones.
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Dental
{
	public class frmSelectFromCheckedListBox : OPUS.UI.General.frmBase
	{
		private readonly DataSet _dsSelected;
		private readonly DataTable _selected;
		private readonly int _parentID;
		private readonly string _parentColumn;
		private readonly string _valueColumn;
		private readonly string _idMember;
		public OpusCheckedListBox chkLst;
		private OpusButton cmdOK;
		private OpusButton cmdCancel;

		public frmSelectFromCheckedListBox(string caption, DataSet dsList, string listTable, string idMember, string displayMember,
			DataSet dsSelected, string selectedTable, int parentID, string parentColumn, string valueColumn)
		{
			_dsSelected = dsSelected;
			_selected = dsSelected.Tables[selectedTable];
			_parentID = parentID;
			_parentColumn = parentColumn;
			_valueColumn = valueColumn;
			_idMember = idMember;
			InitializeComponent();
			Text = caption;
			chkLst.DataSource = dsList.Tables[listTable].DefaultView;
			chkLst.DisplayMember = displayMember;
			chkLst.ValueMember = idMember;
			Load += delegate { CheckSelected(); };
		}

		private DataRow FindSelected(object id)
		{
			foreach (DataRow row in _selected.Rows)
			{
				if (row.RowState != DataRowState.Deleted && row[_valueColumn].ToString() == id.ToString())
					return row;
			}
			return null;
		}

		private void CheckSelected()
		{
			for (int i = 0; i < chkLst.Items.Count; i++)
				chkLst.SetItemChecked(i, FindSelected(((DataRowView)chkLst.Items[i])[_idMember]) != null);
		}

		/// <summary>
		/// The selection DataSet after the choice: a new row (parent key, chosen key) for each checked item that had
		/// none, the rows of unchecked items deleted.
		/// </summary>
		public DataSet ReturnSelected()
		{
			for (int i = 0; i < chkLst.Items.Count; i++)
			{
				object id = ((DataRowView)chkLst.Items[i])[_idMember];
				DataRow row = FindSelected(id);
				if (chkLst.GetItemChecked(i))
				{
					if (row == null)
					{
						row = _selected.NewRow();
						row[_parentColumn] = _parentID;
						row[_valueColumn] = id;
						_selected.Rows.Add(row);
					}
				}
				else if (row != null)
				{
					row.Delete();
				}
			}
			return _dsSelected;
		}

		private void InitializeComponent()
		{
			chkLst = new OpusCheckedListBox();
			cmdOK = new OpusButton();
			cmdCancel = new OpusButton();
			SuspendLayout();
			chkLst.CheckOnClick = true;
			chkLst.Location = new System.Drawing.Point(9, 11);
			chkLst.Name = "chkLst";
			chkLst.Size = new System.Drawing.Size(230, 214);
			chkLst.TabIndex = 0;
			cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			cmdOK.DialogResult = DialogResult.OK;
			cmdOK.Location = new System.Drawing.Point(74, 235);
			cmdOK.Name = "cmdOK";
			cmdOK.Size = new System.Drawing.Size(76, 24);
			cmdOK.TabIndex = 1;
			cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
			cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
			cmdCancel.DialogResult = DialogResult.Cancel;
			cmdCancel.Location = new System.Drawing.Point(162, 235);
			cmdCancel.Name = "cmdCancel";
			cmdCancel.Size = new System.Drawing.Size(76, 24);
			cmdCancel.TabIndex = 2;
			cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
			AcceptButton = cmdOK;
			CancelButton = cmdCancel;
			ClientSize = new System.Drawing.Size(248, 266);
			Controls.Add(chkLst);
			Controls.Add(cmdOK);
			Controls.Add(cmdCancel);
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			Name = "frmSelectFromCheckedListBox";
			StartPosition = FormStartPosition.CenterParent;
			ResumeLayout(false);
		}
	}
}

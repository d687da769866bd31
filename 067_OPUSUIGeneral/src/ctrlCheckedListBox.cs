using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General
{
	/// <summary>
	/// Checked list of the OPUS screens (a CheckedListBox that LoadComboBox fills through DataSource).
	/// </summary>
	[ToolboxBitmap(typeof(CheckedListBox))]
	public class ctrlCheckedListBox : CheckedListBox
	{
		public ctrlCheckedListBox()
		{
		}

		// As 032 frmUser calls it, the list shows the ticks of one base value (a user) in a link table
		// (lnkUserUserGroup, lnkPermissionUserBusiness ...): each link row holds the base value in ForeignBaseColumn and
		// an item's value (ValueMember) in ForeignValueColumn.
		private DataTable _foreignDataTable;
		private string _foreignBaseColumn = "";
		private string _foreignValueColumn = "";
		private object _foreignBaseValue;

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public DataTable ForeignDataTable
		{
			get { return _foreignDataTable; }
			set { _foreignDataTable = value; }
		}

		public string ForeignBaseColumn
		{
			get { return _foreignBaseColumn; }
			set { _foreignBaseColumn = value; }
		}

		public string ForeignValueColumn
		{
			get { return _foreignValueColumn; }
			set { _foreignValueColumn = value; }
		}

		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public object ForeignBaseValue
		{
			get { return _foreignBaseValue; }
			set { _foreignBaseValue = value; }
		}

		/// <summary>
		/// Ticks the items that have a link row for ForeignBaseValue and clears the others.
		/// </summary>
		public void Load()
		{
			for (int i = 0; i < Items.Count; i++)
			{
				SetItemChecked(i, FindLink(Items[i]) != null);
			}
		}

		/// <summary>
		/// Writes the ticks back: a ticked item without a link row gets one, an item cleared loses its row.
		/// </summary>
		public void Save()
		{
			for (int i = 0; i < Items.Count; i++)
			{
				DataRow link = FindLink(Items[i]);
				if (GetItemChecked(i) && link == null)
				{
					DataRow row = _foreignDataTable.NewRow();
					row[_foreignBaseColumn] = _foreignBaseValue;
					row[_foreignValueColumn] = FilterItemOnProperty(Items[i], ValueMember);
					_foreignDataTable.Rows.Add(row);
				}
				else if (!GetItemChecked(i) && link != null)
				{
					link.Delete();
				}
			}
		}

		public void CheckAll(bool check)
		{
			for (int i = 0; i < Items.Count; i++)
			{
				SetItemChecked(i, check);
			}
		}

		public bool IsAllChecked()
		{
			return Items.Count != 0 && CheckedIndices.Count == Items.Count;
		}

		private DataRow FindLink(object item)
		{
			if (_foreignDataTable == null || _foreignBaseValue == null)
			{
				return null;
			}
			string value = Convert.ToString(FilterItemOnProperty(item, ValueMember));
			string baseValue = Convert.ToString(_foreignBaseValue);
			foreach (DataRow row in _foreignDataTable.Rows)
			{
				if (row.RowState != DataRowState.Deleted
					&& Convert.ToString(row[_foreignBaseColumn]) == baseValue
					&& Convert.ToString(row[_foreignValueColumn]) == value)
				{
					return row;
				}
			}
			return null;
		}
	}
}

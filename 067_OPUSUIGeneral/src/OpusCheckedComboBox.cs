using System;
using System.ComponentModel;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// Combo box whose drop-down is a checked list: several items can be ticked, and the box shows
	/// the ticked items' texts joined by ValueSeparator. Items, checks and ItemCheck belong to the list.
	/// </summary>
	[ToolboxBitmap(typeof(ComboBox))]
	public class OpusCheckedComboBox : ComboBox {

		private readonly CheckedListBox _list;
		private readonly ToolStripDropDown _dropDown;
		private string _valueSeparator = ", ";

		/// <summary>
		/// Raised before an item's check state changes (as CheckedListBox.ItemCheck).
		/// </summary>
		public event ItemCheckEventHandler ItemCheck;

		public OpusCheckedComboBox() {
			_list = new CheckedListBox();
			_list.BorderStyle = BorderStyle.None;
			_list.IntegralHeight = false;
			_list.ItemCheck += new ItemCheckEventHandler(List_ItemCheck);
			ToolStripControlHost host = new ToolStripControlHost(_list);
			host.Margin = Padding.Empty;
			host.Padding = Padding.Empty;
			host.AutoSize = false;
			_dropDown = new ToolStripDropDown();
			_dropDown.Padding = Padding.Empty;
			_dropDown.Items.Add(host);
		}

		/// <summary>
		/// The items of the drop-down list.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public new CheckedListBox.ObjectCollection Items {
			get { return _list.Items; }
		}

		[Browsable(false)]
		public CheckedListBox.CheckedItemCollection CheckedItems {
			get { return _list.CheckedItems; }
		}

		[Browsable(false)]
		public CheckedListBox.CheckedIndexCollection CheckedIndices {
			get { return _list.CheckedIndices; }
		}

		[DefaultValue(false)]
		public bool CheckOnClick {
			get { return _list.CheckOnClick; }
			set { _list.CheckOnClick = value; }
		}

		/// <summary>
		/// Put between the texts of the ticked items in the box.
		/// </summary>
		[DefaultValue(", ")]
		public string ValueSeparator {
			get { return _valueSeparator; }
			set {
				_valueSeparator = value;
				ShowCheckedText(-1, CheckState.Unchecked);
			}
		}

		public new string DisplayMember {
			get { return _list.DisplayMember; }
			set {
				_list.DisplayMember = value;
				ShowCheckedText(-1, CheckState.Unchecked);
			}
		}

		public new string ValueMember {
			get { return _list.ValueMember; }
			set { _list.ValueMember = value; }
		}

		public bool GetItemChecked(int index) {
			return _list.GetItemChecked(index);
		}

		public CheckState GetItemCheckState(int index) {
			return _list.GetItemCheckState(index);
		}

		public void SetItemChecked(int index, bool value) {
			_list.SetItemChecked(index, value);
		}

		public void SetItemCheckState(int index, CheckState value) {
			_list.SetItemCheckState(index, value);
		}

		private void List_ItemCheck(object sender, ItemCheckEventArgs e) {
			if (ItemCheck != null)
				ItemCheck(this, e);
			ShowCheckedText(e.Index, e.NewValue);
		}

		/// <summary>
		/// Writes the ticked items' texts into the box. changedIndex is the item whose state is about
		/// to become newValue (ItemCheck comes before the list stores it); -1 for none.
		/// </summary>
		private void ShowCheckedText(int changedIndex, CheckState newValue) {
			StringBuilder text = new StringBuilder();
			for (int i = 0; i < _list.Items.Count; i++) {
				bool isChecked = (i == changedIndex) ? newValue != CheckState.Unchecked : _list.GetItemChecked(i);
				if (!isChecked)
					continue;
				if (text.Length > 0)
					text.Append(_valueSeparator);
				text.Append(_list.GetItemText(_list.Items[i]));
			}
			base.Text = text.ToString();
		}

		protected override void OnDropDown(EventArgs e) {
			base.OnDropDown(e);
			// The combo's own list stays closed; the checked list opens under the box instead.
			BeginInvoke(new MethodInvoker(ShowList));
		}

		private void ShowList() {
			DroppedDown = false;
			int height = Math.Max(_list.ItemHeight, 1) * Math.Min(Math.Max(_list.Items.Count, 1), MaxDropDownItems) + 4;
			_list.Size = new Size(Math.Max(Width, DropDownWidth), height);
			_dropDown.Items[0].Size = _list.Size;
			_dropDown.Show(this, new Point(0, Height));
			_list.Focus();
		}

		protected override void OnKeyPress(KeyPressEventArgs e) {
			// The text is made from the ticked items only.
			e.Handled = true;
			base.OnKeyPress(e);
		}

		protected override void Dispose(bool disposing) {
			if (disposing) {
				_dropDown.Dispose();
			}
			base.Dispose(disposing);
		}
	}
}

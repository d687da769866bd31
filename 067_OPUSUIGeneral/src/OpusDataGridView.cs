using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.General {
	/// <summary>
	/// DataGridView of the OPUS screens, with the column helper the screens build their grids with
	/// (as OpusDataGrid has for the old DataGrid).
	/// </summary>
	[ToolboxBitmap(typeof(DataGridView))]
	public class OpusDataGridView : DataGridView {

		public OpusDataGridView()
			: base() {
		}

		/// <summary>
		/// Adds a text column named and bound after dataPropertyName.
		/// </summary>
		public DataGridViewTextBoxColumn OpusCreateColumn(string dataPropertyName) {
			DataGridViewTextBoxColumn column = new DataGridViewTextBoxColumn();
			column.Name = dataPropertyName;
			column.DataPropertyName = dataPropertyName;
			this.Columns.Add(column);
			return column;
		}

		/// <summary>
		/// Adds a text column named and bound after dataPropertyName, with headerText as its header.
		/// </summary>
		public DataGridViewTextBoxColumn OpusCreateColumn(string dataPropertyName, string headerText) {
			DataGridViewTextBoxColumn column = OpusCreateColumn(dataPropertyName);
			column.HeaderText = headerText;
			return column;
		}

		/// <summary>
		/// As above, with the alignment of the column's cells.
		/// </summary>
		public DataGridViewTextBoxColumn OpusCreateColumn(string dataPropertyName, string headerText, DataGridViewContentAlignment alignment) {
			DataGridViewTextBoxColumn column = OpusCreateColumn(dataPropertyName, headerText);
			column.DefaultCellStyle.Alignment = alignment;
			return column;
		}
	}
}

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
	}
}

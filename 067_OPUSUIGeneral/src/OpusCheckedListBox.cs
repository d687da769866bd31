/*
 * Adds bulk checking to a CheckedListBox: CheckAll sets every item to one state, and IsAllChecked
 * reports whether every item is checked.
 */
namespace OPUS.UI.General {
	using System.Windows.Forms;
	using System.Drawing;

	[ToolboxBitmap (typeof(CheckedListBox))]	
	public class OpusCheckedListBox : CheckedListBox {
		public OpusCheckedListBox() {
			}
		public void CheckAll(bool isChecked){
			if (Items.Count != 0) {
				for (int i = 0; i < Items.Count; i++) {
					SetItemChecked(i, isChecked);
					}
				}
			}

        /// <summary>
        /// An empty list reports false, not true.
        /// </summary>
        public bool IsAllChecked() {
			bool all = false;
			if (Items.Count != 0) {
				all = true;
				for (int i =0; i < Items.Count;i++) {
					all = all && GetItemChecked(i);
					}
				}
			else {
				all = false;
				}

			return all;
			}
		}
	}

/*
 * A MenuItem that carries extra caller data: an integer ItemData, a Tag, an AutoInvoice flag and a
 * stored Parent item. The overloaded constructors set these values and pass the text and click
 * handler to the base item. Fields a constructor does not take keep their defaults: 0, null or
 * false.
 */
using System.Windows.Forms;
using System;
using System.Drawing;

namespace OPUS.UI.General {
	[ToolboxBitmap(typeof(System.Windows.Forms.MenuItem))]
	public class OpusMenuItem : System.Windows.Forms.MenuItem 
	{
		private int _itemData;		private MenuItem _parent;
		public bool AutoInvoice;

		public OpusMenuItem(string text, bool isChecked, EventHandler onClick, object tag, bool autoInvoice)  : base(text,onClick)		{
			this.Tag=tag;			this.Checked = isChecked;
			this.AutoInvoice = autoInvoice;		}

		public OpusMenuItem()		{
		}

		public OpusMenuItem(string text) : base(text)		{
		}
		
		public OpusMenuItem(string text, object tag) : base(text)		{
			this.Tag=tag;		}
		public OpusMenuItem(string text, bool isChecked, EventHandler onClick, int itemData, object tag)  : base(text,onClick)		{
			this.Tag=tag;
			_itemData=itemData;
			this.Checked = isChecked;		}

		public OpusMenuItem(string text, bool isChecked, EventHandler onClick, int itemData)  : base(text,onClick)		{
			
			_itemData=itemData;
			this.Checked = isChecked;		}

		public int ItemData 
		{
			get{return _itemData;}			set{_itemData=value;}
		}

		public OpusMenuItem(string text, bool isChecked, EventHandler onClick, object tag, MenuItem parent)  : base(text,onClick)
		{
			this.Tag=tag;

			_parent = parent;
			this.Checked = isChecked;
		}

		public OpusMenuItem(string text, bool isChecked, EventHandler onClick, int itemData, MenuItem parent)  : base(text,onClick)
		{
			_itemData=itemData;

			_parent = parent;
			this.Checked = isChecked;
		}
		/// <summary>
		/// This hides the base MenuItem.Parent. Through an OpusMenuItem reference it returns the
		/// stored item, not the menu that actually contains this item. It stays null unless a
		/// parent constructor or the setter supplied one.
		/// </summary>
		public MenuItem Parent 
		{
			get{return _parent;}
			set{
				_parent=value;
			}		}	}
}

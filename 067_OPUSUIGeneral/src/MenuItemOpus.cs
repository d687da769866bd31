/*
 * Extends the WinForms MenuItem with a check state, a click handler, and either an object tag or
 * an integer, plus a stored parent menu item that handlers can read back from the clicked item.
 */
using System;

using System.Windows.Forms;

namespace OPUS.UI.General
{
    public class MenuItemOpus: MenuItem
    {
        private Int32 _itemData;
        private MenuItem _parent;

        /// <summary>
        /// base(text, onClick) attaches onClick to the Click event. Overloads that take a tag leave
        /// ItemData at 0, and those that take an int leave Tag null.
        /// </summary>
        public MenuItemOpus(string text, bool isChecked, EventHandler onClick, object tag) : base (text, onClick)
        {
            Tag = tag;
            Checked = isChecked;
        }

        public MenuItemOpus(string text, bool isChecked, EventHandler onClick, int itemData)
            : base (text, onClick)
        {
            _itemData = itemData;
            Checked = isChecked;
        }

        public MenuItemOpus(string text, bool isChecked, EventHandler onClick, object tag, MenuItem parent) : base (text, onClick)
        {
            Tag = tag;
            _parent = parent;
            Checked = isChecked;
        }

        public MenuItemOpus(string text, bool isChecked, EventHandler onClick, int itemData, MenuItem parent) : base (text, onClick)
        {
            _itemData = itemData;
            _parent = parent;
            Checked = isChecked;
        }

        public Int32 ItemData
        {
            get { return _itemData; }
            set { _itemData = value;  }
        }

        /// <summary>
        /// Returns only the item stored by the constructor or the setter. Nothing here updates it
        /// when the item is added to a menu.
        /// </summary>
        public MenuItem Parent
        {
            get { return _parent; }
            set { _parent = value; }
        }
    }
}

/*
 * Event argument types that hand either a whole OpusGhostList or a single OpusGhostListItem to
 * handlers. Both store the value as given, null included, and a handler can swap in another
 * through the setter.
 */
using System;
using System.Collections.Generic;

namespace OPUS.UI.Scheduler
{
	public class OpusGhostListEventArgs : EventArgs
	{
		public OpusGhostListEventArgs(OpusGhostList list)
		{
			_list = list;
		}

		private OpusGhostList _list = null;

		public OpusGhostList List
		{
			get { return _list; }
			set { _list = value; }
		}
	}

	public class OpusGhostListItemEventArgs : EventArgs
	{
		public OpusGhostListItemEventArgs(OpusGhostListItem listItem)
		{
			_listItem = listItem;
		}

		private OpusGhostListItem _listItem = null;

		public OpusGhostListItem ListItem
		{
			get { return _listItem; }
			set { _listItem = value; }
		}
	}
}

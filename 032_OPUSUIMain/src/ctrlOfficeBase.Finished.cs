// ctrlComputer, ctrlOffice and ctrlRoom tell when a save, delete or undo is done (OnSaveFinished(this) ...), and the
// computer wizard's page listens to SaveFinished.
using System;

namespace OPUS.UI.Main
{
	public partial class ctrlOfficeBase
	{
		public event EventHandler SaveFinished;
		public event EventHandler DeleteFinished;
		public event EventHandler UndoFinished;

		protected void OnSaveFinished(object sender)
		{
			if (SaveFinished != null)
				SaveFinished(sender, EventArgs.Empty);
		}

		protected void OnDeleteFinished(object sender)
		{
			if (DeleteFinished != null)
				DeleteFinished(sender, EventArgs.Empty);
		}

		protected void OnUndoFinished(object sender)
		{
			if (UndoFinished != null)
				UndoFinished(sender, EventArgs.Empty);
		}
	}
}

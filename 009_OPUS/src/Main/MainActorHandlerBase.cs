/*
 * Holds the source DataRow and the wrapped actor, and creates the actor from the row on the first
 * Data access if none has been set. The DataRow constructor calls the virtual RefreshData, so a
 * subclass override runs before the subclass constructor body.
 */
namespace OPUS.Main
{
	using System.Data;
	using System.Data.SqlClient;
	using OPUS.Data.Main;

	public class MainActorHandlerBase
	{
		private DataRow _dr;
		protected OPUS.Data.Main.MainActor _mainActor;
		protected bool? _orthodontist;
		 
		public MainActorHandlerBase()
		{
		}

		public MainActorHandlerBase(DataRow dr)
		{
			drActor = dr;
			_mainActor = new OPUS.Data.Main.MainActor(dr);
			RefreshData();
		}

		public virtual void RefreshData()
		{
		}

		public DataRow drActor
		{
			get { return _dr; }
			set { _dr = value; }
		}

		public virtual OPUS.Data.Main.MainActor Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new OPUS.Data.Main.MainActor(drActor);

				return _mainActor;
			}
		}

	}
}

/*
 * Builds a MainActor from the given row, after the base has already built one and run RefreshData.
 * The actor is exposed through a lazily created Data.
 */
namespace OPUS.Main
{
	using System.Data;
	using System.Data.SqlClient;

	using OPUS.General;
	using OPUS.Data.Main;
	
	public class MainActorHandler : MainActorHandlerBase
	{
		public MainActorHandler()
		{
		}


		public MainActorHandler(DataRow dr):base(dr)
		{
			_mainActor = new OPUS.Data.Main.MainActor(dr);
		}

		public OPUS.Data.Main.MainActor Data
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

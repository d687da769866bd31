/*
 * Hides the base Data with the same lazily created Business wrapper. The DataRow constructor
 * replaces the Business the base has already built, and the ID constructor leaves all lookup work
 * to the base.
 */
namespace OPUS.Global
{
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class BusinessHandler : BusinessHandlerBase
	{
		public BusinessHandler()
		{
		}

		public BusinessHandler(DataRow dr):base(dr)
		{
			_mainActor = new Business(dr);
		}

		public BusinessHandler(int actorID):base(actorID)
		{
		}

		public new OPUS.Data.Main.Business Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Business(drActor);
				return (OPUS.Data.Main.Business)_mainActor;
			}
		}
	}
}

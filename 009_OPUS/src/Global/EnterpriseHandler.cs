/*
 * Hides the base Data with the same lazily created Enterprise wrapper. The DataRow constructor
 * replaces the Enterprise the base has already built, and the ID constructor defers to the base
 * lookup.
 */
namespace OPUS.Global
{
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;


	public class EnterpriseHandler : EnterpriseHandlerBase
	{
		public EnterpriseHandler()
		{
		}

		public EnterpriseHandler(DataRow dr):base(dr)
		{
			_mainActor = new Enterprise(dr);
		}

		public EnterpriseHandler(int actorID):base(actorID)
		{
		}

		public new Enterprise Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Enterprise(drActor);
				return (Enterprise)_mainActor;
			}
		}
	}
}

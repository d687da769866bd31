/*
 * Wraps a NatRegPerson built from a DataRow and hides the base Data with a lazily created
 * NatRegPerson. There is no lookup by ID.
 */
namespace OPUS.Global
{
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class NatRegPersonHandlerBase : MainActorHandler
	{
		public NatRegPersonHandlerBase()
		{
		}

		public NatRegPersonHandlerBase(DataRow dr):base(dr)
		{
			_mainActor = new NatRegPerson(dr);
		}

		public new NatRegPerson Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new NatRegPerson(drActor);
				return (NatRegPerson)_mainActor;
			}
		}
	}
}

/*
 * Hides the base Data with the same lazily created Employee wrapper. The DataRow constructor
 * replaces the Employee the base has already built, and the ID constructor leaves the lookup to
 * the base.
 */
namespace OPUS.Global
{
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class EmployeeHandler : EmployeeHandlerBase
	{
		public EmployeeHandler()
		{
		}

		public EmployeeHandler(DataRow dr):base(dr)
		{
			_mainActor = new Employee(dr);
		}

		public EmployeeHandler(int actorID):base(actorID)
		{
		}

		public new OPUS.Data.Main.Employee Data
		{
			set { _mainActor = value; }
			get
			{
				if (_mainActor == null)
					_mainActor = new Employee(drActor);
				return (OPUS.Data.Main.Employee)_mainActor;
			}
		}
	}
}

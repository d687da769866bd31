/*
 * Wraps an employee actor as an Employee, taken from a DataRow or fetched by ID from the web
 * service with its basic data and hour settings, and loads that employee's permissions for the
 * role flags. Permission loading reads Data.ActorID, so the actor or drActor has to be in place
 * before IniPermissions runs.
 */
namespace OPUS.Global
{
	using System;
	using System.Data;
	using OPUS.Main;
	using OPUS.Data.Main;
	using OPUS.General;

	public class EmployeeHandlerBase : MainActorHandler
	{
		OPUSPermission _permission;

		public EmployeeHandlerBase()
		{
			IniPermissions();
		}

		public EmployeeHandlerBase(DataRow dr):base(dr)
		{
			_mainActor = new Employee(dr);
			IniPermissions();
		}

		public EmployeeHandlerBase(int actorID)
		{
			DataSet objDataSet = OpusGlobal.Instance().MainWebService.GetEmployeeDynamicByID(EmployeeDataSelection.BasicWithHourSettings, actorID);
			if (objDataSet.Tables.Contains("Employee") && objDataSet.Tables["Employee"].Rows.Count > 0)
			{
				drActor = objDataSet.Tables["Employee"].Rows[0];
				_mainActor = new Employee(drActor);
			}
			IniPermissions();
			RefreshData();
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

		public bool Orthodontist 
		{ 
			get 
			{
				// The first permission answer is cached in the base's nullable field. Assigning a
				// value overrides the check from then on, while the other role flags query the
				// permissions on every read.
				if (!_orthodontist.HasValue)
                    _orthodontist = Permission.HasAccess(Entity.Orthodontist, OPUS.Main.Permission.WRITE);
				return _orthodontist.Value;
			}
			set { _orthodontist = value; }
		}

		public bool DentalSurgeon
		{
			get 
			{
				return Permission.HasAccess(Entity.DentalSurgeon, OPUS.Main.Permission.WRITE);
			}
		}

		public bool Psychologist
		{
			get 
			{
				return Permission.HasAccess(Entity.PsychologyPatient, OPUS.Main.Permission.WRITE);
			}
		}


		/// <summary>
		/// The permission object is created on first access if none was set.
		/// </summary>
		internal OPUSPermission Permission
		{
			get 
			{ 
				if (_permission == null)
					_permission = new OPUSPermission();
				return _permission;
			}
			set { _permission = value; }
		}

		/// <summary>
		/// Any existing permission object is reused and reloaded for the current actor.
		/// </summary>
		public void IniPermissions()
		{
			if (_permission == null)
				_permission = new OPUSPermission();
				
			_permission.LoadEmployeePermission(Data.ActorID);
		}
	}
}

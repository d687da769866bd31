/*
 * Reports whether the bin file has been read by delegating to MainFetcher, and holds helpers that
 * append Computer, Business and Employee rows to a caller's DataSet. Five fetchers are created
 * lazily and passed through IniDataAccessor each time their properties are read. The row helpers
 * turn empty strings into DBNull through StringToNull before storing them. Each helper discards
 * any exception, so a row that fails to build is not added and the caller gets no signal.
 */
using System;
using System.Data;
using OPUS.DataAccess.Main;
using OPUS.General;
using OPUS.Data.Main;


namespace OPUS.Server.Facade
{
	/// <summary>
	/// Summary description for ReadBinFileIntoDBServices.
	/// </summary>
	public class ReadBinFileIntoDBServices : BaseServices
	{
		#region Member variables
		private TeamFetcher _objDBTeamFet;
		private BusinessFetcher _objDBBusinessFet;
		private EmployeeFetcher _objDBEmployeeFet;
		private MainFetcher _objDBMainFet;
		private OfficeFetcher _objDBOfficeFet;
		#endregion
		
		#region Constructors
		public ReadBinFileIntoDBServices()
		{
	
		}
		#endregion
		#region Protected methods

        /// <summary>
        /// Follows the same lazy pattern as the other fetcher properties: one instance per service
        /// object, re-initialised on every read, and replaceable through the setter.
        /// </summary>
        protected virtual OfficeFetcher objDBOfficeFet
        {
            get
            {
                if (_objDBOfficeFet == null)
                {
                    _objDBOfficeFet = new OfficeFetcher();
                }
                IniDataAccessor(_objDBOfficeFet);
                return _objDBOfficeFet;
            }
            set { _objDBOfficeFet = value; }
        }
		protected virtual MainFetcher objDBMainFet
		{
			get
			{
				if(_objDBMainFet == null)
				{
					_objDBMainFet = new MainFetcher();
				}

				IniDataAccessor(_objDBMainFet);
			
				return _objDBMainFet;
			}
			set{_objDBMainFet = value;}
		}

		protected virtual EmployeeFetcher objDBEmployeeFet
		{
			get
			{
				if(_objDBEmployeeFet == null)
				{
					_objDBEmployeeFet = new EmployeeFetcher();
				}

				IniDataAccessor(_objDBEmployeeFet);
			
				return _objDBEmployeeFet;
			}
			set{_objDBEmployeeFet = value;}
		}

		protected virtual BusinessFetcher objDBBusinessFet
		{
			get
			{
				if(_objDBBusinessFet == null)
				{
					_objDBBusinessFet = new BusinessFetcher();
				}

				IniDataAccessor(_objDBBusinessFet);
			
				return _objDBBusinessFet;
			}
			set{_objDBBusinessFet = value;}
		}

		protected virtual TeamFetcher objDBTeamFet
		{
			get
			{
				if(_objDBTeamFet == null)
				{
					_objDBTeamFet = new TeamFetcher();
				}

				IniDataAccessor(_objDBTeamFet);
			
				return _objDBTeamFet;
			}
			set{_objDBTeamFet = value;}
		}
		#endregion

		#region Private methods
		/// <summary>
		/// Kopiera rader till en ny datatable för klinikstruktur
		/// </summary>
		/// <param name="dsComputer"></param>
		/// <param name="room_ID"></param>
		/// <param name="office_ID"></param>
		/// <param name="computerName"></param>
		/// <param name="description"></param>
		private void AddComputer(DataSet dsComputer,string room_ID, string office_ID, string computerName, string description)
		{
			// Requires a table named Computer with the four columns used below. A missing table, a
			// missing column or a rejected value throws inside the try, and the empty catch
			// discards it, leaving dsComputer without the new row.
			try
			{
				
				DataRow drComp = dsComputer.Tables["Computer"].NewRow();
				drComp["Room_ID"]       = StringToNull(room_ID);
				drComp["Office_ID"]     = StringToNull(office_ID);
				drComp["ComputerName"]  = StringToNull(computerName);
				drComp["Description"]   = StringToNull(description);

				dsComputer.Tables["Computer"].Rows.Add(drComp);
			}
			catch
			{
			}
		}

		/// <summary>
		/// Kopiera rader till en ny datatable för Business
		/// </summary>
		/// <param name="dsBusiness"></param>
		/// <param name="BusinessName"></param>
		/// <param name="respEmployee_ID"></param>
		/// <param name="org_ID"></param>
		/// <param name="orgNo"></param>
		private void AddBusiness(DataSet dsBusiness, string BusinessName, string respEmployee_ID, string org_ID, string orgNo)
		{
			try
			{
				
				DataRow drBus = dsBusiness.Tables["Business"].NewRow();
				// The business name goes into CompanyName and org_ID into Enterprise_ID, so the
				// column names differ from the parameter names.
				drBus["CompanyName"]       = StringToNull(BusinessName);
				drBus["RespEmployee_ID"]     = StringToNull(respEmployee_ID);
				drBus["Enterprise_ID"]     = StringToNull(org_ID);
				drBus["OrgNo"]  = StringToNull(orgNo);

				dsBusiness.Tables["Business"].Rows.Add(drBus);
			}
			catch
			{
			}
		}
		private void AddEmployee(DataSet dsEmployee, string title, string initials, string firstName, string lastName,int employeeNo, bool active)
		{
			try
			{
				
				DataRow drEmployee = dsEmployee.Tables["Employee"].NewRow();
				drEmployee["Title"]       = StringToNull(title);
				drEmployee["Initials"]     = StringToNull(initials);
				drEmployee["FirstName"]     = StringToNull(firstName);
				drEmployee["LastName"]  = StringToNull(lastName);
				// EmployeeNo and Active are stored as given, without StringToNull, because they
				// are not strings. Only the four text fields turn empty into DBNull.
				drEmployee["EmployeeNo"]  = employeeNo;
				drEmployee["Active"]  = active;

				dsEmployee.Tables["Employee"].Rows.Add(drEmployee);
			}
			catch
			{
			}
		}
		/// <summary>
		/// konverterar strängen till Null i SQL om strängen är tom
		/// </summary>
		/// <param name="text"></param>
		/// <returns></returns>
		private object StringToNull(string text)
		{
			// Only the exact empty string becomes DBNull. A null is returned as null, and
			// whitespace such as " " stays text. For example, "" gives DBNull.Value and "A1" gives
			// "A1".
			if (text == "")
				return  System.DBNull.Value;
			else
				return text;
		}
		#endregion

		#region Public methods
	
		/// <summary>
		/// Kolla om binFile är inläst
		/// </summary>
		public virtual bool BinFileIsRead()
		{			
			// Delegates to MainFetcher through the lazily initialised property.
			return objDBMainFet.BinFileIsRead();
		}
		#endregion

		
	}
}

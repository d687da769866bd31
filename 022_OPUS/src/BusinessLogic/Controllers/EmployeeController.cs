/*
 * Answers employee queries for callers by handing each request to the facade's employee reader or
 * writer accessors and returning their result unchanged. The exceptions are the two lookups by
 * licence ID and employee number, which query the Employee table directly with parameterized SQL
 * through DatabaseFactory. The controller holds no state, so calls need no particular order.
 */
using System.Collections.Generic;
using System.Data;
using OPUS.Data.Main;
using static OPUS.BusinessLogic.DA.FacadeDB;

namespace OPUS.BusinessLogic.Controllers
{
    public class EmployeeController
    {
        public EmployeeController()
        {}


        public DataSet GetWorkerGroups(int wgid)
        {
            return DA.FacadeDB.EmployeeAccessorReader.GetWorkerGroups(wgid);

        }

        public DataSet GetUniEmployeeById(int actorID)
        {

            return DA.FacadeDB.EmployeeAccessorReader.GetUniEmployee(actorID);
        }

        /// <summary>
        /// Updates the Uni employee and replicates the change to its source.
        /// </summary>
        public DataSet UpdateUniEmployee(DataSet ds, int workerGroupID)
        {
            // The writer performs the update and the replication described above; the dataset this
            // returns is whatever that writer produces.
            return DA.FacadeDB.EmployeeAccessorWriter.updateUniEmployeeToSource(ds, workerGroupID);
        }


        public DataSet GetEmployeeById(int actorID)
        {
            // The employee is read with the Address selection of the dynamic reader, so no other
            // selection can be requested through this method.
            return EmployeeAccessorReader.GetEmployeeDynamicByID(EmployeeDataSelection.Address, actorID);
        }
        public DataSet GetAllEmployees(string firstName, string lastName, string title, string companyName, bool onlyActive = false)
        {
            // The onlyActive flag defaults to false when omitted and is forwarded unchanged, along
            // with every search string.
            return EmployeeAccessorReader.GetAllEmployees(firstName, lastName, title, companyName, onlyActive);
        }
        public DataSet GetEmployeeBySSN(string ssn)
        {
            return EmployeeAccessorReader.GetEmployeeBySSN(ssn);
        }
        public DataSet GetExternalEmployeeBusinesses()
        {
            return EmployeeAccessorReader.GetExternalEmployeeBusinesses();
        }
        public DataSet GetExternalSpecialistsDentists(string companyName, string firstName, string lastName, string title, int actorType, bool onlyActive = false)
        {
            return EmployeeAccessorReader.GetExternalSpecialistsDentists(companyName, firstName, lastName, title, actorType, onlyActive);
        }

        public int GetEmployeeActorIdByEmployeeTypeId(string employeeId, string employeeTypeId)
        {
            return EmployeeAccessorReader.GetEmployeeActorIdByEmployeeTypeId(employeeId, employeeTypeId);
        }

        public DataSet GetEmployeeByEmployeeLicenseID(int elid)
        {
            // The licence ID is bound as a SQL parameter rather than concatenated into the text,
            // so its value never becomes part of the command.
            string sql = "SELECT * FROM Employee where EmployeeLicenseID = @EmployeeLicenseID";
            var parameter = new List<System.Data.SqlClient.SqlParameter>() {
                new System.Data.SqlClient.SqlParameter("@EmployeeLicenseID", elid),
            };

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, null, parameter, null, 30, CommandType.Text);
        }

        public DataSet GetEmployeeByEmployeeNo(int employeeNo)
        {
            
            // SELECT * returns every column, so the dataset's columns follow the Employee table's
            // definition.
            string sql = "SELECT * FROM Employee WHERE EmployeeNo = @EmployeeNo";
            var parameter = new List<System.Data.SqlClient.SqlParameter>() {
                new System.Data.SqlClient.SqlParameter("@EmployeeNo", employeeNo),
            };
            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, null, parameter, null, 30, CommandType.Text);
        }



    }
}

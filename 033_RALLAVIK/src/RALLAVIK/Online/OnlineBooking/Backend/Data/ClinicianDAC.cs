/*
 * Reads clinicians from Employee joined to lnkEmployeeBusiness, and looks up an employee's first
 * and second PRIDE employee in EmployeeActor. Each clinician lookup appends its own WHERE clause
 * to one shared SELECT and goes through Read, which maps every row to a Clinician. Because of the
 * join, one employee linked to several clinics yields one Clinician per link.
 */
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// The clinicians (employees) of the clinic database and the clinics they work at
    /// (lnkEmployeeBusiness), read as the full database read does.
    /// </summary>
    public sealed class ClinicianDAC : BaseDAC, IClinicianDAC
    {
        /// <summary>
        /// The LEFT JOIN keeps employees without a clinic link; their null Business_ID becomes
        /// ClinicID 0 in Read.
        /// </summary>
        private const string ClinicianSelect = @"
SELECT e.ActorID, e.Title, e.FirstName, e.LastName, e.Active, leb.Business_ID, e.EmailExtraNet AS ExternalID
  FROM Employee e
  LEFT JOIN lnkEmployeeBusiness leb ON leb.Employee_ID = e.ActorID";

        public ClinicianDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// With several links, FirstOrDefault keeps whichever row comes first, so ClinicID is that
        /// link's clinic; null when no active, licensed employee matches.
        /// </summary>
        public Clinician GetActiveClinicianById(int employeeId) =>
            Read(ClinicianSelect + " WHERE e.ActorID = @employeeId AND e.Active = 1 AND e.ActiveLicense = 1", new SqlParameter("@employeeId", employeeId)).FirstOrDefault();

        /// <summary>
        /// Unlike the active lookup, inactive or unlicensed employees are found too, with Active
        /// false.
        /// </summary>
        public Clinician GetClinicianById(int employeeId) =>
            Read(ClinicianSelect + " WHERE e.ActorID = @employeeId", new SqlParameter("@employeeId", employeeId)).FirstOrDefault();

        /// <summary>
        /// Filtering on leb.Business_ID drops unlinked employees, so this acts as an inner join.
        /// </summary>
        public IQueryable<Clinician> GetCliniciansByClinic(Clinic clinic) =>
            Read(ClinicianSelect + " WHERE leb.Business_ID = @clinicId AND e.Active = 1 AND e.ActiveLicense = 1", new SqlParameter("@clinicId", clinic.ID)).AsQueryable();

        /// <summary>The clinician's first PRIDE employee (the assistant booked with the clinician), if any.</summary>
        public int? GetPrideEmployee1(int employeeId) =>
            ExecuteScalar("SELECT Pride1Emp_ID FROM EmployeeActor WHERE ActorID = @employeeId", new SqlParameter("@employeeId", employeeId));

        /// <summary>The clinician's second PRIDE employee, if any.</summary>
        public int? GetPrideEmployee2(int employeeId) =>
            ExecuteScalar("SELECT Pride2Emp_ID FROM EmployeeActor WHERE ActorID = @employeeId", new SqlParameter("@employeeId", employeeId));

        /// <summary>
        /// Order counts from 0 within this result only.
        /// </summary>
        private System.Collections.Generic.List<Clinician> Read(string sql, SqlParameter parameter)
        {
            return ExecuteQuery(sql, parameter).Tables[0].Rows.Cast<DataRow>()
                .Select((row, order) => new Clinician(row.Field<int>("ActorID"), row.Field<string>("Title") ?? "", row.Field<string>("FirstName") ?? "", row.Field<string>("LastName") ?? "")
                {
                    ClinicID = row.Field<int?>("Business_ID") ?? 0,
                    ExternalID = row.Field<string>("ExternalID") ?? "",
                    Active = row.Field<bool?>("Active") ?? false,
                    Order = order
                })
                .ToList();
        }
    }
}

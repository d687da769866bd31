/*
 * Reads, in one query, every booking model enabled for at least one web action (create, change or
 * cancel) and maps each row to a Treatment.
 */
using System;
using System.Data;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// The treatments (booking models) usable on the web, read as the full database read does.
    /// </summary>
    public sealed class TreatmentDAC : BaseDAC, ITreatmentDAC
    {
        public TreatmentDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        public IQueryable<Treatment> GetTreatments()
        {
            var ds = ExecuteQuery(@"
SELECT BookingModelID, BookingModelName, BookingCategory_GUID, Duration, ChangeInWebLimit,
       UseInCreateInWeb, UseInChangeInWeb, UseInCancelInWeb, OnlineDescription AS Description
  FROM BookingModel
 WHERE UseInCreateInWeb = 1 OR UseInChangeInWeb = 1 OR UseInCancelInWeb = 1");

            // ToList runs the mapping once, so the returned IQueryable works over an in-memory
            // list and later filters never reach the database. A null description becomes "", and
            // a null change limit or category stays null. A null in Duration or in a flag column
            // makes Field throw.
            return ds.Tables[0].Rows.Cast<DataRow>()
                .Select(row => new Treatment(row.Field<int>("BookingModelID"), row.Field<string>("BookingModelName"), row.Field<int>("Duration"),
                    row.Field<int?>("ChangeInWebLimit"), row.Field<string>("Description") ?? "",
                    row.Field<bool>("UseInCreateInWeb"), row.Field<bool>("UseInChangeInWeb"), row.Field<bool>("UseInCancelInWeb"),
                    row.Field<Guid?>("BookingCategory_GUID")))
                .ToList()
                .AsQueryable();
        }
    }
}

/*
 * Writes a journal row when a booking is cancelled or moved. Both public methods go through
 * InsertInternal. It runs one batch that looks up the license IDs of the booking's clinician and
 * clinic and then inserts the row. The row's text is built in the culture given to the
 * constructor.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;

using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using System.Globalization;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public class JournalDAC : BaseDAC, Data.IJournalDAC
    {
        private string _culture;
        /// <summary>
        /// Written to the Kode column as the entry type, as is the reschedule value.
        /// </summary>
        private const int CancellationRecordType = 3100;
        private const int RescheduleRecordType = 21000;
        private const string InsertQuery =
            "DECLARE @BID int = (SELECT EmployeeLicenseId from EmployeeActor WHERE ActorID = @clinicianId)" +
            "DECLARE @RID int = (SELECT BusinessLicenseID FROM BusinessActor WHERE ActorID = @clinicId)" +
            "INSERT INTO Journal (Bid, Rid, Pid, Tekst, Dato, Kode, Fakturert, User_ID, Status) VALUES (@BID, @RID, @patientId, @text, GetDate(), @entryType, @invoiced, @UserId, @Status)";

        public JournalDAC(ConnectionString connectionString, string culture) : base(connectionString)
        {
            _culture = culture;
        }

        /// <summary>
        /// Clinician, clinic and patient are taken from the booking passed in.
        /// </summary>
        public void RegisterReschedule(Booking originalBooking, int belsavelUserId)
        {
            InsertInternal(originalBooking, belsavelUserId, RescheduleMessage(), RescheduleRecordType);
        }

        private void InsertInternal(Booking originalBooking, int belsavelUserId, string text, int recordType)
        {
            // Every entry gets status U and is marked invoiced, whatever its type.
            var parameters = new List<SqlParameter>()
                {
                    new SqlParameter("@clinicianId", originalBooking.TimeSlot.ClinicianID),
                    new SqlParameter("@clinicId", originalBooking.TimeSlot.ClinicID),
                    new SqlParameter("@patientId", originalBooking.PatientID),
                    new SqlParameter("@UserId", belsavelUserId),
                    new SqlParameter("@entryType", recordType),
                    new SqlParameter("@text", text),
                    new SqlParameter("@Status", "U"),
                    new SqlParameter("@invoiced", true)
                };
            base.ExecuteNonQuery(InsertQuery, parameters, CommandType.Text);
        }

        public void RegisterCancellation(Booking cancelledBooking, int belsavelUserId)
        {
            InsertInternal(cancelledBooking, belsavelUserId, CancellationMessage(), CancellationRecordType);
        }

        /// <summary>
        /// The time text uses the application's local clock in the culture's short date-and-time
        /// pattern "g", while Dato uses the database clock. The switch compares the lowercased
        /// name, so "nb-NO" selects the Norwegian text. Both Swedish cultures share one text, and
        /// any other name falls back to English. A name CultureInfo cannot resolve throws before
        /// the switch.
        /// </summary>
        private string RescheduleMessage()
        {
            var culture = new CultureInfo(this._culture);
            var time = DateTime.Now.ToString("g", culture.DateTimeFormat);
            switch (_culture.ToLower())
            {
                case "sv-se":
                case "sv-fi":
                    return $"Flyttad tid {time} - patientens önskan (BELSAVEL)";
                case "nb-no":
                    return $"Flyttet {time} - patientens ønske (BELSAVEL)";
                case "fi-fi":
                    return $"Ajanvaraus siirretty {time} - potilaan pyynnöstä (BELSAVEL)";
                default:
                    return $"Moved appointment {time} - patient's request (BELSAVEL)";
            }
        }

        /// <summary>
        /// Follows the same culture rules as RescheduleMessage, with cancellation wording.
        /// </summary>
        private string CancellationMessage()
        {
            var culture = new CultureInfo(this._culture);
            var time = DateTime.Now.ToString("g", culture.DateTimeFormat);
            switch (_culture.ToLower())
            {
                case "sv-se":
                case "sv-fi":
                    return $"Avbokad tid {time} (BELSAVEL)";
                case "nb-no":
                    return $"Slettet/avbestilt timeavtale {time} (BELSAVEL)";
                case "fi-fi":
                    return $"Ajanvaraus peruttu {time} (BELSAVEL)";
                default:
                    return $"Cancelled appointment {time} (BELSAVEL)";
            }
        }
    }
}

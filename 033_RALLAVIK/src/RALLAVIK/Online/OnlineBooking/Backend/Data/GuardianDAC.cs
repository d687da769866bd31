/*
 * Loads the guardians linked to a patient by joining the actor table to the patient-guardian link
 * table. GetGuardiansForPatient runs the query, ParseData walks the first result table, and
 * ParseRow turns one row into a PatientGuardian.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using BookingCategory = Rallavik.Online.OnlineBooking.Model.BookingCategory;
using TimeSlot = Rallavik.Online.OnlineBooking.Model.TimeSlot;
using static log4net.Appender.ColoredConsoleAppender;
using Rallavik.Online.OnlineBooking.Enums;
using System.Dynamic;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public sealed class GuardianDAC : BaseDAC
    {
        public GuardianDAC(ConnectionString connectionString) : base(connectionString) { }

        public IEnumerable<PatientGuardian> GetGuardiansForPatient(Patient patient)
        {
            // The patient must not be null. Its Id is the only filter and is sent as a SQL
            // parameter.
            var parameters = new List<SqlParameter> { new SqlParameter("@id", patient.Id) };
            var resulttable = this.ExecuteQuery(@"SELECT
                lnk.GuardianAccess AS HasAccess,
                lnk.GuardianSMS AS SendSms,
				lnk.GuardianType AS GuardianType,
				m.Mobile AS MobilePhoneNumber,
                m.Email AS EMail,
                m.FirstName,
                m.LastName,
                m.BirthDate,
                m.PersonalNo
            FROM MainActor m
                JOIN lnkPatientGuardian lnk
                    ON m.ActorID = lnk.Guardian_ID
            WHERE lnk.Patient_ID = @id;", parameters, CommandType.Text);

            // A patient with no linked guardians yields an empty list, not null.
            return ParseData(resulttable.Tables[0]);
        }

        private IEnumerable<PatientGuardian> ParseData(DataTable patientGuardianData)
        {
            var patientGuardians = new List<PatientGuardian>();
            foreach (DataRow item in patientGuardianData.Rows)
            {
                patientGuardians.Add(ParseRow(item));
            }

            return patientGuardians;
        }

        /// <summary>
        /// A NULL BirthDate becomes DateTime.MinValue through GetValueOrDefault. SendSms and
        /// HasAccess are read as non-nullable bool, so a DBNull in either makes Field throw. The
        /// query names the column EMail while this reads Email; DataRow falls back to a
        /// case-insensitive name match when no exact match exists.
        /// </summary>
        private PatientGuardian ParseRow(DataRow item)
        {
            return new PatientGuardian
            {
                Id = new PersonalIdentification
                {
                    BirthDate = item.Field<DateTime?>("BirthDate").GetValueOrDefault(),
                    ExtraDigits = item.Field<string>("PersonalNo")
                },
                MobilePhoneNumber = item.Field<string>("MobilePhoneNumber"),
                Email = item.Field<string>("Email"),
                SendSms = item.Field<bool>("SendSms"),
                FirstName = item.Field<string>("FirstName"),
                LastName = item.Field<string>("LastName"),
                HasAccess = item.Field<bool>("HasAccess"),
                GuardianType = item.Field<GuardianType>("GuardianType")
            };
        }

    }
}

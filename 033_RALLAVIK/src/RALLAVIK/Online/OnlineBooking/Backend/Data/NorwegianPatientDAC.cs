/*
 * Inserts a patient with Norwegian-specific data in two stored procedure steps. First
 * [Insertpatient] runs with the shared parameters plus birth date, personal-number digits and sex.
 * Then [InsertPatientNo] runs for the new actor with fixed Norwegian defaults. Sex is derived from
 * the personal number by the Norwegian validator, and guardians are not supported.
 */
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	internal sealed class NorwegianPatientDAC : PatientDAC
	{
		public NorwegianPatientDAC(BELSAVEL.DesktopApplication.ConnectionString connectionString)
			: base(connectionString)
		{
		}

		internal override bool InsertPatient(int clinicID, int clinicianID, Patient patient)
		{
			List<SqlParameter> sqlParams = CreateInsertPatientInvariantParams(clinicID, clinicianID, patient);

			// country specific params
			PersonalIdentification personalNumber = patient.PersonalNumber;
			sqlParams.Add(new SqlParameter("@BirthDate", personalNumber.BirthDate));
			sqlParams.Add(new SqlParameter("@PersonalNo", personalNumber.ExtraDigits));
			sqlParams.Add(new SqlParameter("@Sex", GetGender(patient)));

			DataSet ds = ExecuteQuery("[Insertpatient]", sqlParams, CommandType.StoredProcedure);
			// The && short-circuits, so when the first procedure returns no row the second is
			// never called and false is returned. A true result requires both procedures to return
			// at least one row.
			return ds.Tables[0].Rows.Count != 0 && InsertPatientNo(ds);
		}

		private bool InsertPatientNo(DataSet ds)
		{
			// The new patient's id is the ActorID column of the first row returned by
			// [Insertpatient]; every other value is a fixed default or DBNull.
			List<SqlParameter> sqlParams = new List<SqlParameter>
			{
				new SqlParameter("@PatientID", ds.Tables[0].Rows[0]["ActorID"]),
				new SqlParameter("@NSBStatus", DBNull.Value),
				new SqlParameter("@NSBRullenr", DBNull.Value),
				new SqlParameter("@MarriedTo", DBNull.Value),
				new SqlParameter("@MarriedDate", DBNull.Value),
				new SqlParameter("@NTH", "0"),
				new SqlParameter("@SpecialDecease", "0"),
				new SqlParameter("@FreePrescriptionCardDate", DBNull.Value),
				new SqlParameter("@HandleInsurance", "0"),
				new SqlParameter("@MunicipalityName", DBNull.Value),
				new SqlParameter("@HealthGroup", DBNull.Value),
				new SqlParameter("@NoThanksToTreatment", "0"),
				new SqlParameter("@Fylke", DBNull.Value),
				new SqlParameter("@OrthoRefund", DBNull.Value),
				new SqlParameter("@CountryCode", "NO"),
				new SqlParameter("@School_ID", DBNull.Value),
				new SqlParameter("@Class", DBNull.Value),
				new SqlParameter("@ClassDate", DBNull.Value),
				new SqlParameter("@HasDNumber", "0"),
				new SqlParameter("@HasHNumber", "0"),
				new SqlParameter("@HasFHNumber", "0"),
				new SqlParameter("@FHNumber", DBNull.Value)
			};

			DataSet res = ExecuteQuery("[InsertPatientNo]", sqlParams, CommandType.StoredProcedure);
			return (res != null && res.Tables[0].Rows.Count > 0);
		}

		public override int GetGender(Patient patient)
		{
			var validator = new NorwegianPersonalNumberValidation();
			return validator.GetSex(patient.PersonalNumber);
		}

		/// <summary>
		/// Always throws NotSupportedException, so any base-class path that calls InsertGuardian
		/// fails for Norwegian patients.
		/// </summary>
		protected override void InsertGuardian(Patient pPatient, DataSet ds)
		{
			throw new NotSupportedException();
		}
	}
}

/*
 * Stores the contact details a patient entered during internet registration in
 * InternetBookingPatientRegistration, keyed by the displayed person number. One T-SQL batch
 * inserts a row when none has that key and otherwise overwrites the existing row. Calling it again
 * for the same patient therefore updates the row instead of adding a duplicate.
 */
using Rallavik.Online.OnlineBooking.Model;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Backend.Helpers;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
	internal class PatientInfoImportDAC : BaseDAC
	{
		/// <summary>
		/// Turns the birth date and extra digits into the displayed person number used as the table
		/// key.
		/// </summary>
		private readonly IDisplayedPersonNumberBuilder _personNumberBuilder;
		public PatientInfoImportDAC(BELSAVEL.DesktopApplication.ConnectionString connection, IDisplayedPersonNumberBuilder personNumberBuilder)
			: base(connection)
		{
			if (personNumberBuilder == null)
			{
				throw new ArgumentNullException("personNumberBuilder");
			}
			_personNumberBuilder = personNumberBuilder;
		}

		/// <summary>
		/// Runs the batch as command text with the default timeout and ignores the affected-row
		/// count. A count check inside the batch chooses between the INSERT and the UPDATE branch.
		/// </summary>
		public void PatientInfoUpdated(Patient patient)
		{
			// Each optional field is sent as DBNull.Value when null. SqlClient omits a parameter
			// whose Value is null, and the batch would then fail because that parameter was not
			// supplied.
			List<SqlParameter> sqlParams = new List<SqlParameter>
			{
				new SqlParameter("@PatientID",_personNumberBuilder.GetDisplayedPersonNumber(patient.PersonalNumber.BirthDate, patient.PersonalNumber.ExtraDigits)),
				patient.FirstName !=null?new SqlParameter("@Name",patient.FirstName):new SqlParameter("@Name",DBNull.Value),
				patient.LastName!=null?new SqlParameter("@Surname",patient.LastName):new SqlParameter("@Surname",DBNull.Value),
				patient.Email!=null?new SqlParameter("@Email",patient.Email):new SqlParameter("@Email",DBNull.Value),
				patient.MobilePhoneNumber!=null?new SqlParameter("@MobileNr",patient.MobilePhoneNumber):new SqlParameter("@MobileNr",DBNull.Value),
				patient.Adress1!=null?new SqlParameter("@Address1",patient.Adress1):new SqlParameter("@Address1",DBNull.Value),
				patient.Adress2!=null?new SqlParameter("@Address2",patient.Adress2):new SqlParameter("@Address2",DBNull.Value),
				patient.PostalCode!=null?new SqlParameter("@PostalCode",patient.PostalCode):new SqlParameter("@PostalCode",DBNull.Value),
				patient.City!=null?new SqlParameter("@City",patient.City):new SqlParameter("@City",DBNull.Value)
			};

			//Sets DBnull on all sql params that does not have a value
			foreach (SqlParameter param in sqlParams)
			{
				// This pass still matters for @PatientID, the only parameter not guarded above,
				// when the builder returns null.
				if (param.Value == null)
				{
					param.Value = DBNull.Value;
				}
			}


			//Purpose: To keep the patient info of the new patient created in the internet registration
			ExecuteNonQuery(@"
IF( (SELECT Count(PatientId) 
       FROM InternetBookingPatientRegistration 
      WHERE PatientId = @PatientID) = 0)
  BEGIN 
      INSERT INTO [dbo].[InternetBookingPatientRegistration] 
                  ([PatientId], 
                   [Name], 
                   [Surname], 
                   [Email], 
                   [MobileNr], 
                   [Address1], 
                   [Address2], 
                   [PostalCode], 
                   [City]) 
            VALUES (@PatientID, 
                   @Name, 
                   @Surname, 
                   @Email, 
                   @MobileNr, 
                   @Address1, 
                   @Address2, 
                   @PostalCode, 
                   @City) 
  END 
ELSE 
  BEGIN 
      UPDATE [dbo].[InternetBookingPatientRegistration] 
         SET [PatientId] = @PatientID, 
             [Name] = @Name, 
             [Surname] = @Surname, 
             [Email] = @Email, 
             [MobileNr] = @MobileNr, 
             [Address1] = @Address1, 
             [Address2] = @Address2, 
             [PostalCode] = @PostalCode, 
             [City] = @City 
       WHERE PatientId = @PatientID 
  END ", sqlParams);
        }
	}
}

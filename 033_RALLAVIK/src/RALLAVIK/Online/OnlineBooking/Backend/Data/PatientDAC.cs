/*
 * Reads, creates and updates patient records in a SQL database, running every statement through
 * the query, scalar, non-query and DataSet-update helpers inherited from BaseDAC. Most lookups
 * match on birth date plus extra digits, name and address, mobile number or actor id and return a
 * DataSet, and CreatePatientsFromData turns its first table into Patient objects. When several
 * rows match, ORDER BY ISNULL(CustomerNo, 0) DESC picks the one with the highest customer number,
 * and rows without one sort last. UpdatePatient reloads the stored row, returns early when nothing
 * differs, writes history and previous-last-name rows, then edits the row and sends it to the
 * UpdatePatient stored procedure. Subclasses implement the patient and guardian inserts and can
 * build on the parameter lists prepared here.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Exceptions;


namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Derived classes must implement InsertPatient and InsertGuardian and may override GetGender,
    /// which returns 0 in this class.
    /// </summary>
    public abstract class PatientDAC : BaseDAC
    {
        /// <summary>
        /// Subclasses implement the insert, and CreateInsertPatientInvariantParams below gives them
        /// a ready list of patient, clinic and clinician parameters to start from.
        /// </summary>
        internal abstract bool InsertPatient(int clinicID, int clinicianID, Patient patient);
        /// <summary>
        /// The DataSet passed here is what CreateInsertGuardianInvariantParams reads the patient id
        /// from, so its first table must hold the patient row at index 0.
        /// </summary>
        protected abstract void InsertGuardian(Patient pPatient, DataSet ds);

        /// <summary>
        /// The connection string goes to BaseDAC, which opens the connections for every query in
        /// this class.
        /// </summary>
        protected PatientDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Do not use this method anymore.
        /// </summary>
        /// <param name="personalIdentification"></param>
        /// <returns></returns>
        [Obsolete("This method is obsolete. Use GetCompletePatientBySsn instead.")]
        public Patient GetPatientBySsnLegacy(PersonalIdentification personalIdentification)
        {
            // These parameters use the SqlParameter(name, value) constructor, so the SQL type is
            // inferred from the value, and both values must equal the stored columns exactly.
            var sqlParameters = new List<SqlParameter>
                                    {
                                        new SqlParameter("@BirthDate", personalIdentification.BirthDate),
                                        new SqlParameter("@PersonalNo", personalIdentification.ExtraDigits)
                                    };

            // SELECT * returns every Patient column. TOP 1 with ORDER BY ISNULL(CustomerNo, 0)
            // DESC means that if two rows share the same birth date and digits, one with
            // CustomerNo 1200 and one with NULL, the 1200 row is returned because NULL sorts as 0.
            var data = ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND PersonalNo = @PersonalNo
ORDER BY ISNULL(CustomerNo, 0) DESC;", sqlParameters, CommandType.Text);

            // When no row matches, the table is empty and CreatePatientFromData returns null.
            return CreatePatientFromData(data);
        }

        /// <summary>
        /// Gets a complete patient object from the database corresponding to the SSN. Accepts full and short SSNs
        /// </summary>
        /// <param name="personalIdentification"> CPR-Nr for the patient</param>
        public Patient GetCompletePatientBySsn(PersonalIdentification personalIdentification)
        {
            // These parameters come from the base class CreateSqlParameter helper rather than the
            // SqlParameter constructor used by the other birth-date lookups.
            var sqlParameters = new List<SqlParameter>
                                    {
                                        CreateSqlParameter("@BirthDate", personalIdentification.BirthDate),
		                                CreateSqlParameter("@PersonalNo", personalIdentification.ExtraDigits)
		                            };

            // The column list is exactly what CreatePatientsFromData reads, and Field<T> throws
            // ArgumentException for a column that is not in the table, so removing one here breaks
            // the mapping.
            var data = this.ExecuteQuery(@"
SELECT TOP 1
       ActorID
     , Address1
     , Address2
     , City
     , Email
     , FirstName
     , LastName
     , Mobile
     , BirthDate
     , PersonalNo
     , PostalCode
     , MunicipalityCode
     , SMS
     , RespBusiness_ID
     , RespEmployee_ID
     , ConsentToMarketing
     , Home
     , Work
     , RevDate
     , CustomerNo
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND PersonalNo = @PersonalNo
 ORDER BY ISNULL(CustomerNo, 0) DESC;", sqlParameters, CommandType.Text);

            // Returns the highest-customer-number match, or null when nothing matches.
            return CreatePatientFromData(data);
        }

        /// <summary>
        /// Gets Patient Data from SSN
        /// </summary>
        /// <remarks>Deprecated</remarks>
        internal DataSet GetPatientDataBySSN(PersonalIdentification personalIdentification)
        {
            // The raw DataSet is returned instead of a Patient because UpdatePatient needs the
            // full editable row, whose columns feed the stored-procedure parameters by source
            // column name.
            var lSqlParams = new List<SqlParameter>
                                    {
                                        new SqlParameter("@BirthDate", personalIdentification.BirthDate),
                                        new SqlParameter("@PersonalNo", personalIdentification.ExtraDigits)
                                    };

            return this.ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
  AND PersonalNo = @PersonalNo
ORDER BY ISNULL(CustomerNo, 0) DESC;", lSqlParams, CommandType.Text);
        }

        /// <summary>
        /// Unlike the Patient lookups, this reads MainActor directly and keeps only ActorType = 1
        /// rows. The LEFT JOIN to CustomerActor lets actors without a customer record still match;
        /// they sort last because their missing CustomerNo counts as 0.
        /// </summary>
        public int? GetPatientIdBySsn(PersonalIdentification personalIdentification)
        {
            var lSqlParams = new List<SqlParameter>
                                    {
                                        CreateSqlParameter("@BirthDate", personalIdentification.BirthDate),
                                        CreateSqlParameter("@PersonalNo", personalIdentification.ExtraDigits)
		                            };

            // Only ActorID is selected, so the single value ExecuteScalar yields is the id of the
            // preferred row.
            return this.ExecuteScalar(@"
SELECT TOP 1
       ma.ActorID
  FROM MainActor ma
  LEFT JOIN CustomerActor ca ON ma.ActorID = ca.ActorID
 WHERE ma.ActorType = 1
   AND ma.BirthDate = @BirthDate
   AND ma.PersonalNo = @PersonalNo
ORDER BY ISNULL(ca.CustomerNo, 0) DESC;", lSqlParams);
        }

        /// <summary>
        /// Matches when birth date, first name, last name and postal code are all exactly equal,
        /// and ignores the extra digits, so it can find a patient whose stored digits differ from
        /// the input.
        /// </summary>
        internal Patient GetPatientByBirthDatePostalCode(Patient patient)
        {
            var lSqlParams = new List<SqlParameter>
                                    {
                                        new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate),
                                        new SqlParameter("@FirstName", patient.FirstName),
                                        new SqlParameter("@LastName", patient.LastName),
                                        new SqlParameter("@PostalCode", patient.PostalCode)
                                    };

            // The same CustomerNo ordering breaks ties when several patients share these four
            // values.
            var data = this.ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND FirstName = @FirstName
   AND LastName = @LastName
   AND PostalCode = @PostalCode
ORDER BY ISNULL(CustomerNo, 0) DESC;", lSqlParams, CommandType.Text);

            // Returns null when the name and postal code combination is not found.
            return CreatePatientFromData(data);
        }

	    /// <summary>
	    /// Searches by personal number when the extra digits are given and falls back to name and
	    /// address when they are missing or that search finds nothing. For example, a patient with
	    /// empty digits goes straight to GetPatientFromNameAndAddress.
	    /// </summary>
	    internal Patient GetPatient(Patient patient)
	    {
		    // Every branch below assigns lData before CreatePatientFromData reads it.
		    DataSet lData;

		    // The list is built in every case but only used by the personal-number query in the
		    // first branch.
		    var lSqlParams = new List<SqlParameter>
			    {
				    new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate),
				    new SqlParameter("@PersonalNo", patient.PersonalNumber.ExtraDigits)
			    };

		    // Als zoek patient probeert uitevoeren met personnummer als die opgeven staan.
		    if (!string.IsNullOrEmpty(patient.PersonalNumber.ExtraDigits))
		    {
			    lData = this.ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND PersonalNo = @PersonalNo
ORDER BY ISNULL(CustomerNo, 0) DESC;", lSqlParams, CommandType.Text);

			    // Indien, geen data gingen terug probeer dan zoeken op
			    if (lData.Tables[0].Rows.Count == 0)
			    {
				    // The fallback needs Address1 as well, so it is stricter than
				    // GetPatientByBirthDatePostalCode, and a changed street address makes it miss.
				    lData = this.GetPatientFromNameAndAddress(patient);
			    }
		    }
		    else
		    {
			    // Zoek nu Patient met gegevens die ingegeven zijn (zoek patient opties)
			    lData = this.GetPatientFromNameAndAddress(patient);
		    }

		    // Whichever query ran last supplies the row, and the result is null when both found
		    // nothing.
		    return CreatePatientFromData(lData);
	    }

        /// <summary>
        /// Although a list is returned, the query keeps TOP 1, so the list holds zero or one
        /// patient.
        /// </summary>
        public List<Patient> SearchPatients(PersonalIdentification patientSsn)
        {
            var sqlParams = new List<SqlParameter>
                                {
                                    CreateSqlParameter("@BirthDate", patientSsn.BirthDate),
                                    CreateSqlParameter("@PersonalNo", patientSsn.ExtraDigits)
                                };

            // Uses the same column list as GetCompletePatientBySsn, which CreatePatientsFromData
            // needs in full.
            var data = ExecuteQuery(@"
SELECT TOP 1
       ActorID
     , Address1
     , Address2
     , City
     , Email
     , FirstName
     , LastName
     , Mobile
     , BirthDate
     , PersonalNo
     , PostalCode
     , MunicipalityCode
     , SMS
     , RespBusiness_ID
     , RespEmployee_ID
     , ConsentToMarketing
     , Home
     , Work
     , RevDate
     , CustomerNo
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND PersonalNo = @PersonalNo
ORDER BY ISNULL(CustomerNo, 0) DESC;", sqlParams, CommandType.Text);

            // ToList runs the deferred row mapping here, so a NULL in a non-nullable column throws
            // inside this method rather than later at the caller.
            return CreatePatientsFromData(data)
                .ToList();
        }

	    /// <summary>
	    /// All five values must match exactly: birth date, first name, last name, Address1 and
	    /// postal code. A null property is passed as the parameter value unchanged.
	    /// </summary>
	    private DataSet GetPatientFromNameAndAddress(Patient patient)
	    {
		    var lSqlParams = new List<SqlParameter>
			    {
				    new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate),
				    new SqlParameter("@FirstName", patient.FirstName),
				    new SqlParameter("@LastName", patient.LastName),
				    new SqlParameter("@Address1", patient.Adress1),
				    new SqlParameter("@PostalCode", patient.PostalCode)
			    };

		    return this.ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND FirstName = @FirstName
   AND LastName = @LastName
   AND Address1 = @Address1
   AND PostalCode = @PostalCode
ORDER BY ISNULL(CustomerNo, 0) DESC;", lSqlParams, CommandType.Text);
	    }

        /// <summary>
        /// Projects each row of the first table into a Patient, reading columns by name. The
        /// projection is lazy, so nothing is read until the result is enumerated.
        /// </summary>
        private EnumerableRowCollection<Patient> CreatePatientsFromData(DataSet data)
        {
            // ActorID, SMS and ConsentToMarketing are read as non-nullable types, and Field<T>
            // throws when such a column is NULL. RespBusiness_ID and RespEmployee_ID become 0 when
            // NULL, while RevDate and CustomerNo stay null.
            var patients = data
                .Tables[0]
                .AsEnumerable()
                .Select(patientDataRow => new Patient
                                              {
                                                  Id = patientDataRow.Field<int>("ActorID"),
                                                  Adress1 = patientDataRow.Field<string>("Address1"),
                                                  Adress2 = patientDataRow.Field<string>("Address2"),
                                                  City = patientDataRow.Field<string>("City"),
                                                  Email = patientDataRow.Field<string>("Email"),
                                                  FirstName = patientDataRow.Field<string>("FirstName"),
                                                  LastName = patientDataRow.Field<string>("LastName"),
                                                  MobilePhoneNumber = patientDataRow.Field<string>("Mobile"),
                                                  PersonalNumber = CreateSSN(patientDataRow),
                                                  PostalCode = patientDataRow.Field<string>("PostalCode"),
                                                  MunicipalityCode = patientDataRow.Field<string>("MunicipalityCode"),
                                                  SMS = patientDataRow.Field<bool>("SMS"),
                                                  ResponsibleClinicId = patientDataRow.Field<int?>("RespBusiness_ID").GetValueOrDefault(),
                                                  ResponsibleClinicianId = patientDataRow.Field<int?>("RespEmployee_ID").GetValueOrDefault(),
                                                  ConsentToMarketing = patientDataRow.Field<bool>("ConsentToMarketing"),
                                                  HomePhoneNumber = patientDataRow.Field<string>("Home"),
                                                  WorkPhoneNumber = patientDataRow.Field<string>("Work"),
                                                  UpdatedOn = patientDataRow.Field<DateTime?>("RevDate"),
                                                  CustomerNumber = patientDataRow.Field<int?>("CustomerNo")
                                              });
            // The sequence is returned unevaluated, so each enumeration runs the projection again
            // and builds new Patient objects.
            return patients;
        }

        /// <summary>
        /// FirstOrDefault stops after the first row, so only that row is mapped. An empty first
        /// table gives null.
        /// </summary>
        private Patient CreatePatientFromData(DataSet data)
        {
            var patients = this.CreatePatientsFromData(data);
            return patients.FirstOrDefault();
        }

	    /// <summary>
	    /// A NULL BirthDate gives the parameterless PersonalIdentification. Otherwise a NULL
	    /// PersonalNo becomes an empty string, so the constructor always receives a string.
	    /// </summary>
	    private static PersonalIdentification CreateSSN(DataRow p)
	    {
		    if(p["BirthDate"] == DBNull.Value)
			    return new PersonalIdentification();
		    return new PersonalIdentification(p.Field<DateTime>("BirthDate"), p.Field<string>("PersonalNo") ?? "");

	    }

        /// <summary>
        /// Matches birth date and the Mobile column exactly as stored, so "12 34 56 78" does not
        /// find a row stored as "12345678". Ties go to the highest customer number.
        /// </summary>
        internal Patient GetPatientByBirthDateMobile(Patient patient)
        {
            var lSqlParams = new List<SqlParameter>
                                    {
                                        new SqlParameter("@BirthDate", patient.PersonalNumber.BirthDate),
                                        new SqlParameter("@MobilePhoneNumber", patient.MobilePhoneNumber)
                                    };

            var data = this.ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE BirthDate = @BirthDate
   AND Mobile = @MobilePhoneNumber
ORDER BY ISNULL(CustomerNo, 0) DESC", lSqlParams, CommandType.Text);

            return CreatePatientFromData(data);
        }


        /// <summary>
        /// Runs four SELECT statements in one batch, so the DataSet holds four tables in statement
        /// order. The patient is found by ActorID, guardians through lnkPatientGuardian links to
        /// patients whose DisplayedPersonalNo equals the given ExtraDigits, and Business and
        /// Employee are returned unfiltered.
        /// </summary>
        internal DataSet GetPatientDataNO(Patient patient)
        {
            var lSqlParams = new List<SqlParameter>
                                    {
                                        new SqlParameter("@ActorID", patient.Id),
                                        new SqlParameter("@PersonalNo", patient.PersonalNumber.ExtraDigits)
                                    };

            var lReturnDataSet = this.ExecuteQuery(@"
            SELECT * FROM Patient WHERE ActorID = @ActorID;
            SELECT * FROM Guardian WHERE ActorID IN (SELECT Guardian_ID FROM lnkPatientGuardian WHERE Patient_ID IN (SELECT ActorID FROM Patient WHERE DisplayedPersonalNo = @PersonalNo));
            SELECT * FROM Business;
            SELECT * FROM Employee;", lSqlParams, CommandType.Text);

            // Set table names
            lReturnDataSet.Tables[0].TableName = "Patient";
            // The table indexes follow the order of the SELECT statements, so adding or reordering
            // a statement shifts which table gets which name.
            lReturnDataSet.Tables[1].TableName = "Guardian";
            lReturnDataSet.Tables[2].TableName = "Business";
            lReturnDataSet.Tables[3].TableName = "Employee";

            return lReturnDataSet;
        }

	    /// <summary>
	    /// Returns the patients linked through lnkPatientGuardian to the guardian with this birth
	    /// date and PersonalNo, keeping only links with GuardianAccess = 1. An unknown guardian
	    /// gives an empty array.
	    /// </summary>
	    internal Patient[] GetPatientChildren(PersonalIdentification guardianPersonalNumber)
        {
		    var lSqlParams = new List<SqlParameter>
			    {
				    new SqlParameter
				    {
					    // Explicit types control how the values are sent: Date drops any time part
					    // of the birth date, and VarChar with Size 5 sends at most five characters
					    // of the extra digits.
					    ParameterName = "@birthDate",
					    SqlDbType = SqlDbType.Date,
					    Value = guardianPersonalNumber.BirthDate
				    },
				    new SqlParameter
				    {
					    ParameterName = "@extraDigits",
					    SqlDbType = SqlDbType.VarChar,
					    Size = 5,
					    Value = guardianPersonalNumber.ExtraDigits
				    }
			    };

		    // The guardian filter sits in the join condition, and both joins are inner, so
		    // children without an access link are left out. There is no TOP, so every linked child
		    // is returned.
		    var lReturnDataSet = this.ExecuteQuery(@"
SELECT Patient.*
  FROM MainActor
       INNER JOIN lnkPatientGuardian
		  ON lnkPatientGuardian.Guardian_ID = MainActor.ActorID
		 AND MainActor.BirthDate = @birthDate
		 AND MainActor.PersonalNo = @extraDigits
       INNER JOIN Patient 
          ON Patient.ActorID = lnkPatientGuardian.Patient_ID
		 AND lnkPatientGuardian.GuardianAccess = 1", lSqlParams, CommandType.Text);

		    // Set table names
		    lReturnDataSet.Tables[0].TableName = "Children";
		    // Children use their own lighter mapping instead of CreatePatientsFromData.
		    return CreateChildrenFromData(lReturnDataSet);
	    }

        /// <summary>
        /// Fills fewer properties than CreatePatientsFromData: SMS, clinic, clinician,
        /// municipality, RevDate and CustomerNo are left unset. A NULL BirthDate becomes DateTime's
        /// default value rather than an empty PersonalIdentification, and PersonalNo may stay null.
        /// ConsentToMarketing is read as bool, so it must not be NULL, and ToArray maps all rows at
        /// once.
        /// </summary>
        private Patient[] CreateChildrenFromData(DataSet data)
        {
            var children = data
                .Tables[0]
                .AsEnumerable()
                .Select(p => new Patient
                                 {
                                     Id = p.Field<int>("ActorID"),
                                     Adress1 = p.Field<string>("Address1"),
                                     Adress2 = p.Field<string>("Address2"),
                                     City = p.Field<string>("City"),
                                     Email = p.Field<string>("Email"),
                                     FirstName = p.Field<string>("FirstName"),
                                     LastName = p.Field<string>("LastName"),
                                     MobilePhoneNumber = p.Field<string>("Mobile"),
                                     PersonalNumber = new PersonalIdentification
                                                          {
                                                              BirthDate = p.Field<DateTime?>("BirthDate").GetValueOrDefault(),
                                                              ExtraDigits = p.Field<string>("PersonalNo")
                                                          },
                                     PostalCode = p.Field<string>("PostalCode"),
                                     ConsentToMarketing = p.Field<bool>("ConsentToMarketing"),
                                     HomePhoneNumber = p.Field<string>("Home"),
                                     WorkPhoneNumber = p.Field<string>("Work"),
                                 })
                .ToArray();

            return children;
        }

        /// <summary>
        /// Builds the parameter list for a new patient. Clinic, clinician, names, email, mobile and
        /// address come from the arguments, and every other column gets a fixed value or DBNull.
        /// Flag values such as "0", "1" and "4" are passed as strings and left to the server to
        /// convert.
        /// </summary>
        protected List<SqlParameter> CreateInsertPatientInvariantParams(int clinicID, int clinicianID, Patient patient)
        {
            var lSqlParams = new List<SqlParameter>();
            lSqlParams.Add(new SqlParameter("@PatientID", DBNull.Value));
            // No customer number is set at insert time, and AssignPatientNumber can attach one
            // afterwards.
            lSqlParams.Add(new SqlParameter("@SetCustomerNo", "0"));
            lSqlParams.Add(new SqlParameter("@CustomerNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@RespEmployee_ID", clinicianID));
            lSqlParams.Add(new SqlParameter("@RespBusiness_ID", clinicID));
            lSqlParams.Add(new SqlParameter("@Country", DBNull.Value));
            // RegDate and RevDate each read the local clock separately, so the two values can
            // differ by a few ticks.
            lSqlParams.Add(new SqlParameter("@RegDate", DateTime.Now));
            lSqlParams.Add(new SqlParameter("@RevDate", DateTime.Now));
            lSqlParams.Add(new SqlParameter("@CompanyName", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@OrgNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Title", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@FirstName", patient.FirstName));
            lSqlParams.Add(new SqlParameter("@LastName", patient.LastName));
            lSqlParams.Add(new SqlParameter("@Initials", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Active", "1"));
            lSqlParams.Add(new SqlParameter("@Notes", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@CreationType", "4"));
            lSqlParams.Add(new SqlParameter("@Profession", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@HaveNBActor", "0"));
            lSqlParams.Add(new SqlParameter("@Protected", "0"));
            lSqlParams.Add(new SqlParameter("@Email", patient.Email));
            lSqlParams.Add(new SqlParameter("@Anestesia", "0"));
            lSqlParams.Add(new SqlParameter("@Quitted", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Moved", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Deceased", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@SMS", "1"));
            // A null address part is sent as DBNull.Value, which reaches the database as SQL NULL,
            // while a non-null value is passed as given.
            lSqlParams.Add(patient.Adress1 != null ? new SqlParameter("@Address1", patient.Adress1) : new SqlParameter("@Address1", DBNull.Value));
            lSqlParams.Add(patient.Adress2 != null ? new SqlParameter("@Address2", patient.Adress2) : new SqlParameter("@Address2", DBNull.Value));
            lSqlParams.Add(patient.PostalCode != null ? new SqlParameter("@PostalCode", patient.PostalCode) : new SqlParameter("@PostalCode", DBNull.Value));
            lSqlParams.Add(patient.City != null ? new SqlParameter("@City", patient.City) : new SqlParameter("@City", DBNull.Value));
            lSqlParams.Add(patient.MunicipalityCode != null ? new SqlParameter("@MunicipalityCode", patient.MunicipalityCode) : new SqlParameter("@MunicipalityCode", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@AddressDiffer", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Home", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Work", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Fax", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Mobile", patient.MobilePhoneNumber));
            lSqlParams.Add(new SqlParameter("@NBHealth", "0"));
            lSqlParams.Add(new SqlParameter("@BoxNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@OrthoRecord", "0"));
            lSqlParams.Add(new SqlParameter("@OrthoRetention", "0"));
            lSqlParams.Add(new SqlParameter("@OrthoRetDate", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@OrthoActive", "0"));
            lSqlParams.Add(new SqlParameter("@OrthoActiveDate", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@EconomicResp_ID", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@ShowPhone_ID", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@AccountNumber", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@SocialSecurityOfficeNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@EUCertificateNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@PassportNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@InvoicingRefNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Locked", DBNull.Value));
            return lSqlParams;
        }

        /// <summary>
        /// Updates Mobile on every Patient row with this birth date and PersonalNo, not only the
        /// preferred one the lookups pick. It writes no history row and does not touch RevDate.
        /// </summary>
        internal void UpdatePatientMobile(Patient pPatient)
        {
            var lSqlParams = new List<SqlParameter>();
            lSqlParams.Add(new SqlParameter("@BirthDate", pPatient.PersonalNumber.BirthDate));
            lSqlParams.Add(new SqlParameter("@PersonalNo", pPatient.PersonalNumber.ExtraDigits));
            lSqlParams.Add(new SqlParameter("@Mobile", pPatient.MobilePhoneNumber));
            this.ExecuteNonQuery(@"Update Patient SET Mobile = @Mobile WHERE BirthDate = @BirthDate AND PersonalNo = @PersonalNo", lSqlParams, CommandType.Text);
        }

        /// <summary>
        /// Like UpdatePatientMobile, this changes Email on all rows matching the birth date and
        /// PersonalNo, with no history entry.
        /// </summary>
        internal void UpdatePatientEmail(Patient pPatient)
        {
            var lSqlParams = new List<SqlParameter>
                {
                    new SqlParameter("@BirthDate", pPatient.PersonalNumber.BirthDate),
                    new SqlParameter("@PersonalNo", pPatient.PersonalNumber.ExtraDigits),
                    new SqlParameter("@Email", pPatient.Email)
                };

            this.ExecuteNonQuery(@"Update Patient SET Email = @Email WHERE BirthDate = @BirthDate AND PersonalNo = @PersonalNo", lSqlParams, CommandType.Text);
        }

        /// <summary>
        /// Reads the patient id from the first row of the first table, and DataRowCollection throws
        /// IndexOutOfRangeException when that table is empty. GuardianType is "1", which
        /// SaveCustomerHistoryModifiedData joins as its first guardian. All other guardian fields
        /// start as DBNull for the subclass to fill.
        /// </summary>
        protected List<SqlParameter> CreateInsertGuardianInvariantParams(Patient patient, DataSet ds)
        {
            var lSqlParams = new List<SqlParameter>();
            lSqlParams.Add(new SqlParameter("@Patient_ID", ds.Tables[0].Rows[0]["ActorID"]));
            lSqlParams.Add(new SqlParameter("@FirstName", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@LastName", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@GuardianType", "1"));
            lSqlParams.Add(new SqlParameter("@Home", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Work", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Fax", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Mobile", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Address1", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Address2", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@PostalCode", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@City", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@MunicipalityCode", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@AddressDiffer", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Email", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@CreationType", "4"));
            lSqlParams.Add(new SqlParameter("@CompanyName", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@OrgNo", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Title", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Initials", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Profession", DBNull.Value));
            lSqlParams.Add(new SqlParameter("@Notes", DBNull.Value));
            return lSqlParams;
        }

        /// <summary>
        /// Returns null when no Patient row has this ActorID.
        /// </summary>
        public Patient GetPatientByID(int patientID)
        {
            var data = GetPatientData(patientID);

            return CreatePatientFromData(data);
        }

	    /// <summary>
	    /// Matches on the actor id alone, and the SELECT * result suits CreatePatientsFromData.
	    /// </summary>
	    private DataSet GetPatientData(int patientID)
	    {
		    var lSqlParams = new List<SqlParameter>
			    {
				    new SqlParameter("@ActorID", patientID)
			    };

		    return ExecuteQuery(@"
SELECT TOP 1 *
  FROM Patient
 WHERE ActorID = @ActorID", lSqlParams, CommandType.Text);
	    }


        /// <summary>
        /// Like GetPatientDataNO but without the guardian query, so the batch yields three tables:
        /// the patient and the unfiltered Business and Employee tables.
        /// </summary>
        public DataSet GetPatientDataWithBusinessAndemployee(int patientID)
        {
            var lSqlParams = new List<SqlParameter>
                                    {
                                        new SqlParameter("@ActorID", patientID)
                                    };

            var lReturnDataSet = this.ExecuteQuery(@"
            SELECT * FROM Patient WHERE ActorID = @ActorID;
            SELECT * FROM Business;
            SELECT * FROM Employee;", lSqlParams, CommandType.Text);

            // Set table names
            lReturnDataSet.Tables[0].TableName = "Patient";
            // These indexes follow the order of the three SELECT statements in the batch.
            lReturnDataSet.Tables[1].TableName = "Business";
            lReturnDataSet.Tables[2].TableName = "Employee";

            return lReturnDataSet;
        }

        /// <summary>
        /// Compares the stored row with the incoming patient as strings. A NULL column turns into
        /// "" through DBNull.ToString, so a NULL Mobile against a null MobilePhoneNumber counts as
        /// a change because "" != null. Home, Work and marketing consent are compared only when
        /// supplied. Evaluation stops at the first difference, so Field&lt;bool&gt;, which throws
        /// on a NULL consent column, runs only when every earlier check found no change.
        /// </summary>
        private bool ContainChanges(Patient modifiedPatient, DataRow currentPatientRow)
        {
            var containsChanges =
                   currentPatientRow["LastName"].ToString() != modifiedPatient.LastName
                ||
                   currentPatientRow["FirstName"].ToString() != modifiedPatient.FirstName
                ||
                   currentPatientRow["PostalCode"].ToString() != modifiedPatient.PostalCode
                ||
                   currentPatientRow["Address1"].ToString() != modifiedPatient.Adress1
                ||
                   currentPatientRow["Address2"].ToString() != modifiedPatient.Adress2
                ||
                   currentPatientRow["Email"].ToString() != modifiedPatient.Email
                ||
				   currentPatientRow["Mobile"].ToString() != modifiedPatient.MobilePhoneNumber
                ||
                   (modifiedPatient.HomePhoneNumber != null && currentPatientRow["Home"].ToString() != modifiedPatient.HomePhoneNumber)
                ||
                   (modifiedPatient.WorkPhoneNumber != null && currentPatientRow["Work"].ToString() != modifiedPatient.WorkPhoneNumber)
                ||
                   (modifiedPatient.ConsentToMarketing != null && currentPatientRow.Field<bool>("ConsentToMarketing") != modifiedPatient.ConsentToMarketing.Value);

            return containsChanges;
        }

	    /// <summary>
	    /// Loads the stored patient by personal number, applies the changes to that DataRow and
	    /// saves it through the UpdatePatient stored procedure. Throws NotFoundException when no
	    /// row matches and returns without writing when nothing differs.
	    /// </summary>
	    public void UpdatePatient(Patient modifiedPatient, int updatedByUserId)
	    {
		    var lData = this.GetPatientDataBySSN(modifiedPatient.PersonalNumber);

		    if (lData.Tables[0].Rows.Count < 1)
		    {
			    throw new NotFoundException(string.Format("Patient `{0}` not found.", modifiedPatient.PersonalNumber));
		    }

		    var currentPatientRow = lData.Tables[0].Rows[0];
		    // The stored ActorID is written back into the caller's object, even when the method
		    // returns early below. int.Parse throws FormatException if the column is NULL, because
		    // DBNull.ToString gives "".
		    modifiedPatient.Id = int.Parse(currentPatientRow["ActorID"].ToString());

		    if (!ContainChanges(modifiedPatient, currentPatientRow))
				return;

		    // The history snapshot must run before UpdateDataSet, because it copies the row
		    // currently in the database, and running it after the update would record the new
		    // values instead.
		    SaveCustomerHistoryModifiedData(modifiedPatient.Id, updatedByUserId);

		    var currentPatientLastName = currentPatientRow["LastName"].ToString();
		    // The previous surname is stored only when it changes, so a change from "Old" to "New"
		    // writes "Old" to PreLastName.
		    if (currentPatientLastName != modifiedPatient.LastName)
		    {
			    InsertPreLastName(modifiedPatient.Id, currentPatientLastName);
		    }

		    // A new, non-empty postal code triggers a register lookup, and City and
		    // MunicipalityCode are overwritten only when exactly one register row matches. With
		    // zero or several rows they keep their stored values, and the patient's own City
		    // property is never copied.
		    if (currentPatientRow["PostalCode"].ToString() != modifiedPatient.PostalCode && !string.IsNullOrEmpty(modifiedPatient.PostalCode))
		    {
			    var dataAfterPostalCodeChange = this.GetAddressByPostalCode(modifiedPatient.PostalCode);

			    if (dataAfterPostalCodeChange.Tables[0].Rows.Count == 1)
			    {
				    var updatedAddress = dataAfterPostalCodeChange.Tables[0].Rows[0];
				    currentPatientRow["City"] = updatedAddress["Poststedsnavn"];
				    currentPatientRow["MunicipalityCode"] = updatedAddress["Kommunekode"];
			    }
		    }

			// Marketing consent is overwritten only when the caller supplied a value, and null
			// leaves the stored value as it is.
			if (modifiedPatient.ConsentToMarketing != null)
			{
			    currentPatientRow["ConsentToMarketing"] = modifiedPatient.ConsentToMarketing;
			}

            // Update modified properties

            currentPatientRow["FirstName"] = modifiedPatient.FirstName;
		    // Names, email and mobile are always overwritten, while the fields below keep their
		    // stored values when the incoming value is missing.
		    currentPatientRow["LastName"] = modifiedPatient.LastName;
		    currentPatientRow["Email"] = modifiedPatient.Email;
		    currentPatientRow["Mobile"] = modifiedPatient.MobilePhoneNumber;

		    // Address lines are skipped when null or whitespace, but Home and Work are checked
		    // only for null below. So HomePhoneNumber "" clears the stored number, while an
		    // Adress1 of "  " leaves the old address in place.
		    if (!string.IsNullOrWhiteSpace(modifiedPatient.Adress1))
		    {
			    currentPatientRow["Address1"] = modifiedPatient.Adress1;
		    }

		    if (!string.IsNullOrWhiteSpace(modifiedPatient.Adress2))
		    {
			    currentPatientRow["Address2"] = modifiedPatient.Adress2;
		    }

		    if (modifiedPatient.PostalCode.HasValue())
		    {
			    currentPatientRow["PostalCode"] = modifiedPatient.PostalCode;
		    }

		    if (modifiedPatient.HomePhoneNumber != null)
		    {
				currentPatientRow["Home"] = modifiedPatient.HomePhoneNumber;
		    }

		    if (modifiedPatient.WorkPhoneNumber != null)
		    {
				currentPatientRow["Work"] = modifiedPatient.WorkPhoneNumber;
		    }

		    // Most parameters name a source column, so UpdateDataSet fills them from the edited
		    // row's current values. Some parameter names differ from their columns: @Anestesia
		    // reads AnaesthesiaWanted, @ts_Patient reads TS_MainActor, and @Quitted, @Moved and
		    // @Deceased read the Reg-prefixed columns. @User_ID, @UpdateRegDate and @UpdateRevDate
		    // are fixed values.
		    var lSqlParams = new List<SqlParameter>
			    {
				    new SqlParameter("@PatientID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@ts_Patient", SqlDbType.VarBinary, 8, "TS_MainActor")
					    ,
				    new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "RespEmployee_ID", DataRowVersion.Current, null)
					    ,
				    new SqlParameter("@RespBusiness_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "RespBusiness_ID", DataRowVersion.Current, null)
					    ,
				    new SqlParameter("@Country", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Country", DataRowVersion.Current, null)
					    ,
				    new SqlParameter("@CustomerNo", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "CustomerNo", DataRowVersion.Current, null)
					    ,
				    new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName")
					    ,
				    new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo")
					    ,
				    new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName")
					    ,
				    new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName"),
				    new SqlParameter("@Initials", SqlDbType.VarChar, 6, "Initials"),
				    new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),
				    new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex"),
				    new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"),
				    new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes")
					    ,
				    new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "CreationType", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Profession", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Profession", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HaveNBActor", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@UpdateRegDate", false)
					    ,
				    new SqlParameter("@UpdateRevDate", true)
					    ,
				    new SqlParameter("@Protected", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "Protected", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Email", SqlDbType.VarChar, 300, ParameterDirection.Input, false, 10, 0, "Email", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Anestesia", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "AnaesthesiaWanted", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Quitted", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 10, 0, "RegQuitted", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Moved", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 10, 0, "RegMoved", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@Deceased", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 10, 0, "RegDeceased", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate")
					    ,
				    new SqlParameter("@SMS", SqlDbType.Bit, 1, "SMS")
					    ,
				    new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1")
					    ,
				    new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2")
					    ,
				    new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode")
					    ,
				    new SqlParameter("@City", SqlDbType.VarChar, 50, "City")
					    ,
				    new SqlParameter("@Home", SqlDbType.VarChar, 50, "Home")
					    ,
				    new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode")
					    ,
				    new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer")
					    ,
				    new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work")
					    ,
				    new SqlParameter("@Fax", SqlDbType.VarChar, 50, "Fax")
					    ,
				    new SqlParameter("@Mobile", SqlDbType.VarChar, 50, "Mobile")
					    ,
				    new SqlParameter("@NBHealth", SqlDbType.Bit, 1, "NBHealth")
					    ,
				    new SqlParameter("@BoxNo", SqlDbType.VarChar, 10, ParameterDirection.Input, false, 10, 0, "BoxNo", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@OrthoRecord", SqlDbType.Bit, 1, "OrthoRecord")
					    ,
				    new SqlParameter("@OrthoRetention", SqlDbType.Bit, 1, "OrthoRetention")
					    ,
				    new SqlParameter("@OrthoRetDate", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "OrthoRetDate", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@OrthoActive", SqlDbType.Bit, 1, "OrthoActive")
					    ,
				    new SqlParameter("@OrthoActiveDate", SqlDbType.SmallDateTime, 4, ParameterDirection.Input, true, 0, 0, "OrthoActiveDate", DataRowVersion.Current, "")
					    ,
				    new SqlParameter("@EconomicResp_ID", SqlDbType.Int, 4, "EconomicResp_ID")
					    ,
				    new SqlParameter("@ShowPhone_ID", SqlDbType.Int, 4, "ShowPhone_ID")
					    ,
				    new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber")
					    ,
				    new SqlParameter("@SocialSecurityOfficeNo", SqlDbType.VarChar, 16, "SocialSecurityOfficeNo")
					    ,
				    new SqlParameter("@EUCertificateNo", SqlDbType.VarChar, 50, "EUCertificateNo")
					    ,
				    new SqlParameter("@PassportNo", SqlDbType.VarChar, 50, "PassportNo")
					    ,
				    new SqlParameter("@InvoicingRefNo", SqlDbType.VarChar, 50, "InvoicingRefNo")
					    ,
				    new SqlParameter("@User_ID", updatedByUserId)
					    ,
				    new SqlParameter("@Locked", SqlDbType.Bit, 4, "Locked")
					    ,
				    new SqlParameter("@County_ID", SqlDbType.Int, 4, "County_ID")
					    ,
				    new SqlParameter("@Home_ID", SqlDbType.Int, 4, "Home_ID")
					    ,
				    new SqlParameter("@Section_ID", SqlDbType.Int, 4, "Section_ID")
					    ,
				    new SqlParameter("@ConsentToMarketing", SqlDbType.Bit, 1, "ConsentToMarketing")
			    };

		    // Sends the edited row to the UpdatePatient stored procedure. With
		    // UpdateRowSource.FirstReturnedRecord, values from the first record the procedure
		    // returns are copied back into the DataRow.
		    this.UpdateDataSet(lData, UpdateRowSource.FirstReturnedRecord, "UpdatePatient", lSqlParams,
			    CommandType.StoredProcedure);
	    }

        /// <summary>
        /// Records the surname the patient had before the update, stamped with the local time and
        /// ChangeType 1.
        /// </summary>
        private void InsertPreLastName(int actorID, string lastName)
        {
            var sqlParameters = new List<SqlParameter>
            {
                new SqlParameter("@ActorID", actorID),
                new SqlParameter("@LastName", lastName),
                new SqlParameter("@RegDate", DateTime.Now),
                new SqlParameter("@ChangeType", 1)
            };

            this.ExecuteNonQuery(@"
INSERT INTO [PreLastName]
    ([Actor_ID]
    ,[LastName]
    ,[RegDate]
    ,[ChangeType])
VALUES
    (@ActorID
    ,@LastName
    ,@RegDate
    ,@ChangeType)", sqlParameters, CommandType.Text);
        }

        /// <summary>
        /// Copies the patient's stored state and up to two guardians, GuardianType 1 and 2, into
        /// one CustomerHistory row tagged with the user id. The history RegDate takes
        /// Patient.RevDate rather than the current time. A missing guardian leaves its columns
        /// NULL, and two guardians of the same type would produce one history row per combination.
        /// </summary>
        private void SaveCustomerHistoryModifiedData(int actorID, int userID)
        {
            var lSqlParams = new List<SqlParameter> { new SqlParameter("@ActorID", actorID), new SqlParameter("@UserID", userID) };

            this.ExecuteNonQuery(@"
            INSERT INTO CustomerHistory(Customer_ID,PersonalNo,FirstName,LastName,Address1,Address2,PostalCode, City, RegDate, [User_ID], HaveNBActor, AnaesthesiaWanted, RegDeceased, RegQuitted, RegMoved, SMS, PhoneHome, PhoneWork, PhoneFax, PhoneMobile, EconomicResp_ID, ShowPhone_ID
             	, RespEmployee_ID, RespBusiness_ID, CompanyName
               	, Guardian1Actor_ID, Guardian1PersonalNo, Guardian1FirstName, Guardian1LastName, Guardian1Address1, Guardian1Address2, Guardian1City, Guardian1PostalCode, Guardian1PhoneHome, Guardian1PhoneWork
              	, Guardian2Actor_ID, Guardian2PersonalNo, Guardian2FirstName, Guardian2LastName, Guardian2Address1, Guardian2Address2, Guardian2City, Guardian2PostalCode, Guardian2PhoneHome, Guardian2PhoneWork
            )
            SELECT Patient.ActorID, Patient.DisplayedPersonalNo, Patient.FirstName,Patient.LastName, Patient.Address1, Patient.Address2, Patient.PostalCode, Patient.City, Patient.RevDate, @UserID, Patient.HaveNBActor
                , Patient.AnaesthesiaWanted, Patient.RegDeceased, Patient.RegQuitted, Patient.RegMoved, Patient.SMS, Patient.Home, Patient.Work, Patient.Fax, Patient.Mobile, Patient.EconomicResp_ID,  Patient.ShowPhone_ID
                , Patient.RespEmployee_ID, Patient.RespBusiness_ID, Patient.CompanyName
                , G1.ActorID, G1.DisplayedPersonalNo, G1.FirstName, G1.LastName, G1.Address1, G1.Address2, G1.City, G1.PostalCode, G1.Home, G1.Work
                , G2.ActorID, G2.DisplayedPersonalNo, G2.FirstName, G2.LastName, G2.Address1, G2.Address2, G2.City, G2.PostalCode, G2.Home, G2.Work
            FROM Patient
            LEFT JOIN Guardian  AS G1 ON Patient.ActorID = G1.Patient_ID and  G1.GuardianType = 1
            LEFT JOIN Guardian  AS G2 ON Patient.ActorID = G2.Patient_ID and  G2.GuardianType = 2
            WHERE Patient.ActorID = @ActorID", lSqlParams, CommandType.Text);
        }

        /// <summary>
        /// Returns every register row for the postal code. UpdatePatient uses the result only when
        /// exactly one row comes back, reading its Poststedsnavn and Kommunekode columns.
        /// </summary>
        internal DataSet GetAddressByPostalCode(string postalCode)
        {
            const string sql = "SELECT Postnr, Poststedsnavn, Kommunekode, Fylke, Kommune, Kommunenavn FROM Postadresseregister WHERE Postnr=@PostalCode";

            var sqlParams = new List<SqlParameter> { new SqlParameter("@PostalCode", postalCode) };

            return ExecuteQuery(sql, sqlParams, CommandType.Text);

        }

        /// <summary>
        /// Works in two steps: the SelectNewCustomerNo procedure returns a number through an output
        /// parameter, then a separate UPDATE writes it to CustomerActor for the patient. An unknown
        /// patientId makes the UPDATE change no rows without raising an error.
        /// </summary>
        public void AssignPatientNumber(int patientId, int employeeId)
        {
            // The output value is readable only after the procedure has run.
            var customerNoParameter = new SqlParameter
            {
                ParameterName = "@CustomerNo",
                DbType = DbType.Int32,
                Direction = ParameterDirection.Output
            };
            var sqlParameters = new List<SqlParameter>
            {
                customerNoParameter,
                new SqlParameter("@ActorType", 1),
                new SqlParameter("@Employee_ID", employeeId)
            };
            ExecuteNonQuery("SelectNewCustomerNo", sqlParameters, CommandType.StoredProcedure);

            // The cast throws InvalidCastException if the procedure leaves the output parameter as
            // DBNull.
            var customerNo = (int)customerNoParameter.Value;
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@CustomerNo", customerNo),
                new SqlParameter("@patientId", patientId)
            };
            ExecuteNonQuery("UPDATE CustomerActor SET CustomerNo = @CustomerNo WHERE ActorId = @patientId", parameters, CommandType.Text);
        }

        /// <summary>
        /// The base class returns 0 for every patient, and derived classes can override this.
        /// </summary>
        public virtual int GetGender(Patient patient)
        {
            return 0;
        }

    }


}

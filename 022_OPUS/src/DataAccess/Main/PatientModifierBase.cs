// For PatientModifier, which overrides UpdatePatientToSource, UpdatePatientImportToSource and saveNSBValues;
// DataAccess/Main/Facade; 070 ImportFunctions: the common patient save over the procedures that 070 creates
// (InsertPatient, UpdatePatient, DeletePatient, InsertDentalPatient, UpdateDentalPatient, DeleteDentalPatient),
// beside PatientFetcherBase. Patient rows are keyed by ActorID and carry the row version TS_MainActor, as in
// CustomerModifier. The single-value updates at the end (called by 019 Main) have no procedure of their own in 070:
// they are parameterized SQL over the columns 070 defines (PatientActor, Impression, CustomerActor; the country
// columns through the Patient view); DeletePatient runs the DeletePatient procedure.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Writes patient data to the database through a set of inherited command fields. Most methods
    /// fill insertParams, updateParams or deleteParams, set InsertString, UpdateString,
    /// DeleteString, SourceTable and CmdType, and then call SaveData, so every field must be set
    /// before that call and is overwritten by the next method. The DataSet methods save the added,
    /// modified or deleted rows of the "Patient" or "DentalPatient" table through stored
    /// procedures, mapping each parameter to a column, and return the same DataSet they were given.
    /// The import method runs one SQL batch over PatientImport, and the single-value methods build
    /// one parameterized statement each, most through UpdatePatientValue. savePatientAsFinished,
    /// GetWebApplicationPassword and DeletePatient's lookup run their own SqlCommand through
    /// ExecuteNonQuery or ExecuteSQLScalar instead.
    /// </summary>
    public class PatientModifierBase : CustomerModifier
    {
        public PatientModifierBase() : base()
        {
        }

        /// <summary>
        /// Saves added and modified rows of the "Patient" table through InsertPatient and
        /// UpdatePatient. setCustomerNo lets InsertPatient draw a new customer number; userID is
        /// passed to UpdatePatient as @User_ID.
        /// </summary>
        public virtual DataSet UpdatePatientToSource(DataSet updatedDataSet, bool setCustomerNo, int userID)
        {
            // Each insert parameter takes its value from the row column named in its fourth
            // argument. The array size must equal the number of slots filled below, 59 here, so
            // adding a column means growing the array and adding a slot.
            insertParams = new SqlParameter[59];
            insertParams[0] = new SqlParameter("@PatientID", SqlDbType.Int, 4, "ActorID");
            // InputOutput sends the row's ActorID and takes back the ID the procedure assigns, so
            // a newly added row ends up with its real database key instead of the temporary one it
            // had in the DataSet.
            insertParams[0].Direction = ParameterDirection.InputOutput;
            // A fixed Value with no source column sends the same flag for every inserted row of
            // this call.
            insertParams[1] = new SqlParameter("@SetCustomerNo", SqlDbType.Bit) { Value = setCustomerNo };
            insertParams[2] = new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID");
            insertParams[3] = new SqlParameter("@RespBusiness_ID", SqlDbType.Int, 4, "RespBusiness_ID");
            insertParams[4] = new SqlParameter("@Country", SqlDbType.VarChar, 50, "Country");
            // RegDate and RevDate are sent only on insert; the update list below has no parameters
            // for them.
            insertParams[5] = new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 4, "RegDate");
            insertParams[6] = new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 4, "RevDate");
            insertParams[7] = new SqlParameter("@CustomerNo", SqlDbType.Int, 4, "CustomerNo");
            insertParams[8] = new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName");
            insertParams[9] = new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo");
            insertParams[10] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
            insertParams[11] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
            insertParams[12] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
            insertParams[13] = new SqlParameter("@Initials", SqlDbType.VarChar, 6, "Initials");
            insertParams[14] = new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 4, "BirthDate");
            insertParams[15] = new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo");
            insertParams[16] = new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex");
            insertParams[17] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            // Parameter names and column names differ here (@Quitted reads RegQuitted, likewise
            // @Moved and @Deceased), so renaming a column means changing the fourth argument, not
            // the parameter name.
            insertParams[18] = new SqlParameter("@Quitted", SqlDbType.SmallDateTime, 4, "RegQuitted");
            insertParams[19] = new SqlParameter("@Moved", SqlDbType.SmallDateTime, 4, "RegMoved");
            insertParams[20] = new SqlParameter("@Deceased", SqlDbType.SmallDateTime, 4, "RegDeceased");
            insertParams[21] = new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes");
            insertParams[22] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, "CreationType");
            insertParams[23] = new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession");
            insertParams[24] = new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, "HaveNBActor");
            insertParams[25] = new SqlParameter("@Protected", SqlDbType.Bit, 1, "Protected");
            insertParams[26] = new SqlParameter("@Email", SqlDbType.VarChar, 300, "Email");
            // @Anestesia reads the AnaesthesiaWanted column; the spelling of the parameter must
            // match the procedure, not the column.
            insertParams[27] = new SqlParameter("@Anestesia", SqlDbType.Bit, 1, "AnaesthesiaWanted");
            insertParams[28] = new SqlParameter("@SMS", SqlDbType.Bit, 1, "SMS");
            insertParams[29] = new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1");
            insertParams[30] = new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2");
            insertParams[31] = new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode");
            insertParams[32] = new SqlParameter("@City", SqlDbType.VarChar, 50, "City");
            insertParams[33] = new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode");
            insertParams[34] = new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer");
            insertParams[35] = new SqlParameter("@Home", SqlDbType.VarChar, 30, "Home");
            insertParams[36] = new SqlParameter("@Work", SqlDbType.VarChar, 30, "Work");
            insertParams[37] = new SqlParameter("@Fax", SqlDbType.VarChar, 30, "Fax");
            insertParams[38] = new SqlParameter("@Mobile", SqlDbType.VarChar, 30, "Mobile");
            insertParams[39] = new SqlParameter("@NBHealth", SqlDbType.Bit, 1, "NBHealth");
            insertParams[40] = new SqlParameter("@BoxNo", SqlDbType.VarChar, 10, "BoxNo");
            insertParams[41] = new SqlParameter("@OrthoRecord", SqlDbType.Bit, 1, "OrthoRecord");
            insertParams[42] = new SqlParameter("@OrthoRetention", SqlDbType.Bit, 1, "OrthoRetention");
            insertParams[43] = new SqlParameter("@OrthoRetDate", SqlDbType.SmallDateTime, 4, "OrthoRetDate");
            insertParams[44] = new SqlParameter("@OrthoActive", SqlDbType.Bit, 1, "OrthoActive");
            insertParams[45] = new SqlParameter("@OrthoActiveDate", SqlDbType.SmallDateTime, 4, "OrthoActiveDate");
            insertParams[46] = new SqlParameter("@EconomicResp_ID", SqlDbType.Int, 4, "EconomicResp_ID");
            insertParams[47] = new SqlParameter("@ShowPhone_ID", SqlDbType.Int, 4, "ShowPhone_ID");
            insertParams[48] = new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber");
            insertParams[49] = new SqlParameter("@SocialSecurityOfficeNo", SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
            insertParams[50] = new SqlParameter("@PassportNo", SqlDbType.VarChar, 50, "PassportNo");
            insertParams[51] = new SqlParameter("@EUCertificateNo", SqlDbType.VarChar, 50, "EUCertificateNo");
            insertParams[52] = new SqlParameter("@InvoicingRefNo", SqlDbType.VarChar, 50, "InvoicingRefNo");
            insertParams[53] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            insertParams[54] = new SqlParameter("@County_ID", SqlDbType.Int, 4, "County_ID");
            insertParams[55] = new SqlParameter("@Home_ID", SqlDbType.Int, 4, "Home_ID");
            insertParams[56] = new SqlParameter("@Section_ID", SqlDbType.Int, 4, "Section_ID");
            insertParams[57] = new SqlParameter("@ConsentToMarketing", SqlDbType.Bit, 1, "ConsentToMarketing");
            insertParams[58] = new SqlParameter("@EHFReference", SqlDbType.VarChar, 50, "EHFReference");

            // The update list has the same count as the insert list, but with a different set of
            // parameters. It has no @SetCustomerNo, @RegDate or @RevDate, and adds @ts_Patient,
            // @User_ID and @Merged.
            updateParams = new SqlParameter[59];
            updateParams[0] = new SqlParameter("@PatientID", SqlDbType.Int, 4, "ActorID");
            // The row version is read from the row's TS_MainActor column and sent with the key, so
            // the procedure gets the version the row was loaded with.
            updateParams[1] = new SqlParameter("@ts_Patient", SqlDbType.VarBinary, 8, "TS_MainActor");
            updateParams[2] = new SqlParameter("@RespEmployee_ID", SqlDbType.Int, 4, "RespEmployee_ID");
            updateParams[3] = new SqlParameter("@RespBusiness_ID", SqlDbType.Int, 4, "RespBusiness_ID");
            updateParams[4] = new SqlParameter("@Country", SqlDbType.VarChar, 50, "Country");
            updateParams[5] = new SqlParameter("@CustomerNo", SqlDbType.Int, 4, "CustomerNo");
            updateParams[6] = new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName");
            updateParams[7] = new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo");
            updateParams[8] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
            updateParams[9] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
            updateParams[10] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
            updateParams[11] = new SqlParameter("@Initials", SqlDbType.VarChar, 6, "Initials");
            updateParams[12] = new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo");
            updateParams[13] = new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex");
            updateParams[14] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[15] = new SqlParameter("@Quitted", SqlDbType.SmallDateTime, 4, "RegQuitted");
            updateParams[16] = new SqlParameter("@Moved", SqlDbType.SmallDateTime, 4, "RegMoved");
            updateParams[17] = new SqlParameter("@Deceased", SqlDbType.SmallDateTime, 4, "RegDeceased");
            updateParams[18] = new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes");
            updateParams[19] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, "CreationType");
            updateParams[20] = new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession");
            updateParams[21] = new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, "HaveNBActor");
            updateParams[22] = new SqlParameter("@Protected", SqlDbType.Bit, 1, "Protected");
            updateParams[23] = new SqlParameter("@Email", SqlDbType.VarChar, 300, "Email");
            updateParams[24] = new SqlParameter("@Anestesia", SqlDbType.Bit, 1, "AnaesthesiaWanted");
            updateParams[25] = new SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate");
            updateParams[26] = new SqlParameter("@SMS", SqlDbType.Bit, 1, "SMS");
            updateParams[27] = new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1");
            updateParams[28] = new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2");
            updateParams[29] = new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode");
            updateParams[30] = new SqlParameter("@City", SqlDbType.VarChar, 50, "City");
            updateParams[31] = new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode");
            updateParams[32] = new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer");
            updateParams[33] = new SqlParameter("@Home", SqlDbType.VarChar, 30, "Home");
            updateParams[34] = new SqlParameter("@Work", SqlDbType.VarChar, 30, "Work");
            updateParams[35] = new SqlParameter("@Fax", SqlDbType.VarChar, 30, "Fax");
            updateParams[36] = new SqlParameter("@Mobile", SqlDbType.VarChar, 30, "Mobile");
            updateParams[37] = new SqlParameter("@NBHealth", SqlDbType.Bit, 1, "NBHealth");
            updateParams[38] = new SqlParameter("@BoxNo", SqlDbType.VarChar, 10, "BoxNo");
            updateParams[39] = new SqlParameter("@OrthoRecord", SqlDbType.Bit, 1, "OrthoRecord");
            updateParams[40] = new SqlParameter("@OrthoRetention", SqlDbType.Bit, 1, "OrthoRetention");
            updateParams[41] = new SqlParameter("@OrthoRetDate", SqlDbType.SmallDateTime, 4, "OrthoRetDate");
            updateParams[42] = new SqlParameter("@OrthoActive", SqlDbType.Bit, 1, "OrthoActive");
            updateParams[43] = new SqlParameter("@OrthoActiveDate", SqlDbType.SmallDateTime, 4, "OrthoActiveDate");
            updateParams[44] = new SqlParameter("@EconomicResp_ID", SqlDbType.Int, 4, "EconomicResp_ID");
            updateParams[45] = new SqlParameter("@ShowPhone_ID", SqlDbType.Int, 4, "ShowPhone_ID");
            updateParams[46] = new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber");
            updateParams[47] = new SqlParameter("@SocialSecurityOfficeNo", SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
            updateParams[48] = new SqlParameter("@PassportNo", SqlDbType.VarChar, 50, "PassportNo");
            updateParams[49] = new SqlParameter("@EUCertificateNo", SqlDbType.VarChar, 50, "EUCertificateNo");
            updateParams[50] = new SqlParameter("@InvoicingRefNo", SqlDbType.VarChar, 50, "InvoicingRefNo");
            // Like @SetCustomerNo on insert, this has a fixed value: every updated row in this
            // call is sent with the same userID.
            updateParams[51] = new SqlParameter("@User_ID", SqlDbType.Int) { Value = userID };
            updateParams[52] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            updateParams[53] = new SqlParameter("@County_ID", SqlDbType.Int, 4, "County_ID");
            updateParams[54] = new SqlParameter("@Home_ID", SqlDbType.Int, 4, "Home_ID");
            updateParams[55] = new SqlParameter("@Section_ID", SqlDbType.Int, 4, "Section_ID");
            updateParams[56] = new SqlParameter("@ConsentToMarketing", SqlDbType.Bit, 1, "ConsentToMarketing");
            updateParams[57] = new SqlParameter("@EHFReference", SqlDbType.VarChar, 50, "EHFReference");
            // @Merged (from RegMerged) exists only on update; inserted rows never send it.
            updateParams[58] = new SqlParameter("@Merged", SqlDbType.SmallDateTime, 4, "RegMerged");

            InsertString = "InsertPatient";
            UpdateString = "UpdatePatient";
            DeleteString = "";
            SourceTable = "Patient";
            // CmdType StoredProcedure makes the strings above procedure names. In the call below,
            // UpdateRowSource.Both applies output parameters and the first returned record to the
            // saved row, FirstReturnedRecord applies only the record, and None applies neither.
            // DeleteString stays empty because deleted Patient rows are handled by
            // DeletePatientToSource.
            CmdType = CommandType.StoredProcedure;
            // Both procedures end with SelectPatientByID; the insert also hands back @PatientID.
            SaveData(updatedDataSet, UpdateRowSource.Both, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // The DataSet returned is the one passed in, now holding the keys and values that came
            // back from the database.
            return updatedDataSet;
        }

        /// <summary>
        /// Sends the deleted rows of the "Patient" table to the DeletePatient procedure, with each
        /// row's ActorID and its loaded TS_MainActor row version. Insert and update strings are
        /// cleared so this call only handles deletions.
        /// </summary>
        public virtual DataSet DeletePatientToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PatientID", SqlDbType.Int, 4, "ActorID");
            deleteParams[1] = new SqlParameter("@TS_Patient", SqlDbType.VarBinary, 8, "TS_MainActor");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePatient";
            SourceTable = "Patient";
            CmdType = CommandType.StoredProcedure;
            // Nothing is read back, as a deleted row has no values to refresh.
            SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Saves the "DentalPatient" table through InsertDentalPatient and UpdateDentalPatient
        /// (row key DentalActorID, row version TS_DentalPatient, patient in Actor_ID).
        /// </summary>
        public virtual DataSet UpdateDentalPatientToSource(DataSet updatedDataSet)
        {
            // The dental insert links the new row to its patient through Actor_ID. It sends no
            // DentalActorID, because that key only exists once the procedure has added the row.
            insertParams = new SqlParameter[10];
            insertParams[0] = new SqlParameter("@PatientID", SqlDbType.Int, 4, "Actor_ID");
            insertParams[1] = new SqlParameter("@RegQuitted", SqlDbType.SmallDateTime, 4, "RegQuitted");
            insertParams[2] = new SqlParameter("@RegMoved", SqlDbType.SmallDateTime, 4, "RegMoved");
            insertParams[3] = new SqlParameter("@RegDeceased", SqlDbType.SmallDateTime, 4, "RegDeceased");
            insertParams[4] = new SqlParameter("@Protected", SqlDbType.Bit, 1, "Protected");
            insertParams[5] = new SqlParameter("@NBHealth", SqlDbType.Bit, 1, "NBHealth");
            insertParams[6] = new SqlParameter("@ExaminationDate", SqlDbType.SmallDateTime, 4, "ExaminationDate");
            insertParams[7] = new SqlParameter("@OPGDate", SqlDbType.SmallDateTime, 4, "OPGDate");
            insertParams[8] = new SqlParameter("@BWDate", SqlDbType.SmallDateTime, 4, "BWDate");
            insertParams[9] = new SqlParameter("@NORRADORDate", SqlDbType.SmallDateTime, 4, "NORRADORDate");

            // Twelve slots: the key and row version in slots 0 and 1, then the ten insert
            // parameters in slots 2 to 11.
            updateParams = new SqlParameter[12];
            updateParams[0] = new SqlParameter("@DentalActorID", SqlDbType.Int, 4, "DentalActorID");
            updateParams[1] = new SqlParameter("@TS_DentalPatient", SqlDbType.VarBinary, 8, "TS_DentalPatient");
            for (int i = 0; i < insertParams.Length; i++)
            {
                // Fresh SqlParameter objects are built rather than reusing insertParams[i],
                // because a SqlParameter can belong to only one SqlParameterCollection at a time
                // and the insert and update commands each need their own.
                updateParams[i + 2] = new SqlParameter(insertParams[i].ParameterName, insertParams[i].SqlDbType, insertParams[i].Size, insertParams[i].SourceColumn);
            }

            InsertString = "InsertDentalPatient";
            UpdateString = "UpdateDentalPatient";
            DeleteString = "";
            SourceTable = "DentalPatient";
            CmdType = CommandType.StoredProcedure;
            // FirstReturnedRecord on insert is the only way the new DentalActorID and
            // TS_DentalPatient can reach the row, since no insert parameter is an output
            // parameter.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes the removed "DentalPatient" rows through DeleteDentalPatient, keyed by
        /// DentalActorID and checked with the loaded TS_DentalPatient value, reading nothing back.
        /// </summary>
        public virtual DataSet DeleteDentalPatientToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@DentalActorID", SqlDbType.Int, 4, "DentalActorID");
            deleteParams[1] = new SqlParameter("@TS_DentalPatient", SqlDbType.VarBinary, 8, "TS_DentalPatient");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeleteDentalPatient";
            SourceTable = "DentalPatient";
            CmdType = CommandType.StoredProcedure;
            SaveData(updatedDataSet, UpdateRowSource.None, UpdateRowSource.None, UpdateRowSource.None);

            return updatedDataSet;
        }

        /// <summary>
        /// Bulk import from the PatientImport staging table (filled and checked by 070
        /// ImportFunctions, ActorID still 0), as one batch in a transaction: the actors go into
        /// MainActor, PatientImport takes their new ActorIDs through OldActorID, then CustomerActor
        /// and PatientActor rows follow. With setCustomerNo the customer numbers are drawn by
        /// UpdateCustomerNoImport, as in UpdateCustomerImportToSource.
        /// </summary>
        public virtual void UpdatePatientImportToSource(bool setCustomerNo, int userID)
        {
            // The whole import is built as one text batch in UpdateString and run by the
            // parameterless SaveData at the end. The order of the statements matters: every later
            // step needs the ActorIDs that the first insert creates.
            UpdateString = "BEGIN TRANSACTION " + Environment.NewLine;
            // OldActorID is copied into MainActor only so the new MainActor rows can be matched
            // back to their import rows in the next statement.
            UpdateString += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate, Active, Notes, CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile, OldActorID) " + Environment.NewLine;
            UpdateString += "SELECT 1, Country, RegDate, RevDate, Active, Notes, CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber, Home, Work, Fax, Mobile, OldActorID FROM PatientImport;" + Environment.NewLine;
            // This join is how each import row learns the ActorID that MainActor assigned.
            // OldActorID must identify exactly one import row and one MainActor row for the
            // mapping to be one-to-one.
            UpdateString += "UPDATE PatientImport SET PatientImport.ActorID = MainActor.ActorID FROM PatientImport, MainActor WHERE MainActor.OldActorID = PatientImport.OldActorID;" + Environment.NewLine;
            // CustomerActor rows can only be added after ActorID has been written back. Protected
            // is always inserted as 0 by both SELECT variants below.
            UpdateString += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected)" + Environment.NewLine;
            if (setCustomerNo)
            {
                // CustomerNo is inserted as 0 as a placeholder, and UpdateCustomerNoImport then
                // assigns the real numbers.
                UpdateString += "SELECT ActorID, RespEmployee_ID, RespBusiness_ID, 0, 0 FROM PatientImport;" + Environment.NewLine;
                UpdateString += "EXEC [UpdateCustomerNoImport]" + Environment.NewLine;
            }
            else
            {
                // Without setCustomerNo, the customer numbers already in PatientImport are kept as
                // they are.
                UpdateString += "SELECT ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, 0 FROM PatientImport;" + Environment.NewLine;
            }
            // PatientActor comes last and uses the same mapped ActorID. The dental and ortho dates
            // and flags are copied column for column from the staging table.
            UpdateString += "INSERT INTO PatientActor (ActorID, ExaminationDate, OPGDate, BWDate, XRayDate, NBHealth, AnaesthesiaWanted, BoxNo, RegQuitted, RegMoved, RegDeceased, SMS, OrthoRecord, OrthoRetention, EconomicResp_ID, ShowPhone_ID, OrthoActive, OrthoActiveDate, OrthoRetDate, EUCertificateNo, PassportNo) " + Environment.NewLine;
            UpdateString += "SELECT ActorID, ExaminationDate, OPGDate, BWDate, XRayDate, NBHealth, AnaesthesiaWanted, BoxNo, RegQuitted, RegMoved, RegDeceased, SMS, OrthoRecord, OrthoRetention, EconomicResp_ID, ShowPhone_ID, OrthoActive, OrthoActiveDate, OrthoRetDate, EUCertificateNo, PassportNo FROM PatientImport;" + Environment.NewLine;
            // The commit ends the batch, so the MainActor, CustomerActor and PatientActor rows of
            // this import are committed together.
            UpdateString += "COMMIT TRANSACTION" + Environment.NewLine;

            SaveData();
        }

        /// <summary>
        /// The NSB (Norwegian population register) values are kept only by the Norwegian
        /// PatientModifier; here there is nothing to save.
        /// </summary>
        public virtual DataSet saveNSBValues(DataSet dsToUpdate)
        {
            // Returns the DataSet unchanged, without any database call.
            return dsToUpdate;
        }

        /// <summary>
        /// Marks the given patients as finished: their quit date (RegQuitted) is set to today
        /// where none is set. Returns whether any patient was marked.
        /// </summary>
        public virtual bool savePatientAsFinished(List<int> actorID)
        {
            // A null or empty list returns false without touching the database, which also avoids
            // building an empty IN () clause.
            if (actorID == null || actorID.Count == 0)
            {
                return false;
            }

            SqlCommand command = new SqlCommand();
            List<string> names = new List<string>();
            // Each ID gets its own numbered parameter. For example, the list [7, 9] gives
            // @ActorID0 = 7 and @ActorID1 = 9, and the clause "ActorID IN (@ActorID0, @ActorID1)".
            for (int i = 0; i < actorID.Count; i++)
            {
                names.Add("@ActorID" + i);
                command.Parameters.Add(new SqlParameter("@ActorID" + i, SqlDbType.Int) { Value = actorID[i] });
            }
            // The RegQuitted IS NULL condition keeps earlier quit dates. GETDATE() writes the
            // server's current date and time, not the client's.
            command.CommandText = "UPDATE PatientActor SET RegQuitted = GETDATE() WHERE RegQuitted IS NULL AND ActorID IN (" + string.Join(", ", names) + ")";
            // Only rows actually changed count toward the result. IDs that are unknown or already
            // quitted add nothing, and a duplicate ID updates its row once.
            return ExecuteNonQuery(ref command) > 0;
        }

        #region Single patient values (for the callers in 019 Main and 009 PatientHandlerBase)

        /// <summary>
        /// The stored web booking password of a web application user; the user name is the
        /// patient's DisplayedPersonalNo, as GetAllWebApplicationUsers lists it. The password is
        /// kept as a hash (GetPatientLoginForInternetApplication compares HASHBYTES); a binary
        /// value is given back as 0x and hex digits. Null when the user has none.
        /// </summary>
        public string GetWebApplicationPassword(string username)
        {
            // Web booking users are tied to patients by WebBookingUsers.UserID = Patient.ActorID,
            // and looked up by DisplayedPersonalNo.
            SqlCommand command = new SqlCommand("SELECT wu.Password FROM Patient p INNER JOIN WebBookingUsers wu ON wu.UserID = p.ActorID WHERE p.DisplayedPersonalNo = @UserName");
            // A null username becomes an empty string so the parameter always carries a value; a
            // SqlParameter whose Value is null is not sent with the command.
            command.Parameters.Add(new SqlParameter("@UserName", username ?? string.Empty));
            object password = ExecuteSQLScalar(ref command);
            // Null means no matching user, and DBNull means a user whose Password column is NULL;
            // both give null.
            if (password == null || password == DBNull.Value)
            {
                return null;
            }
            byte[] hash = password as byte[];
            if (hash != null)
            {
                // BitConverter.ToString separates bytes with dashes, which are removed. For
                // example, the bytes 0x0A 0xFF become "0A-FF" and then "0x0AFF".
                return "0x" + BitConverter.ToString(hash).Replace("-", "");
            }
            // A non-binary password column value is returned through its ToString.
            return password.ToString();
        }

        /// <summary>
        /// Orthodontic refund of the patient (OrthoRefund of the country table, through the
        /// Patient view).
        /// </summary>
        public bool UpdateOrthoRefund(int actorID, short refund)
        {
            // The value goes to OrthoRefund through the Patient view; true means SaveData reported
            // a nonzero result.
            return UpdatePatientValue("Patient", "OrthoRefund", actorID, refund);
        }

        /// <summary>
        /// Moves customers to a new registered business and employee (CustomerActor
        /// RespBusiness_ID/RespEmployee_ID), as RecallModifier.UpdateRecallProvider does for
        /// recalls: with a comma separated list of actor IDs only those change and the old IDs are
        /// ignored; with an empty list every customer of the old IDs changes (-2 matches NULL,
        /// -1 nothing, 0 any value).
        /// </summary>
        public bool UpdateRegisteredProvider(string actorID, int oldBusID, int oldEmpID, int newBusID, int newEmpID)
        {
            // The new IDs are always sent; the old IDs are only added when the filter needs them,
            // so the parameter count varies between calls.
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@NewBusID", newBusID));
            parameters.Add(new SqlParameter("@NewEmpID", newEmpID));
            string where;
            // actorID must not be null, because its Length is read here; an empty string selects
            // the old-ID filter.
            if (actorID.Length != 0)
            {
                // For example, "12, '34'" splits into "12" and " '34'", which the Trim below turns
                // into 12 and 34, sent as @ActorID0 and @ActorID1.
                string[] actorIDs = actorID.Split(',');
                string[] paramNames = new string[actorIDs.Length];
                for (int i = 0; i < actorIDs.Length; i++)
                {
                    paramNames[i] = "@ActorID" + i.ToString();
                    // Spaces and single quotes are trimmed before parsing. An entry that is not a
                    // number, such as the empty entry after a trailing comma, makes int.Parse
                    // throw a FormatException.
                    parameters.Add(new SqlParameter(paramNames[i], int.Parse(actorIDs[i].Trim(' ', '\''))));
                }
                where = "ActorID IN (" + string.Join(", ", paramNames) + ")";
            }
            else
            {
                where = ProviderFilter("RespBusiness_ID", "@OldBusID", oldBusID, parameters) + " AND " + ProviderFilter("RespEmployee_ID", "@OldEmpID", oldEmpID, parameters);
            }

            // updateParams is taken from the list so its size matches however many parameters the
            // branch above added.
            updateParams = parameters.ToArray();
            InsertString = "";
            // Both columns are set together, so a customer always moves to the new business and
            // the new employee at once.
            UpdateString = "UPDATE CustomerActor SET RespEmployee_ID = @NewEmpID, RespBusiness_ID = @NewBusID WHERE " + where;
            DeleteString = "";
            SourceTable = "CustomerActor";
            CmdType = CommandType.Text;

            // The update runs as a text command; true means SaveData reported a nonzero result.
            return (this.SaveData() != 0);
        }

        private static string ProviderFilter(string column, string paramName, int oldID, List<SqlParameter> parameters)
        {
            switch (oldID)
            {
                case -2:
                    return column + " IS NULL";
                case -1:
                    // "1 = 0" makes the whole AND false, so -1 for either ID changes no customer.
                    return "1 = 0";
                case 0:
                    return "1 = 1";
                default:
                    // The parameter is added to the caller's list, which is why the list is passed
                    // in rather than returned.
                    parameters.Add(new SqlParameter(paramName, oldID));
                    return column + " = " + paramName;
            }
        }

        /// <summary>
        /// Renames a patient (health) group: every patient of previousGroup gets newGroup
        /// (HealthGroup of the country table, through the Patient view).
        /// </summary>
        public void UpdatePatientGroup(string previousGroup, string newGroup)
        {
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@PreviousGroup", previousGroup);
            updateParams[1] = new SqlParameter("@NewGroup", newGroup);
            InsertString = "";
            // The rename goes through the Patient view. Rows whose HealthGroup is NULL never match
            // an = comparison, so they are left alone.
            UpdateString = "UPDATE Patient SET HealthGroup = @NewGroup WHERE HealthGroup = @PreviousGroup";
            DeleteString = "";
            SourceTable = "Patient";
            CmdType = CommandType.Text;

            // The number of renamed patients is not returned; SaveData's result is discarded.
            this.SaveData();
        }

        public bool UpdateExaminationDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            // When setDateToNull is true, newDate is ignored and the column is cleared with
            // DBNull; otherwise newDate is written as is. The same pattern is used for the OPG,
            // X-ray and BW dates below.
            return UpdatePatientValue("PatientActor", "ExaminationDate", actorID, setDateToNull ? DBNull.Value : newDate);
        }

        public bool UpdateOPGDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            return UpdatePatientValue("PatientActor", "OPGDate", actorID, setDateToNull ? DBNull.Value : newDate);
        }

        public bool UpdateXRayDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            return UpdatePatientValue("PatientActor", "XRayDate", actorID, setDateToNull ? DBNull.Value : newDate);
        }

        public bool UpdateBWDate(int actorID, DateTime newDate, bool setDateToNull)
        {
            return UpdatePatientValue("PatientActor", "BWDate", actorID, setDateToNull ? DBNull.Value : newDate);
        }

        /// <summary>
        /// Marks that the patient is not called because of a delay (journal code 6101).
        /// </summary>
        public void UpdatePatientActorNotCalledByDelay(int actorID)
        {
            // true is sent as a bit parameter. The result of UpdatePatientValue is dropped, so a
            // patient ID that does not exist goes unnoticed.
            UpdatePatientValue("PatientActor", "NotCalledByDelay", actorID, true);
        }

        /// <summary>
        /// Marks that the patient is not called because of a plan (journal code 6201).
        /// </summary>
        public void UpdatePatientActorNotCalledByPlan(int actorID)
        {
            UpdatePatientValue("PatientActor", "NotCalledByPlan", actorID, true);
        }

        /// <summary>
        /// The impression tray sizes of the patient: the one Impression row of the patient is
        /// updated, or added when it has none.
        /// </summary>
        public bool UpdateImpressionTray(int actorID, string trayValueLower, string trayValueUpper)
        {
            updateParams = new SqlParameter[3];
            updateParams[0] = new SqlParameter("@PatientID", actorID);
            // A null tray value is sent as DBNull, so passing null clears that tray size instead
            // of leaving it unchanged.
            updateParams[1] = new SqlParameter("@ImpressionTrayLower", SqlDbType.Char, 1) { Value = (object)trayValueLower ?? DBNull.Value };
            updateParams[2] = new SqlParameter("@ImpressionTrayUpper", SqlDbType.Char, 1) { Value = (object)trayValueUpper ?? DBNull.Value };
            InsertString = "";
            // The IF EXISTS / ELSE batch lets one call either update the patient's existing
            // Impression row or create it. The same three parameters are used by both branches.
            UpdateString = "IF EXISTS (SELECT PatientID FROM Impression WHERE PatientID = @PatientID) " + Environment.NewLine;
            UpdateString += "UPDATE Impression SET ImpressionTrayLower = @ImpressionTrayLower, ImpressionTrayUpper = @ImpressionTrayUpper WHERE PatientID = @PatientID " + Environment.NewLine;
            UpdateString += "ELSE " + Environment.NewLine;
            UpdateString += "INSERT INTO Impression (PatientID, ImpressionTrayLower, ImpressionTrayUpper) VALUES (@PatientID, @ImpressionTrayLower, @ImpressionTrayUpper)";
            DeleteString = "";
            SourceTable = "Impression";
            CmdType = CommandType.Text;

            return (this.SaveData() != 0);
        }

        /// <summary>
        /// The patient class (ePatientClass: Normal, Patient100, FK, Child ...) of the country
        /// table, through the Patient view.
        /// </summary>
        public bool UpdatePatientClass(int actorID, short patientClass)
        {
            // The class is written through the Patient view as a short, which the parameter sends
            // as SmallInt.
            return UpdatePatientValue("Patient", "PatientClass", actorID, patientClass);
        }

        /// <summary>
        /// The free dentistry of a business now reaches the given age (24) or stops one year
        /// before it (23): the patients of the business who turn 24 this year move from
        /// ePatientClass.Normal to ePatientClass.Child, or back. Age is counted by birth year, as
        /// the upgrade steps that class children do.
        /// </summary>
        public void ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(int age, int businessId)
        {
            // The age argument only picks the direction. For example, age 24 moves Normal to
            // Child, and age 23 moves Child to Normal. The birth-year filter below always uses 24.
            bool toFreeDentistry = age >= 24;
            updateParams = new SqlParameter[4];
            // The enum values are cast to short so the parameters match the SmallInt class values;
            // @OldClass is always the opposite of @NewClass.
            updateParams[0] = new SqlParameter("@NewClass", (short)(toFreeDentistry ? OPUS.Main.ePatientClass.Child : OPUS.Main.ePatientClass.Normal));
            updateParams[1] = new SqlParameter("@OldClass", (short)(toFreeDentistry ? OPUS.Main.ePatientClass.Normal : OPUS.Main.ePatientClass.Child));
            updateParams[2] = new SqlParameter("@BusinessID", businessId);
            updateParams[3] = new SqlParameter("@Age", 24);
            InsertString = "";
            // Age is the difference of calendar years, so a patient born 24 calendar years before
            // the current one matches before their birthday too. The change only reaches patients
            // of the given RespBusiness_ID.
            UpdateString = "UPDATE Patient SET PatientClass = @NewClass WHERE PatientClass = @OldClass AND RespBusiness_ID = @BusinessID AND YEAR(GETDATE()) - YEAR(BirthDate) = @Age";
            DeleteString = "";
            SourceTable = "Patient";
            CmdType = CommandType.Text;

            this.SaveData();
        }

        public bool UpdateBoxNumber(int actorID, string boxNo)
        {
            // A null box number is sent as DBNull and clears the column.
            return UpdatePatientValue("PatientActor", "BoxNo", actorID, (object)boxNo ?? DBNull.Value);
        }

        public bool UpdateLastCariesRisk(int actorID, short risk)
        {
            // Each risk setter writes one short value to its own PatientActor column through the
            // same helper.
            return UpdatePatientValue("PatientActor", "LastCariesRisk", actorID, risk);
        }

        public bool UpdateLastParodontitisRisk(int actorID, short risk)
        {
            return UpdatePatientValue("PatientActor", "LastParodontitisRisk", actorID, risk);
        }

        public bool UpdateLastTechnicalRisk(int actorID, short risk)
        {
            return UpdatePatientValue("PatientActor", "LastTechnicalRisk", actorID, risk);
        }

        public bool UpdateLastGeneralRisk(int actorID, short risk)
        {
            return UpdatePatientValue("PatientActor", "LastGeneralRisk", actorID, risk);
        }

        /// <summary>
        /// LastSubscriptionRisk of the Swedish patient table, through the Patient view (as upgrade
        /// 1638 writes it).
        /// </summary>
        public bool UpdateLastSubscriptionRisk(int actorID, short risk)
        {
            // This setter and the subscription setter below write through the Patient view, not
            // PatientActor.
            return UpdatePatientValue("Patient", "LastSubscriptionRisk", actorID, risk);
        }

        /// <summary>
        /// The patient's subscription (SubscriptionID, the Patient view's column Patient.SubscriptionID reads), written
        /// as LastSubscriptionRisk beside it.
        /// </summary>
        public bool UpdatePatientSubscription(int actorID, int subscriptionID)
        {
            return UpdatePatientValue("Patient", "SubscriptionID", actorID, subscriptionID);
        }

        /// <summary>
        /// The Swedish patient columns (SePatientActor, the Swedish Patient view's) through UpdatePatientSe, which adds
        /// the patient's row where it has none; each parameter takes the value of its column in the patient's row.
        /// </summary>
        public bool UpdatePatientSe(int actorID, DataRow patient)
        {
            // @ActorID comes from the argument, not from the row, so the row's own ActorID column
            // is not read.
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@ActorID", actorID) };
            // Each parameter is named "@" plus its column name, so the procedure's parameter names
            // must equal these column names. The row must contain every listed column, or the
            // DataRow indexer throws an ArgumentException.
            foreach (string column in new[] { "SpecialDisease", "SubscriptionID", "FreePrescriptionCardNo", "FreePrescriptionCardDate",
                "PatientClass", "CountryCode", "HealthGroup", "School_ID", "Class", "FreePrescriptionCardDateEnd", "GreenCard", "CertificateNr",
                "PreliminaryAssessmentNr", "SpecialCondition", "LastSubscriptionRisk", "PostalCode", "BirthDate", "HasSamordNumber",
                "CareModel", "STBPatientGroup_ID", "NotSendToSkaPa" })
            {
                // A DBNull in the row is passed through and reaches the procedure as SQL NULL.
                parameters.Add(new SqlParameter("@" + column, patient[column]));
            }
            updateParams = parameters.ToArray();
            InsertString = "";
            // The procedure name is put in UpdateString with CmdType StoredProcedure, so SaveData
            // runs UpdatePatientSe with the parameters above.
            UpdateString = "UpdatePatientSe";
            DeleteString = "";
            SourceTable = "Patient";
            CmdType = CommandType.StoredProcedure;

            return (this.SaveData() != 0);
        }

        /// <summary>
        /// Deletes the patient by ID through the DeletePatient procedure, with the row version
        /// the patient has now. False when there is no such patient or nothing was deleted.
        /// </summary>
        public bool DeletePatient(int patientID)
        {
            // The current row version is read first, so the caller needs no loaded row; the delete
            // uses whatever version the patient has at this moment.
            SqlCommand command = new SqlCommand("SELECT TS_MainActor FROM Patient WHERE ActorID = @PatientID");
            command.Parameters.Add(new SqlParameter("@PatientID", patientID));
            object rowVersion = ExecuteSQLScalar(ref command);
            // No row (null) or a NULL version (DBNull) returns false before any delete is
            // attempted.
            if (rowVersion == null || rowVersion == DBNull.Value)
            {
                return false;
            }

            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PatientID", patientID);
            // The version read above is sent back unchanged as a Timestamp parameter for the
            // DeletePatient procedure.
            deleteParams[1] = new SqlParameter("@TS_Patient", SqlDbType.Timestamp) { Value = rowVersion };
            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePatient";
            SourceTable = "Patient";
            CmdType = CommandType.StoredProcedure;

            // true means SaveData reported a nonzero result after DeletePatient ran.
            return (this.SaveData() != 0);
        }

        /// <summary>
        /// Sets one column of one patient (table and column are fixed by the callers above).
        /// </summary>
        private bool UpdatePatientValue(string table, string column, int actorID, object value)
        {
            // Shared by the single-column setters above: one UPDATE of one column for one ActorID.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@ActorID", actorID);
            // The SqlParameter type is inferred from the CLR type of value, for example short
            // gives SmallInt, bool gives Bit and DateTime gives DateTime; DBNull.Value sends NULL.
            updateParams[1] = new SqlParameter("@Value", value);
            InsertString = "";
            // table and column are pasted into the SQL text rather than sent as parameters, so
            // only fixed names from this class may be passed in.
            UpdateString = "UPDATE " + table + " SET " + column + " = @Value WHERE ActorID = @ActorID";
            DeleteString = "";
            SourceTable = table;
            CmdType = CommandType.Text;

            // The result is true when SaveData returns nonzero. An ActorID that matches no row
            // gives false in the callers that return it.
            return (this.SaveData() != 0);
        }

        #endregion
    }
}

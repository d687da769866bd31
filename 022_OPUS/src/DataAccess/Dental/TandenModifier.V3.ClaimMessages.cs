/*
 * Builds, for dental claim messages, contract messages and response messages, the parameter lists
 * and SQL text that the inherited SaveData routine runs, then calls it. Each method, unless it
 * returns early, first overwrites the shared instance fields it needs (the SQL text fields,
 * SourceTable, CmdType and, in the DataSet savers, the parameter arrays), and only then calls
 * SaveData, so SaveData sees whatever the latest method set. The DataSet savers bind parameters to
 * columns by source-column name and return the same DataSet they were given. The single-statement
 * helpers put their whole SQL, deletes included, into UpdateString and call the parameterless
 * SaveData. For identity-keyed tables, a SELECT appended to the INSERT returns the stored row.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Collections.Generic;

using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenModifier : OPUSModifier
    {
        // SAVE DATA *****************************************
        public virtual DataSet SaveSEClaimMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave, bool resetTreatments)
        {
            // * Insert data to SQL database -------------------------------------------*/
            
            // Setup the insertParams variable
            insertParams = new SqlParameter[33];
            // Each parameter is bound to the DataSet column named in its last argument, so a row's
            // value for that column fills the parameter. For variable-length types such as
            // VarChar, the size argument caps the length sent. @SeClaimMessageID is declared for
            // inserts, but the INSERT text never uses it, because the key is generated by the
            // database.
            insertParams[0] = new SqlParameter("@SeClaimMessageID",				SqlDbType.Int,			4,		"SeClaimMessageID");
            insertParams[1] = new SqlParameter("@PatientActor_ID",				SqlDbType.Int,			4,		"PatientActor_ID");
			insertParams[2] = new SqlParameter("@Validated",					SqlDbType.Bit,			1,		"Validated");
			insertParams[3] = new SqlParameter("@ClinicID",						SqlDbType.Int,			4,		"ClinicID");
			insertParams[4] = new SqlParameter("@ClaimID",						SqlDbType.VarChar,		50,		"ClaimID");
            insertParams[5] = new SqlParameter("@RequestID",					SqlDbType.UniqueIdentifier,		4,		"RequestID");
			insertParams[6] = new SqlParameter("@PatientID",					SqlDbType.VarChar,		25,		"PatientID");
			insertParams[7] = new SqlParameter("@HighCostResetFlag",			SqlDbType.Bit,			1,		"HighCostResetFlag");
			insertParams[8] = new SqlParameter("@ProviderSocialInsuranceNo",	SqlDbType.VarChar,		12,		"ProviderSocialInsuranceNo");
			insertParams[9] = new SqlParameter("@ATBUsageCount",				SqlDbType.Int,			4,		"ATBUsageCount");
			insertParams[10] = new SqlParameter("@TeethCount",                  SqlDbType.Int,			4,		"TeethCount");
			insertParams[11] = new SqlParameter("@UntreatedTeethCount",         SqlDbType.Int,			4,		"UntreatedTeethCount");
			insertParams[12] = new SqlParameter("@Submitted",					SqlDbType.TinyInt, 4,		"Submitted");
			insertParams[13] = new SqlParameter("@FKResponse",					SqlDbType.TinyInt, 4,		"FKResponse");
			insertParams[14] = new SqlParameter("@FKResponseMessage",			SqlDbType.VarChar,		100,	"FKResponseMessage");
			// CreatedDate is declared for the insert, but the INSERT text writes getDate() in its
			// place. A new row therefore always gets the server's current time, whatever the
			// DataRow holds.
			insertParams[15] = new SqlParameter("@CreatedDate",					SqlDbType.SmallDateTime,		4,		"CreatedDate");
			insertParams[16] = new SqlParameter("@ValidatedDate",				SqlDbType.SmallDateTime,		4,		"ValidatedDate");
			insertParams[17] = new SqlParameter("@FKResponseDate",				SqlDbType.SmallDateTime,		4,		"FKResponseDate");
			insertParams[18] = new SqlParameter("@SubmittedDate",				SqlDbType.SmallDateTime,		4,		"SubmittedDate");
			insertParams[19] = new SqlParameter("@ClaimAmount",					SqlDbType.Decimal,      9,      "ClaimAmount");
			insertParams[20] = new SqlParameter("@ClaimAmountResult",			SqlDbType.Decimal,      9,      "ClaimAmountResult");
            // OpusClaimAmountResult exists only in the insert list; the update list and UPDATE
            // text leave it out, so an update never changes the stored value once the row exists.
            insertParams[21] = new SqlParameter("@OpusClaimAmountResult",       SqlDbType.Decimal, 9, "OpusClaimAmountResult");
			insertParams[22] = new SqlParameter("@PreAssessmentClaimStatus",	SqlDbType.TinyInt, 4,		"PreAssessmentClaimStatus");
			insertParams[23] = new SqlParameter("@Treated",						SqlDbType.SmallInt,		4,		"Treated");
			insertParams[24] = new SqlParameter("@Notes",						SqlDbType.VarChar,		500,	"Notes");
			insertParams[25] = new SqlParameter("@LateReason",					SqlDbType.VarChar,		500,	"LateReason");
			insertParams[26] = new SqlParameter("@CorrectionAuto",				SqlDbType.Bit,			1,		"CorrectionAuto");
			insertParams[27] = new SqlParameter("@CorrectionAmount",			SqlDbType.Decimal,	9,		"CorrectionAmount");
            insertParams[28] = new SqlParameter("@CorrectionPATDR_ID",			SqlDbType.Int,		4,		"CorrectionPATDR_ID");
			insertParams[29] = new SqlParameter("@CorrectionFKDR_ID",			SqlDbType.Int,		4,		"CorrectionFKDR_ID");
			insertParams[30] = new SqlParameter("@CorrectionType",				SqlDbType.SmallInt,		4,		"CorrectionType");
			insertParams[31] = new SqlParameter("@ClaimType",					SqlDbType.SmallInt,		4,		"ClaimType");
            insertParams[32] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");

            // Setup the updateParams variable
            updateParams = new SqlParameter[32];
			updateParams[0] = new SqlParameter("@SeClaimMessageID",				SqlDbType.Int,			4,		"SeClaimMessageID");
			updateParams[1] = new SqlParameter("@PatientActor_ID",				SqlDbType.Int,			4,		"PatientActor_ID");
			updateParams[2] = new SqlParameter("@Validated",					SqlDbType.Bit,			1,		"Validated");
			updateParams[3] = new SqlParameter("@ClinicID",						SqlDbType.Int,			4,		"ClinicID");
			updateParams[4] = new SqlParameter("@ClaimID",						SqlDbType.VarChar,		50,		"ClaimID");
			updateParams[5] = new SqlParameter("@RequestID",					SqlDbType.UniqueIdentifier,			4,		"RequestID");
			updateParams[6] = new SqlParameter("@PatientID",					SqlDbType.VarChar,		25,		"PatientID");
			updateParams[7] = new SqlParameter("@HighCostResetFlag",			SqlDbType.Bit,			1,		"HighCostResetFlag");
			updateParams[8] = new SqlParameter("@ProviderSocialInsuranceNo",	SqlDbType.VarChar,		12,		"ProviderSocialInsuranceNo");
			updateParams[9] = new SqlParameter("@ATBUsageCount",				SqlDbType.Int,			4,		"ATBUsageCount");
			updateParams[10] = new SqlParameter("@TeethCount",					SqlDbType.Int,			4,		"TeethCount");
			updateParams[11] = new SqlParameter("@UntreatedTeethCount",			SqlDbType.Int,			4,		"UntreatedTeethCount");
			updateParams[12] = new SqlParameter("@Submitted",					SqlDbType.TinyInt, 4,		"Submitted");
			updateParams[13] = new SqlParameter("@FKResponse",					SqlDbType.TinyInt, 4,		"FKResponse");
			updateParams[14] = new SqlParameter("@FKResponseMessage",			SqlDbType.VarChar,		100,	"FKResponseMessage");
			updateParams[15] = new SqlParameter("@CreatedDate",					SqlDbType.SmallDateTime,		4,		"CreatedDate");
			updateParams[16] = new SqlParameter("@ValidatedDate",				SqlDbType.SmallDateTime,		4,		"ValidatedDate");
			updateParams[17] = new SqlParameter("@FKResponseDate",				SqlDbType.SmallDateTime,		4,		"FKResponseDate");
			updateParams[18] = new SqlParameter("@SubmittedDate",				SqlDbType.SmallDateTime,		4,		"SubmittedDate");
			updateParams[19] = new SqlParameter("@ClaimAmount",					SqlDbType.Decimal,      9,      "ClaimAmount");
			updateParams[20] = new SqlParameter("@ClaimAmountResult",			SqlDbType.Decimal,      9,      "ClaimAmountResult");
			// From PreAssessmentClaimStatus on, each update entry sits one index below its insert
			// counterpart (insert 22 is update 21), because OpusClaimAmountResult is missing here.
			// Keep both arrays in step when adding a column.
			updateParams[21] = new SqlParameter("@PreAssessmentClaimStatus",	SqlDbType.TinyInt, 4,		"PreAssessmentClaimStatus");
			updateParams[22] = new SqlParameter("@Treated",						SqlDbType.SmallInt,		4,		"Treated");
			updateParams[23] = new SqlParameter("@Notes",						SqlDbType.VarChar,		500,	"Notes");
			updateParams[24] = new SqlParameter("@LateReason",					SqlDbType.VarChar,		500,	"LateReason");
			updateParams[25] = new SqlParameter("@CorrectionAuto",				SqlDbType.Bit,			1,		"CorrectionAuto");
			updateParams[26] = new SqlParameter("@CorrectionAmount",			SqlDbType.Decimal,	9,		"CorrectionAmount");
			updateParams[27] = new SqlParameter("@CorrectionPATDR_ID",			SqlDbType.Int,		4,		"CorrectionPATDR_ID");
			updateParams[28] = new SqlParameter("@CorrectionFKDR_ID",			SqlDbType.Int,		4,		"CorrectionFKDR_ID");
			updateParams[29] = new SqlParameter("@CorrectionType",				SqlDbType.SmallInt,		4,		"CorrectionType");
			updateParams[30] = new SqlParameter("@ClaimType",					SqlDbType.SmallInt,		4,		"ClaimType");
            updateParams[31] = new SqlParameter("@ATBUsageCountVersion", SqlDbType.SmallInt, 2, "ATBUsageCountVersion");
			
			
            // Setup the deleteParams variable
            deleteParams = new SqlParameter[1];
            // The delete needs only the key; both DELETE statements below read it from this one
            // parameter.
            deleteParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");


            // Setup the SQL "INSERT" string
            InsertString = "INSERT INTO SeClaimMessage ([PatientActor_ID],[Validated],[ClinicID],[ClaimID],[RequestID],[PatientID],[HighCostResetFlag],[ProviderSocialInsuranceNo],[ATBUsageCount], ";
			// The column list here must match the VALUES list one for one, since INSERT pairs
			// columns and values by position, not by name.
			InsertString += "[TeethCount],[UntreatedTeethCount],[Submitted],[FKResponse],[FKResponseMessage],[CreatedDate],[ValidatedDate],[FKResponseDate],[SubmittedDate],[ClaimAmount],[ClaimAmountResult],[OpusClaimAmountResult],[PreAssessmentClaimStatus],[Treated],[Notes],[LateReason],[CorrectionAuto],[CorrectionAmount],[CorrectionPATDR_ID],[CorrectionFKDR_ID],[CorrectionType],[ClaimType], ATBUsageCountVersion) ";
            InsertString += "VALUES (@PatientActor_ID,@Validated,@ClinicID,@ClaimID,@RequestID,@PatientID,@HighCostResetFlag,@ProviderSocialInsuranceNo,@ATBUsageCount,@TeethCount,@UntreatedTeethCount, ";
            // The trailing line break separates the INSERT from the SELECT that follows, so both
            // go to the server as one batch in a single command.
            InsertString += "@Submitted,@FKResponse, @FKResponseMessage,getDate(),@ValidatedDate,@FKResponseDate,@SubmittedDate,@ClaimAmount,@ClaimAmountResult,@OpusClaimAmountResult,@PreAssessmentClaimStatus,@Treated,@Notes,@LateReason,@CorrectionAuto,@CorrectionAmount,@CorrectionPATDR_ID,@CorrectionFKDR_ID,@CorrectionType,@ClaimType, @ATBUsageCountVersion) \n";
			// @@identity returns the last identity value generated in the session, which right
			// after the INSERT above is normally the new SeClaimMessageID. The SELECT therefore
			// returns the freshly stored row, generated key included.
			InsertString += "SELECT * FROM SeClaimMessage WHERE SeClaimMessageID = @@identity ";
            
			// Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeClaimMessage SET PatientActor_ID = @PatientActor_ID,Validated = @Validated,ClinicID = @ClinicID,ClaimID = @ClaimID,PatientID = @PatientID,HighCostResetFlag = @HighCostResetFlag,ProviderSocialInsuranceNo = @ProviderSocialInsuranceNo,ATBUsageCount = @ATBUsageCount,TeethCount = @TeethCount, ";
			// Unlike the insert, the update writes CreatedDate from the DataRow. A row whose
			// CreatedDate is DBNull sets the column to NULL.
			UpdateString += "UntreatedTeethCount = @UntreatedTeethCount,Submitted = @Submitted,FKResponse = @FKResponse,FKResponseMessage = @FKResponseMessage,CreatedDate = @CreatedDate,ValidatedDate = @ValidatedDate,FKResponseDate = @FKResponseDate, SubmittedDate = @SubmittedDate,ClaimAmount = @ClaimAmount, ";
			UpdateString += "ClaimAmountResult=@ClaimAmountResult,RequestID=@RequestID,PreAssessmentClaimStatus=@PreAssessmentClaimStatus, Treated=@Treated,Notes=@Notes,LateReason=@LateReason, CorrectionAuto=@CorrectionAuto,CorrectionAmount=@CorrectionAmount,CorrectionPATDR_ID=@CorrectionPATDR_ID,CorrectionFKDR_ID=@CorrectionFKDR_ID,CorrectionType=@CorrectionType,ClaimType=@ClaimType, ";
            UpdateString += "ATBUsageCountVersion=@ATBUsageCountVersion ";
            UpdateString += "WHERE SeClaimMessageID = @SeClaimMessageID \n";
            // When resetTreatments is true, a second UPDATE joins the update batch and uses the
            // same @SeClaimMessageID. Every treatment row of each updated message then gets
            // SubmitResult 0 and SubmitResultComment '-'. The flag touches only UpdateString, so
            // inserts and deletes are the same either way.
            if (resetTreatments)
            {
                UpdateString += "UPDATE SeClaimMessageTreatments SET SubmitResult = 0, SubmitResultComment = '-' WHERE SEClaimMessage_ID = @SeClaimMessageID ";
            }
            // Setup the SQL "DELETE" string
            DeleteString = "DELETE FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID \n";
            // Treatment rows are deleted before their message in one batch, so no treatment row is
            // left pointing at a message ID that no longer exists.
            DeleteString += "DELETE FROM SeClaimMessage WHERE SeClaimMessageID = @SeClaimMessageID ";
			
            // Setup the SQL source table
            SourceTable = "SeClaimMessage"; 

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            // The caller's connection and transaction are used only when both are non-null; if
            // either is null, the overload without them is called and the save is not part of the
            // caller's transaction. In ADO.NET, UpdateRowSource.Both copies a command's first
            // returned row and output parameters back into the DataRow, and None copies nothing.
            // The same DataSet instance is returned, not a copy.
            if (sqlTransaction == null || sqlConn == null)
                SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            else
                SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            
            // * Return the result -------------------------------------------------------*/
            return dsToSave;

        }

        /// <summary>
        /// Saves contract message rows the same way SaveSEClaimMessage_V3 saves claim messages,
        /// including the rule that the caller's transaction is joined only when both references are
        /// given. Only insert and update parameters and text are set here.
        /// </summary>
        public virtual DataSet SaveSeDentalcareContractMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet dsToSave)
        {
            // * Insert data to SQL database -------------------------------------------*/
            
            // Setup the insertParams variable
            insertParams = new SqlParameter[16];
            // The contract message key is generated by the database and read back after the
            // insert, as for the claim message.
            insertParams[0] = new SqlParameter("@SeDentalCareContractMessageID",				SqlDbType.Int,			4,		"SeDentalCareContractMessageID");
            insertParams[1] = new SqlParameter("@SeDentalCareContract_ID",						SqlDbType.Int,			4,		"SeDentalCareContract_ID");
            // Unlike the claim-message insert, CreatedDate here is taken from the row's value
            // rather than from getDate().
            insertParams[2] = new SqlParameter("@CreatedDate",				SqlDbType.SmallDateTime,			4,		"CreatedDate");
			insertParams[3] = new SqlParameter("@SubmitDate",				SqlDbType.SmallDateTime,			4,		"SubmitDate");
			insertParams[4] = new SqlParameter("@ReceivedStatus",			SqlDbType.TinyInt,		4,		"ReceivedStatus");
            insertParams[5] = new SqlParameter("@ReceivedDate",				SqlDbType.SmallDateTime,			4,		"ReceivedDate");
			insertParams[6] = new SqlParameter("@ResponseMessage",			SqlDbType.VarChar,			100,	"ResponseMessage");
			insertParams[7] = new SqlParameter("@ATBDemand",				SqlDbType.Decimal,      9,      "ATBDemand");
			insertParams[8] = new SqlParameter("@ATBDemandAmount",				SqlDbType.Decimal,      9,      "ATBDemandAmount");
			insertParams[9] = new SqlParameter("@ATBResponse",				SqlDbType.Decimal,      9,      "ATBResponse");
			insertParams[10] = new SqlParameter("@RequestID",			SqlDbType.UniqueIdentifier,			4,	"RequestID");
			insertParams[11] = new SqlParameter("@MainContractMessage",			SqlDbType.Bit,	1,	"MainContractMessage");
			insertParams[12] = new SqlParameter("@Active",			SqlDbType.Bit,	1,	"Active");
			insertParams[13] = new SqlParameter("@Treated",			SqlDbType.SmallInt,	4,	"Treated");
			insertParams[14] = new SqlParameter("@TeethCount",			    SqlDbType.Int,	4,	"TeethCount");
			insertParams[15] = new SqlParameter("@UntreatedTeethCount",     SqlDbType.Int,	4,	"UntreatedTeethCount");

            // Setup the updateParams variable
            updateParams = new SqlParameter[16];
            // The update list repeats the insert list entry for entry, including the key at index
            // 0, which only the UPDATE's WHERE clause uses.
            updateParams[0] = new SqlParameter("@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID");
            updateParams[1] = new SqlParameter("@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID");
            updateParams[2] = new SqlParameter("@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate");
			updateParams[3] = new SqlParameter("@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate");
			updateParams[4] = new SqlParameter("@ReceivedStatus", SqlDbType.TinyInt, 4, "ReceivedStatus");
            updateParams[5] = new SqlParameter("@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate");
			updateParams[6] = new SqlParameter("@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage");
			updateParams[7] = new SqlParameter("@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand");
			updateParams[8] = new SqlParameter("@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount");
			updateParams[9] = new SqlParameter("@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse");
			updateParams[10] = new SqlParameter("@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID");
			updateParams[11] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
			updateParams[12] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
			updateParams[13] = new SqlParameter("@Treated", SqlDbType.SmallInt, 4, "Treated");
			updateParams[14] = new SqlParameter("@TeethCount", SqlDbType.Int, 4, "TeethCount");
			updateParams[15] = new SqlParameter("@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount");
			
            // Setup the SQL "INSERT" string
            InsertString = "INSERT INTO SeDentalCareContractMessage ([SeDentalCareContract_ID],[CreatedDate],[SubmitDate],[ReceivedStatus],[ReceivedDate],";
			InsertString += "[ResponseMessage],[ATBDemand],[ATBDemandAmount],[ATBResponse],[RequestID],[MainContractMessage],[Active],[Treated],[TeethCount],[UntreatedTeethCount]) ";
            InsertString += "VALUES (@SeDentalCareContract_ID,@CreatedDate,@SubmitDate,@ReceivedStatus,@ReceivedDate,";
			InsertString += "@ResponseMessage,@ATBDemand,@ATBDemandAmount,@ATBResponse,@RequestID,@MainContractMessage,@Active,@Treated,@TeethCount,@UntreatedTeethCount) \n";
			InsertString += "SELECT * FROM SeDentalcareContractMessage WHERE SeDentalCareContractMessageID = @@identity ";
            
			// Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeDentalCareContractMessage SET SeDentalCareContract_ID=@SeDentalCareContract_ID,CreatedDate=@CreatedDate,SubmitDate=@SubmitDate,ReceivedStatus=@ReceivedStatus,ReceivedDate=@ReceivedDate,";
			// Every column except the key is rewritten from the DataRow, so a DBNull in any column
			// writes NULL to it.
			UpdateString += "ResponseMessage=@ResponseMessage,ATBDemand=@ATBDemand,ATBDemandAmount=@ATBDemandAmount,ATBResponse=@ATBResponse,RequestID=@RequestID,MainContractMessage=@MainContractMessage,Active=@Active,Treated=@Treated,TeethCount=@TeethCount,UntreatedTeethCount=@UntreatedTeethCount ";
            UpdateString += "WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";

            // Setup the SQL source table
            if (dsToSave.Tables.Contains("SeDentalCareContractMessage"))
            {
                // When the DataSet holds a table named SeDentalCareContractMessage, that name
                // becomes the SourceTable.
                SourceTable = "SeDentalCareContractMessage";
            }
            else
            {
                // Without such a table, SourceTable becomes SeDentalcareContract; the INSERT and
                // UPDATE text above are the same in both cases.
                SourceTable = "SeDentalcareContract";
            }

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            if (sqlTransaction == null || sqlConn == null)
                SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            else
                SaveData(ref sqlConn, ref sqlTransaction, dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);

            // * Return the result -------------------------------------------------------*/
            return dsToSave;
        }

        /// <summary>
        /// Marks claim messages with Treated = -1, matching by RequestID when _requestID is
        /// non-empty and by ClaimID otherwise. _requestID must not be null, because its Length is
        /// read; a null _claimID is treated as an empty string. Returns the int that the
        /// parameterless SaveData returns.
        /// </summary>
        public int ResetSeClaimMessageTreated_V3(string _requestID, string _claimID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";
            
            // Setup the SQL "UPDATE" string
            if (_requestID.Length != 0)
            {
                // Single quotes are doubled before the value is placed inside the SQL literal: a
                // RequestID of ab'c becomes 'ab''c', which SQL Server reads back as ab'c. Every
                // row with that RequestID is updated.
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE RequestID = '" + _requestID.Replace("'", "''") + "'";
            }
            else
            {
                // Reached only when _requestID is empty. Every row whose ClaimID equals _claimID
                // is updated; a null or empty _claimID matches only rows whose ClaimID is the
                // empty string, not NULL ones.
                UpdateString = "UPDATE SeClaimMessage SET Treated = " + (-1).ToString() + " WHERE ClaimID = '" + (_claimID ?? "").Replace("'", "''") + "'";
            }
            
            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeClaimMessage";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            // The result of SaveData is passed straight to the caller.
            return SaveData();
        }

        /// <summary>
        /// Removes one SeFkResponseMessage row, but only if its ResponseType is 1; an ID belonging
        /// to another response type removes nothing. The DELETE is carried in UpdateString.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V3(int SeFkResponseMessageID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";

            // Setup the SQL "UPDATE" string
            UpdateString = "DELETE FROM SeFkResponseMessage WHERE ResponseType = " + 1.ToString() + " AND SeFkResponseMessageID = " + SeFkResponseMessageID.ToString();

            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeFkResponseMessage";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            // The int returned by SaveData is discarded, so the method returns true whether or not
            // a row was removed.
            SaveData();

            return true;

        }
		
		
		/// <summary>
		/// Deletes the contract message with the given ID through a DELETE held in UpdateString.
		/// The ID is an int, so it is concatenated without quoting. Returns true whatever SaveData
		/// reports.
		/// </summary>
		public bool DeleteDentalContractMesssageByID_V3(int SeDentalCareContractMessageID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";

            // Setup the SQL "UPDATE" string
			UpdateString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = " + SeDentalCareContractMessageID.ToString();

            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeDentalCareContractMessageID";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            SaveData();

            return true;
        }

        /// <summary>
        /// Removes a patient's contracts that have CreationType 2 and no ClinicID, together with
        /// their diagnosis rows; the patient's other contracts are left alone.
        /// </summary>
        public bool DeleteExternalDentalContractByPatient_V3(int PatientID)
        {
            // Setup the SQL "INSERT" string
            InsertString = "";

            // Setup the SQL "UPDATE" string
            UpdateString = "DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContract_ID in" +
                			"(SELECT SeDentalCareContractID" + 
							" FROM SeDentalcareContract" +
							" WHERE PatientActor_ID = " + PatientID.ToString() + 
							" AND CreationType = 2" + 
							" AND ClinicID is null) \n";
			// The contracts are deleted only after their diagnoses. The first statement finds the
			// diagnoses through a subquery on SeDentalcareContract, so deleting the contracts
			// first would leave that subquery empty and the diagnoses behind.
			UpdateString += "DELETE FROM SeDentalCareContract WHERE PatientActor_ID = " + PatientID.ToString() + " AND CreationType = 2 AND ClinicID is null ";

            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeDentalCareContract";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            // Both DELETE statements are in UpdateString, one after the other, when SaveData is
            // called; true is returned whatever it reports.
            SaveData();

            return true;
        }
		
		
		/// <summary>
		/// Sets Fordeling to 'P' on every Journal row whose ID is in the list. ID must not be null,
		/// because its Count is read first.
		/// </summary>
		public bool SetPatient100ByJournalID_V3(List<int> ID)
        {
			// An empty list returns true at once, with no database call and no shared field
			// changed. Going on would produce "ID in()", which is not valid SQL.
			if (ID.Count < 1)
			{
				return true;
			}

			// The first ID is appended without a separator and each later one with ", " in front.
			// For example, [3, 7, 9] becomes "3, 7, 9" and the WHERE clause reads ID in(3, 7, 9).
			StringBuilder mList = new StringBuilder();
			mList.Append(ID[0].ToString());

			for (int i = 1; i < ID.Count; i++)
			{
				// The values are ints, so they need no quoting, and a repeated ID is harmless
				// inside IN.
				mList.Append(", " + ID[i].ToString());
			}
			// Setup the SQL "INSERT" string
			InsertString = "";

			// Setup the SQL "UPDATE" string
			UpdateString = "UPDATE Journal SET Fordeling = 'P' WHERE ID in(" + mList.ToString()  + ")";

			// Setup the SQL "DELETE" string
			DeleteString = "";

			// Setup the SQL source table
			SourceTable = "Journal";

			// Setup the SQL "CmdType"
			CmdType = CommandType.Text;

			// The result of SaveData is ignored and true is returned.
			SaveData();

			return true;
		}

        /// <summary>
        /// Replaces the ClaimID of one claim message. A null newClaimID is written as an empty
        /// string, not as NULL, and single quotes are doubled for the SQL literal.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";

            // Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeClaimMessage SET ClaimID = '" + (newClaimID ?? "").Replace("'", "''") + "' WHERE SeClaimMessageID = " + SeClaimMessageID.ToString();

            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeClaimMessage";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            SaveData();

            return true;
        }
		
		/// <summary>
		/// This overload sets Treated = -1 on claim messages reached through Journal: a Journal row
		/// with the given FaktID links by TVRID to SeClaimMessageID, and only rows meeting the
		/// fixed InsuranceSystem value in the subquery count. Returns what SaveData returns.
		/// </summary>
		public int ResetSeClaimMessageTreated_V3(int faktID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";
            
            // Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeClaimMessage Set Treated = -1 WHERE SeClaimMessageID in( SELECT TVRID FROM Journal, SeClaimMessage WHERE FaktID = " + faktID.ToString() + " AND Journal.TVRID = SeClaimMessage.SEClaimMessageID AND InsuranceSystem = 200807)";
            
            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeClaimMessage";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            return SaveData();
        }
		
		/// <summary>
		/// Same pattern for contract messages, linked through Journal.RefTBID instead of TVRID and
		/// further limited by the fixed Kode value; matched rows get Treated = -1.
		/// </summary>
		public int ResetSeDentalContractTreated_V3(int faktID)
        {

            // Setup the SQL "INSERT" string
            InsertString = "";
            
            // Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeDentalCareContractMessage Set Treated = -1 WHERE SeDentalCareContractMessageID in( SELECT RefTBID FROM Journal, SeDentalCareContractMessage WHERE FaktID = " + faktID.ToString() + " AND Journal.RefTBID = SeDentalCareContractMessage.SeDentalCareContractMessageID AND InsuranceSystem = 200807 AND Kode = 32005)";
            
            // Setup the SQL "DELETE" string
            DeleteString = "";

            // Setup the SQL source table
            SourceTable = "SeClaimMessage";

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            return SaveData();
        }		


        /// <summary>
        /// Saves response message rows from the DataSet and returns the same DataSet. Rows are
        /// keyed by a GUID taken from the row itself, so the INSERT has no trailing SELECT to read
        /// back a generated key, unlike the claim and contract message saves.
        /// </summary>
        public virtual DataSet SaveFKResponseMessage_V3(DataSet dsToSave)
        {
            // * Insert data to SQL database -------------------------------------------*/
            
           // Setup the insertParams variable
            insertParams = new SqlParameter[6];
            insertParams[0] = new SqlParameter("@SeFkResponseMessageGUID",		SqlDbType.UniqueIdentifier, 4,  "SeFkResponseMessageGUID");
            insertParams[1] = new SqlParameter("@Business_ID",					SqlDbType.Int,		4,	"Business_ID");
            insertParams[2] = new SqlParameter("@ResponseType",                 SqlDbType.SmallInt,	4,	"ResponseType");
            insertParams[3] = new SqlParameter("@ReceivedTime",					SqlDbType.SmallDateTime,	4,	"ReceivedTime");
            // Size 0 on the VarBinary parameter sets no fixed length, leaving the length to the
            // value sent.
            insertParams[4] = new SqlParameter("@XMLMessage",					SqlDbType.VarBinary,		0,	"XMLMessage");
            insertParams[5] = new SqlParameter("@Handled",						SqlDbType.Bit,		1,	"Handled");

            // Setup the updateParams variable
            updateParams = new SqlParameter[6];
            updateParams[0] = new SqlParameter("@SeFkResponseMessageGUID",      SqlDbType.UniqueIdentifier, 4,  "SeFkResponseMessageGUID");
            updateParams[1] = new SqlParameter("@Business_ID",					SqlDbType.Int,      4,  "Business_ID");
            updateParams[2] = new SqlParameter("@ResponseType",                 SqlDbType.SmallInt, 4,  "ResponseType");
            updateParams[3] = new SqlParameter("@ReceivedTime",                 SqlDbType.SmallDateTime, 4,  "ReceivedTime");
            updateParams[4] = new SqlParameter("@XMLMessage",					SqlDbType.VarBinary,      0,  "XMLMessage");
            updateParams[5] = new SqlParameter("@Handled",						SqlDbType.Bit,      1,  "Handled");

            // Setup the deleteParams variable
            deleteParams = new SqlParameter[1];
            // Updates and deletes find the row by its GUID alone, read from the row's current
            // value. If a stored row's GUID is changed in the DataSet, the UPDATE searches for the
            // new GUID and misses the row; the UPDATE never rewrites the GUID itself.
            deleteParams[0] = new SqlParameter("@SeFkResponseMessageGUID",      SqlDbType.UniqueIdentifier, 4,  "SeFkResponseMessageGUID");

            // Setup the SQL "INSERT" string
            InsertString = "INSERT INTO SeFKResponseMessage ([SeFKResponseMessageGUID],[Business_ID],[ResponseType],[ReceivedTime],[XMLMessage],[Handled]) ";
            InsertString += "VALUES (@SeFKResponseMessageGUID,@Business_ID,@ResponseType,@ReceivedTime,@XMLMessage,@Handled) ";

            // Setup the SQL "UPDATE" string
            UpdateString = "UPDATE SeFKResponseMessage SET Business_ID = @Business_ID,ResponseType = @ResponseType,ReceivedTime = @ReceivedTime, XMLMessage = @XMLMessage,Handled = @Handled ";
            UpdateString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID ";

            // Setup the SQL "DELETE" string
            DeleteString = "DELETE FROM SeFKResponseMessage ";
            DeleteString += "WHERE SeFKResponseMessageGUID = @SeFKResponseMessageGUID";

            // Setup the SQL source table
            SourceTable = "SeFKResponseMessage"; 

            // Setup the SQL "CmdType"
            CmdType = CommandType.Text;

            // Only the overload without a connection and transaction is called, so this save never
            // joins a caller's transaction.
            SaveData(dsToSave, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
            
            // * Return the result -------------------------------------------------------*/
            return dsToSave;

        }
    }

}

/*
 * Builds the SQL and parameter setup for several dental tables and writes changes through the
 * inherited SaveData overloads. Each public method fills the inherited fields insertParams,
 * updateParams, deleteParams, InsertString, UpdateString, DeleteString, SourceTable and CmdType,
 * then calls SaveData, so the fields must be set before that call. Every method here resets the
 * five command and table fields, but some reset only some of the parameter arrays, and the rest
 * keep whatever an earlier call on the same instance stored. Methods that take a connection and
 * transaction hand them to SaveData by ref. The methods that take a DataSet return that same
 * instance after the save.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
	/// <summary>
	/// Summary description for TandenModifier.
	/// </summary>
	public partial class TandenModifier : OPUSModifier
	{
        /// <summary>
        /// Saves changed SeFKPatientActor rows through two stored procedures, binding 23 columns
        /// for both insert and update. The caller's DataSet must contain the table named by
        /// SourceTable with columns named exactly as the source-column arguments below.
        /// </summary>
        public virtual DataSet UpdateSeFkPatientActor_V3(DataSet updatedDataSet)
        {
            // The four-argument SqlParameter constructor binds each parameter to a DataColumn by
            // its last argument, so every row supplies its own values. A renamed column in the
            // DataSet leaves the matching parameter without its value.
            insertParams = new SqlParameter[23];
            insertParams[0] = new SqlParameter("@PatientActorID", SqlDbType.Int, 4, "PatientActorID");
            insertParams[1] = new SqlParameter("@LastCheckedDate", SqlDbType.DateTime, 8, "LastCheckedDate");
            insertParams[2] = new SqlParameter("@EligibilityStatus", SqlDbType.Bit, 1, "EligibilityStatus");
            insertParams[3] = new SqlParameter("@HighCostAmount", SqlDbType.Decimal, 9, "HighCostAmount");
            // SmallDateTime keeps only minute precision, so seconds in HighCostStartDate and the
            // other SmallDateTime columns are rounded when stored.
            insertParams[4] = new SqlParameter("@HighCostStartDate", SqlDbType.SmallDateTime, 4, "HighCostStartDate");
            insertParams[5] = new SqlParameter("@HighCostEndDate", SqlDbType.SmallDateTime, 4, "HighCostEndDate");
            insertParams[6] = new SqlParameter("@LastTreatmentDate", SqlDbType.DateTime, 8, "LastTreatmentDate");
            insertParams[7] = new SqlParameter("@Amount1", SqlDbType.Decimal, 9, "Amount1");
            insertParams[8] = new SqlParameter("@StartDate1", SqlDbType.SmallDateTime, 4, "StartDate1");
            insertParams[9] = new SqlParameter("@EndDate1", SqlDbType.SmallDateTime, 4, "EndDate1");
            insertParams[10] = new SqlParameter("@Used1", SqlDbType.Bit, 1, "Used1");
            insertParams[11] = new SqlParameter("@Amount2", SqlDbType.Decimal, 9, "Amount2");
            insertParams[12] = new SqlParameter("@StartDate2", SqlDbType.SmallDateTime, 4, "StartDate2");
            insertParams[13] = new SqlParameter("@EndDate2", SqlDbType.SmallDateTime, 4, "EndDate2");
            insertParams[14] = new SqlParameter("@Used2", SqlDbType.Bit, 1, "Used2");
            insertParams[15] = new SqlParameter("@RecordMessageStartTreatment", SqlDbType.TinyInt, 1, "RecordMessageStartTreatment");
            insertParams[16] = new SqlParameter("@RecordMessageHighCost", SqlDbType.TinyInt, 1, "RecordMessageHighCost");
            insertParams[17] = new SqlParameter("@FKRegistered", SqlDbType.Bit, 1, "FKRegistered");
            insertParams[18] = new SqlParameter("@StbAmountAvailable", SqlDbType.Decimal, 9, "StbAmountAvailable");
            insertParams[19] = new SqlParameter("@StbValidFrom", SqlDbType.SmallDateTime, 4, "StbValidFrom");
            insertParams[20] = new SqlParameter("@StbValidTo", SqlDbType.DateTime, 4, "StbValidTo");
            insertParams[21] = new SqlParameter("@PatientStbId", SqlDbType.VarChar, 10, "PatientStbId");
            insertParams[22] = new SqlParameter("@FKCommentary", SqlDbType.VarChar, 500, "FKCommentary");

            // This array is identical to the insert array, in the same order, so both procedures
            // receive the same 23 parameters; adding a column means adding it to both arrays.
            updateParams = new SqlParameter[23];
            updateParams[0] = new SqlParameter("@PatientActorID", SqlDbType.Int, 4, "PatientActorID");
            updateParams[1] = new SqlParameter("@LastCheckedDate", SqlDbType.DateTime, 8, "LastCheckedDate");
            updateParams[2] = new SqlParameter("@EligibilityStatus", SqlDbType.Bit, 1, "EligibilityStatus");
            updateParams[3] = new SqlParameter("@HighCostAmount", SqlDbType.Decimal, 9, "HighCostAmount");
            updateParams[4] = new SqlParameter("@HighCostStartDate", SqlDbType.SmallDateTime, 4, "HighCostStartDate");
            updateParams[5] = new SqlParameter("@HighCostEndDate", SqlDbType.SmallDateTime, 4, "HighCostEndDate");
            updateParams[6] = new SqlParameter("@LastTreatmentDate", SqlDbType.DateTime, 8, "LastTreatmentDate");
            updateParams[7] = new SqlParameter("@Amount1", SqlDbType.Decimal, 9, "Amount1");
            updateParams[8] = new SqlParameter("@StartDate1", SqlDbType.SmallDateTime, 4, "StartDate1");
            updateParams[9] = new SqlParameter("@EndDate1", SqlDbType.SmallDateTime, 4, "EndDate1");
            updateParams[10] = new SqlParameter("@Used1", SqlDbType.Bit, 1, "Used1");
            updateParams[11] = new SqlParameter("@Amount2", SqlDbType.Decimal, 9, "Amount2");
            updateParams[12] = new SqlParameter("@StartDate2", SqlDbType.SmallDateTime, 4, "StartDate2");
            updateParams[13] = new SqlParameter("@EndDate2", SqlDbType.SmallDateTime, 4, "EndDate2");
            updateParams[14] = new SqlParameter("@Used2", SqlDbType.Bit, 1, "Used2");
            updateParams[15] = new SqlParameter("@RecordMessageStartTreatment", SqlDbType.TinyInt, 1, "RecordMessageStartTreatment");
            updateParams[16] = new SqlParameter("@RecordMessageHighCost", SqlDbType.TinyInt, 1, "RecordMessageHighCost");
            updateParams[17] = new SqlParameter("@FKRegistered", SqlDbType.Bit, 1, "FKRegistered");
            updateParams[18] = new SqlParameter("@StbAmountAvailable", SqlDbType.Decimal, 9, "StbAmountAvailable");
            updateParams[19] = new SqlParameter("@StbValidFrom", SqlDbType.SmallDateTime, 4, "StbValidFrom");
            updateParams[20] = new SqlParameter("@StbValidTo", SqlDbType.DateTime, 4, "StbValidTo");
            updateParams[21] = new SqlParameter("@PatientStbId", SqlDbType.VarChar, 10, "PatientStbId");
            updateParams[22] = new SqlParameter("@FKCommentary", SqlDbType.VarChar, 500, "FKCommentary");

            // With CmdType set to StoredProcedure these strings are procedure names, not SQL text.
            // DeleteString is left empty, and the third UpdateRowSource argument to SaveData is
            // None.
            this.InsertString = "InsertSeFKPatient";
            this.UpdateString = "UpdateSeFKPatient";
            this.DeleteString = "";
            this.SourceTable = "SeFKPatientActor";
            CmdType = CommandType.StoredProcedure;

            // This overload takes no connection or transaction argument, unlike the contract
            // methods. In ADO.NET, FirstReturnedRecord copies the first row a command returns back
            // onto the DataRow it saved.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // The DataSet is the caller's own instance, so any values SaveData writes into its
            // rows are already visible to the caller.
            return updatedDataSet;
        }

        /// <summary>
        /// Writes the two RecordMessage columns for a single SeFKPatientActor row without a
        /// DataSet. The enums are cast to short, so their underlying numbers go into the text. For
        /// example, values 2 and 0 with patientID 15 give "UPDATE SeFKPatientActor SET
        /// RecordMessageStartTreatment = 2, RecordMessageHighCost = 0 WHERE PatientActorID = 15".
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V3(int patientID, RecordMessageType recordMessageStartTreatment,
            RecordMessageType recordMessageHighCost)
        {
            // Only UpdateString carries SQL here. The parameter arrays are not reassigned, so they
            // still hold whatever the previous method stored on this instance.
            this.InsertString = "";
            this.UpdateString = "UPDATE SeFKPatientActor SET RecordMessageStartTreatment = " + (short)recordMessageStartTreatment +
                ", RecordMessageHighCost = " + (short)recordMessageHighCost +
                " WHERE PatientActorID = " + patientID;
            this.DeleteString = "";
            this.SourceTable = "SeFKPatientActor";
            // CommandType.Text is needed because UpdateString is now literal SQL rather than a
            // procedure name left over from a stored-procedure call.
            CmdType = CommandType.Text;

            // The parameterless SaveData overload is used because there is no DataSet to pass; the
            // statement is complete in UpdateString.
            SaveData();
        }

         /// <summary>
         /// Sets the Active flag of a single SeClaimMessage row inside the caller's connection and
         /// transaction. The bool becomes the literal "1" or "0", so seClaimMessageID 42 with
         /// active false yields "UPDATE SeClaimMessage SET Active = 0 WHERE seClaimMessageID = 42".
         /// The connection and transaction are passed by ref, so anything SaveData assigns to them
         /// reaches the caller's variables.
         /// </summary>
         public void UpdateSeClaimMessageActive_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
			{
			this.InsertString = "";
			this.UpdateString = "UPDATE SeClaimMessage SET Active = " + (active ? "1" : "0") + " WHERE seClaimMessageID = " + seClaimMessageID.ToString();
			this.DeleteString = "";
			SourceTable = "SeClaimMessage";
			CmdType = CommandType.Text;	

			SaveData(ref sqlConn, ref sqlTransaction);
			}

        /// <summary>
        /// Writes only the Treated column for the modified SeClaimMessage rows in updatedDataSet,
        /// within the caller's transaction. Insert and delete strings are empty, and insertParams
        /// and deleteParams are not reassigned here.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
		{
            // Only two parameters exist: the key that selects the row and the Treated value, both
            // read from each DataRow's columns of the same names.
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@SeClaimMessageID", SqlDbType.Int, 4, "SeClaimMessageID");
			updateParams[1] = new SqlParameter("@Treated", SqlDbType.SmallInt, 1, "Treated");

			this.InsertString = "";
			this.UpdateString = "UPDATE SeClaimMessage SET Treated = @Treated WHERE SeClaimMessageID = @SeClaimMessageID";
			this.DeleteString = "";
			SourceTable = "SeClaimMessage";
			CmdType = CommandType.Text;	

			// Connection and transaction stay by ref on this path too, so replacements made inside
			// SaveData flow back to the caller.
			SaveData(ref sqlConn, ref sqlTransaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
		}

        /// <summary>
        /// Saves SeDentalCareContract rows with full insert, update and delete support inside the
        /// caller's transaction, then marks the table's rows as accepted. The insert array has 11
        /// entries. The update array adds the key SeDentalCareContractID at index 0, for 12
        /// entries.
        /// </summary>
        public virtual DataSet UpdateSeDentalCareContract_V3(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[11];
			insertParams[0] = new SqlParameter( "@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID" );
			insertParams[1] = new SqlParameter( "@Active", SqlDbType.Bit, 1, "Active" );
			insertParams[2] = new SqlParameter( "@DentalCareContractID", SqlDbType.VarChar, 50, "DentalCareContractID" );
			insertParams[3] = new SqlParameter( "@OrganizationNumber", SqlDbType.VarChar, 10, "OrganizationNumber" );
			insertParams[4] = new SqlParameter( "@ClinicID", SqlDbType.Int, 4, "ClinicID" );
			insertParams[5] = new SqlParameter( "@CareProviderID", SqlDbType.VarChar, 20, "CareProviderID" );
			insertParams[6] = new SqlParameter( "@ContractPrice", SqlDbType.Decimal, 9, "ContractPrice" );
			insertParams[7] = new SqlParameter( "@StartDate", SqlDbType.SmallDateTime, 4, "StartDate" );
			insertParams[8] = new SqlParameter( "@EndDate", SqlDbType.SmallDateTime, 4, "EndDate" );
			insertParams[9] = new SqlParameter( "@Business_ID", SqlDbType.Int, 4, "Business_ID" );
			insertParams[10] = new SqlParameter( "@CreationType", SqlDbType.TinyInt, 2, "CreationType" );

			updateParams = new SqlParameter[12];
			// SqlClient binds text-command parameters by name, so the different positions of
			// OrganizationNumber and DentalCareContractID in this array and in the insert array do
			// not matter.
			updateParams[0] = new SqlParameter( "@SeDentalCareContractID", SqlDbType.Int, 4, "SeDentalCareContractID" );
			updateParams[1] = new SqlParameter( "@PatientActor_ID", SqlDbType.Int, 4, "PatientActor_ID" );
			updateParams[2] = new SqlParameter( "@Active", SqlDbType.Bit, 1, "Active" );
			updateParams[3] = new SqlParameter( "@OrganizationNumber", SqlDbType.VarChar, 10, "OrganizationNumber" );
			updateParams[4] = new SqlParameter( "@DentalCareContractID", SqlDbType.VarChar, 50, "DentalCareContractID" );
			updateParams[5] = new SqlParameter( "@ClinicID", SqlDbType.Int, 4, "ClinicID" );
			updateParams[6] = new SqlParameter( "@CareProviderID", SqlDbType.VarChar, 20, "CareProviderID" );
			updateParams[7] = new SqlParameter( "@ContractPrice", SqlDbType.Decimal, 9, "ContractPrice" );
			updateParams[8] = new SqlParameter( "@StartDate", SqlDbType.SmallDateTime, 4, "StartDate" );
			updateParams[9] = new SqlParameter( "@EndDate", SqlDbType.SmallDateTime, 4, "EndDate" );
			updateParams[10] = new SqlParameter( "@Business_ID", SqlDbType.Int, 4, "Business_ID" );
			updateParams[11] = new SqlParameter( "@CreationType", SqlDbType.TinyInt, 2, "CreationType" );

			// Deletes need only the identity key, taken from each deleted row's
			// SeDentalCareContractID column.
			deleteParams = new SqlParameter[1];
			deleteParams[0] = new SqlParameter( "@SeDentalCareContractID", SqlDbType.Int, 4, "SeDentalCareContractID" );

			// The column list and the VALUES list are matched by position, so a new column must be
			// added at the same place in both strings.
			this.InsertString = "INSERT INTO SeDentalCareContract ([PatientActor_ID],[Active],[DentalCareContractID],[OrganizationNumber],[ClinicID],[CareProviderID],[ContractPrice],[StartDate],[EndDate],[Business_ID],[CreationType]) ";
			this.InsertString += "VALUES (@PatientActor_ID,@Active,@DentalCareContractID,@OrganizationNumber,@ClinicID,@CareProviderID,@ContractPrice,@StartDate,@EndDate,@Business_ID,@CreationType) ";
			// @@Identity returns the last identity value made on this connection, so this SELECT
			// re-reads the row just inserted, including its server-assigned
			// SeDentalCareContractID, for FirstReturnedRecord to copy back.
			this.InsertString += "SELECT * FROM SeDentalCareContract WHERE SeDentalCareContractID = @@Identity ";

			// CreationType appears only in the WHERE clause, never in SET. The parameter reads the
			// row's current value, so a row whose CreationType was changed in the DataSet matches
			// no database row, and the UPDATE changes nothing.
			this.UpdateString = "UPDATE SeDentalCareContract SET PatientActor_ID=@PatientActor_ID,Active=@Active,OrganizationNumber=@OrganizationNumber,DentalCareContractID=@DentalCareContractID,ClinicID=@ClinicID,CareProviderID=@CareProviderID,ContractPrice=@ContractPrice,StartDate=@StartDate,EndDate=@EndDate,Business_ID=@Business_ID WHERE SeDentalCareContractID=@SeDentalCareContractID AND CreationType=@CreationType";
			this.DeleteString = "DELETE FROM SeDentalCareContract WHERE SeDentalCareContractID = @SeDentalCareContractID";
			SourceTable	= "SeDentalCareContract";
			CmdType = CommandType.Text;	

			// The method's own connection and transaction parameters are by value. Passing them by
			// ref here lets SaveData change only these local copies, not the caller's variables.
			SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

			// Since we only execute "SELECT * FROM" after the insert or update statements,
			// the changes will not be 'accepted' automatically. This is why we do it by our self here 
			// to make it work for our application behavior
			updatedDataSet.Tables["SeDentalCareContract"].AcceptChanges();

			// Because AcceptChanges ran on the table before this return, its rows come back marked
			// Unchanged and any deleted rows are gone. Saving the same DataSet again sends nothing
			// for this table.
			return updatedDataSet;
		}

		/// <summary>
		/// Saves SeDentalCareContractDiagnosis rows with insert, update and delete inside the
		/// caller's transaction. Each row's DiagnosisCode is sent as VarChar of size 5.
		/// </summary>
		public virtual DataSet UpdateSeDentalCareContractDiagnosis_V3(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[2];
			insertParams[0] = new SqlParameter( "@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID" );
			insertParams[1] = new SqlParameter( "@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode" );

			updateParams = new SqlParameter[3];
			updateParams[0] = new SqlParameter( "@SeDentalCareContractDiagnosisID", SqlDbType.Int, 4, "SeDentalCareContractDiagnosisID");
			updateParams[1] = new SqlParameter( "@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID" );
			updateParams[2] = new SqlParameter( "@DiagnosisCode", SqlDbType.VarChar, 5, "DiagnosisCode" );

			deleteParams = new SqlParameter[1];
			deleteParams[0] = new SqlParameter( "@SeDentalCareContractDiagnosisID", SqlDbType.Int, 4, "SeDentalCareContractDiagnosisID" );

			this.InsertString = "INSERT INTO SeDentalCareContractDiagnosis ([SeDentalCareContract_ID],[DiagnosisCode]) VALUES (@SeDentalCareContract_ID,@DiagnosisCode) ";
			// The insert is followed by a SELECT on @@Identity, so the new
			// SeDentalCareContractDiagnosisID can come back into the row through
			// FirstReturnedRecord.
			this.InsertString += "SELECT * FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContractDiagnosisID = @@Identity ";

			// The update rewrites both the contract reference and the code, keyed only on the
			// diagnosis identity, and returns no row.
			this.UpdateString = "UPDATE SeDentalCareContractDiagnosis SET SeDentalCareContract_ID = @SeDentalCareContract_ID, DiagnosisCode = @DiagnosisCode WHERE SeDentalCareContractDiagnosisID = @SeDentalCareContractDiagnosisID ";
			this.DeleteString = "DELETE FROM SeDentalCareContractDiagnosis WHERE SeDentalCareContractDiagnosisID = @SeDentalCareContractDiagnosisID ";
			this.SourceTable	= "SeDentalCareContractDiagnosis";
			CmdType = CommandType.Text;	

			SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

			// Unlike the contract method, this one does not call AcceptChanges, so the rows'
			// states are left as SaveData leaves them.
			return updatedDataSet;
		}

		/// <summary>
		/// Saves SeDentalCareContractMessage rows with insert, update and delete in the caller's
		/// transaction. There are 19 insert parameters; the update array adds
		/// SeDentalCareContractMessageID at index 0, for 20 entries.
		/// </summary>
		public virtual DataSet UpdateSeDentalCareContractMessage_V3(SqlConnection connection, SqlTransaction transaction, DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[19];
			insertParams[0] = new SqlParameter( "@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID" );
			// RequestID is bound as UniqueIdentifier, so the DataSet column must hold Guid values
			// or DBNull.
			insertParams[1] = new SqlParameter( "@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID" );
			insertParams[2] = new SqlParameter( "@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate" );
			insertParams[3] = new SqlParameter( "@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate" );
			insertParams[4] = new SqlParameter( "@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus" );
			insertParams[5] = new SqlParameter( "@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate" );
			insertParams[6] = new SqlParameter( "@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage" );
			insertParams[7] = new SqlParameter( "@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand" );
			insertParams[8] = new SqlParameter( "@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount" );
			insertParams[9] = new SqlParameter( "@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse" );
			insertParams[10] = new SqlParameter( "@TeethCount", SqlDbType.Int, 4, "TeethCount" );
			insertParams[11] = new SqlParameter( "@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount" );
            insertParams[12] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
			insertParams[13] = new SqlParameter( "@Active", SqlDbType.Bit, 1, "Active" );
            insertParams[14] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
			insertParams[15] = new SqlParameter( "@STBCause", SqlDbType.Int, 4, "STBCause" );
            insertParams[16] = new SqlParameter("@RfrStatus", SqlDbType.TinyInt, 2, "RfrStatus");
			insertParams[17] = new SqlParameter( "@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary" );
            // RfrID is a BigInt, so the DataSet column needs a 64-bit integer or DBNull.
            insertParams[18] = new SqlParameter("@RfrID", SqlDbType.BigInt, 10, "RfrID");
			// Every parameter after the key keeps the insert order shifted by one. Binding is by
			// name, so the order matters only to anyone reading the two arrays side by side.
			updateParams = new SqlParameter[20];
			updateParams[0] = new SqlParameter( "@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID" );
			updateParams[1] = new SqlParameter( "@SeDentalCareContract_ID", SqlDbType.Int, 4, "SeDentalCareContract_ID" );
			updateParams[2] = new SqlParameter( "@RequestID", SqlDbType.UniqueIdentifier, 4, "RequestID" );
			updateParams[3] = new SqlParameter( "@CreatedDate", SqlDbType.SmallDateTime, 4, "CreatedDate" );
			updateParams[4] = new SqlParameter( "@SubmitDate", SqlDbType.SmallDateTime, 4, "SubmitDate" );
			updateParams[5] = new SqlParameter( "@ReceivedStatus", SqlDbType.TinyInt, 2, "ReceivedStatus" );
			updateParams[6] = new SqlParameter( "@ReceivedDate", SqlDbType.SmallDateTime, 4, "ReceivedDate" );
			updateParams[7] = new SqlParameter( "@ResponseMessage", SqlDbType.VarChar, 100, "ResponseMessage" );
			updateParams[8] = new SqlParameter( "@ATBDemand", SqlDbType.Decimal, 9, "ATBDemand" );
			updateParams[9] = new SqlParameter( "@ATBDemandAmount", SqlDbType.Decimal, 9, "ATBDemandAmount" );
			updateParams[10] = new SqlParameter( "@ATBResponse", SqlDbType.Decimal, 9, "ATBResponse" );
			updateParams[11] = new SqlParameter( "@TeethCount", SqlDbType.Int, 4, "TeethCount" );
			updateParams[12] = new SqlParameter( "@UntreatedTeethCount", SqlDbType.Int, 4, "UntreatedTeethCount" );
            updateParams[13] = new SqlParameter("@MainContractMessage", SqlDbType.Bit, 1, "MainContractMessage");
			updateParams[14] = new SqlParameter( "@Active", SqlDbType.Bit, 1, "Active" );
            updateParams[15] = new SqlParameter("@STBAmount", SqlDbType.Decimal, 9, "STBAmount");
			updateParams[16] = new SqlParameter( "@STBCause", SqlDbType.Int, 4, "STBCause" );
            updateParams[17] = new SqlParameter("@RfrStatus", SqlDbType.Int, 2, "RfrStatus");
			updateParams[18] = new SqlParameter( "@FKResponseCommentary", SqlDbType.VarChar, 500, "FKResponseCommentary" );
            updateParams[19] = new SqlParameter("@RfrID", SqlDbType.BigInt, 10, "RfrID");

			deleteParams = new SqlParameter[1];
			deleteParams[0] = new SqlParameter( "@SeDentalCareContractMessageID", SqlDbType.Int, 4, "SeDentalCareContractMessageID" );

			// All 19 bracketed columns here line up by position with the 19 names in the VALUES
			// string on the next line. Inserting or removing one in only one string misaligns
			// every column after it.
			this.InsertString = "INSERT INTO SeDentalCareContractMessage ([SeDentalCareContract_ID],[RequestID],[CreatedDate],[SubmitDate],[ReceivedStatus],[ReceivedDate],[ResponseMessage],[ATBDemand],[ATBDemandAmount],[ATBResponse],[TeethCount],[UntreatedTeethCount],[MainContractMessage],[Active],[STBAmount], [STBCause], [RfrStatus], [FKResponseCommentary], [RfrID]) ";
            this.InsertString += "VALUES (@SeDentalCareContract_ID,@RequestID,@CreatedDate,@SubmitDate,@ReceivedStatus,@ReceivedDate,@ResponseMessage,@ATBDemand,@ATBDemandAmount,@ATBResponse,@TeethCount,@UntreatedTeethCount,@MainContractMessage,@Active, @STBAmount, @STBCause, @RfrStatus, @FKResponseCommentary, @RfrID) ";
			// This SELECT returns the inserted row by @@Identity, letting FirstReturnedRecord fill
			// the new key and any server defaults into the DataRow.
			this.InsertString += "SELECT * FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @@Identity ";

			// Every column except the key is overwritten from the row's current values, so a
			// column left DBNull in the DataSet becomes NULL in the database.
			this.UpdateString = "UPDATE SeDentalCareContractMessage SET SeDentalCareContract_ID=@SeDentalCareContract_ID,RequestID=@RequestID,CreatedDate=@CreatedDate,SubmitDate=@SubmitDate,ReceivedStatus=@ReceivedStatus,ReceivedDate=@ReceivedDate,ResponseMessage=@ResponseMessage,ATBDemand=@ATBDemand,ATBDemandAmount=@ATBDemandAmount,ATBResponse=@ATBResponse,TeethCount=@TeethCount,UntreatedTeethCount=@UntreatedTeethCount,MainContractMessage=@MainContractMessage,Active=@Active, STBAmount=@STBAmount, STBCause=@STBCause, RfrStatus = @RfrStatus, FKResponseCommentary=@FKResponseCommentary, RfrID=@RfrID WHERE SeDentalCareContractMessageID=@SeDentalCareContractMessageID ";
			this.DeleteString = "DELETE FROM SeDentalCareContractMessage WHERE SeDentalCareContractMessageID = @SeDentalCareContractMessageID ";
			this.SourceTable	= "SeDentalCareContractMessage";
			CmdType = CommandType.Text;	

			SaveData(ref connection, ref transaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord);

			return updatedDataSet;
		}

		/// <summary>
		/// Saves SePreDefDentalContract rows by insert and update only, without a caller's
		/// transaction. Both statements end with a SELECT, so each saved row can be refreshed from
		/// the database.
		/// </summary>
		public virtual DataSet UpdateSePreDefDentalContract_V3(DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[3];
			insertParams[0] = new SqlParameter( "@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID" );
			insertParams[1] = new SqlParameter("@Name", SqlDbType.VarChar, 20, "Name");
            insertParams[2] = new SqlParameter("@Description", SqlDbType.VarChar, 300, "Description");

			updateParams = new SqlParameter[4];
			updateParams[0] = new SqlParameter( "@SePreDefDentalContractID", SqlDbType.Int, 4, "SePreDefDentalContractID" );
			updateParams[1] = new SqlParameter( "@BusinessActor_ID", SqlDbType.Int, 4, "BusinessActor_ID" );
			updateParams[2] = new SqlParameter( "@Name", SqlDbType.VarChar, 20, "Name" );
			updateParams[3] = new SqlParameter( "@Description", SqlDbType.VarChar, 300, "Description" );

			// The three string pieces form one batch: the INSERT followed by a SELECT. The spaces
			// at each piece's edges keep the statements from running together.
			this.InsertString = "INSERT INTO SePreDefDentalContract (BusinessActor_ID,[Name],[Description]) ";
			this.InsertString += "VALUES (@BusinessActor_ID,@Name,@Description) ";
			this.InsertString += " SELECT * FROM SePreDefDentalContract WHERE SePreDefDentalContractID = @@Identity";
			// The UPDATE sets only Name and Description, keyed on SePreDefDentalContractID. It is
			// followed by a SELECT of the same row so the stored values come back.
			this.UpdateString = "UPDATE SePreDefDentalContract SET [Name] = @Name, [Description] = @Description ";
			this.UpdateString += "WHERE SePreDefDentalContractID = @SePreDefDentalContractID ";
			this.UpdateString += " SELECT * FROM SePreDefDentalContract WHERE SePreDefDentalContractID = @SePreDefDentalContractID";
            // DeleteString is empty and deleteParams is not reassigned here. SaveData receives
            // None as its third UpdateRowSource argument.
            this.DeleteString = "";
            this.SourceTable = "SePreDefDentalContract";
            CmdType = CommandType.Text;

            // No connection or transaction is passed, as in UpdateSeFkPatientActor_V3. The same
            // caller-owned DataSet is then returned.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }
    }
}

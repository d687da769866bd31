/*
 * Writes dental journal entries and related rows to SQL Server: Journal, JrOriginalText, Endo,
 * Betaling, BusinessActor and DentalRecordFileItem. Most methods fill command state inherited from
 * OPUSModifier and then call an inherited SaveData overload that reads it. That state is the
 * insertParams, updateParams and deleteParams arrays, the InsertString, UpdateString and
 * DeleteString texts, SourceTable and CmdType. It must be set before the call, and the next method
 * run on the same instance overwrites it. DataSet-based methods bind each parameter to a DataRow
 * column by name, while argument-based methods put passed or fixed values straight into the
 * parameters. One InsertRecord overload builds its own SqlCommand, the archive and reference-price
 * methods use DatabaseFactory.ExecuteNonQuery, and the claim and contract methods chain several
 * writes on the caller's connection and transaction.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using OPUS.Data;
using OPUS.Main;
using OPUS.Data.Dental;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Summary description for RecordModifier.
    /// </summary>
    public class RecordModifier : OPUSModifier
    {
        #region "Constructors"
        /// <summary>
        /// Sets up no state of its own. Every public method assigns the inherited command fields
        /// itself right before it calls SaveData, so an instance needs no setup beyond
        /// construction.
        /// </summary>
        public RecordModifier(){}
        #endregion

        #region " Public Methods - Insert  "

        /// <summary>
        /// Will save the whole updatedDataSet (all changed rows in all tables.
        ///	It will work if the DataSet is either a typed or untyped DataSet
        ///	It is assumed that the field names are the same as what the Stored Procedures parameters.
        ///	Only Inserted and Modified datarows will be saved. The datatype in the .parameter statement for 
        ///	each field MUST be identical to the datatype in the diffgram otherwise the update 
        ///	might fail.
        ///	It is also assumed that the Datarows names are PrimaryKee, ForeignKee and RefTo... 
        ///	Run-Time Errors might occur if this is not the case..
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public DataSet InsertRecord(DataSet updatedDataSet)
        {
            // The source table is chosen by what the DataSet holds. If it has a table named
            // "Record", its rows are saved. Otherwise the method falls back to "Journal". For
            // example, a DataSet holding only a "Journal" table is saved from that table.
            string source = "Record";
            if (!updatedDataSet.Tables.Contains("Record"))
                source = "Journal";

            // Each parameter uses the (name, type, size, source column) constructor, so the
            // DataRow column with the given name supplies the value for every row saved. A column
            // missing from the source table, or one whose type differs from the stored procedure's
            // parameter, is where a run-time error can come from.
            insertParams = new SqlParameter[29];
            insertParams[0] = new SqlParameter("@BID", SqlDbType.Int, 4, "BID");
            insertParams[1] = new SqlParameter("@RID", SqlDbType.Int, 4, "RID");
            insertParams[2] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            insertParams[3] = new SqlParameter("@Kode", SqlDbType.SmallInt, 1, "Kode");
            // For a variable-length type the size is the most SqlClient sends. A Tekst longer than
            // 5000 characters is cut to that length instead of being rejected.
            insertParams[4] = new SqlParameter("@Tekst", SqlDbType.VarChar, 5000, "Tekst");
            insertParams[5] = new SqlParameter("@Fakturert", SqlDbType.Bit, 1, "Fakturert");
            insertParams[6] = new SqlParameter("@Status", SqlDbType.NVarChar, 10, "Status");
            // Decimal parameters here give a size of 9 but no precision or scale. SqlClient works
            // those out from each value it sends.
            insertParams[7] = new SqlParameter("@Hon", SqlDbType.Decimal, 9, "Hon");
            insertParams[8] = new SqlParameter("@Takst", SqlDbType.NVarChar, 1, "Takst");			
            insertParams[9] = new SqlParameter("@UtskTekst", SqlDbType.NVarChar, 80, "UtskTekst");
            insertParams[10] = new SqlParameter("@TakstID", SqlDbType.VarChar, 10, "TakstID");
            insertParams[11] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[12] = new SqlParameter("@InternalCode", SqlDbType.VarChar, 10, "InternalCode");
            insertParams[13] = new SqlParameter("@PriceCode", SqlDbType.VarChar, 10, "PriceCode");
            // The two GUID columns must hold Guid values or DBNull in the DataRow. A string in
            // those columns would not convert to UniqueIdentifier.
            insertParams[14] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID");
            insertParams[15] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 16, "Price_GUID");
            insertParams[16] = new SqlParameter("@TVR99", SqlDbType.Bit, 1, "TVR99");
            insertParams[17] = new SqlParameter("@FKHon", SqlDbType.Decimal, 9, "FKHon");
            insertParams[18] = new SqlParameter("@FKHon2", SqlDbType.Decimal, 9, "FKHon2");
            insertParams[19] = new SqlParameter("@Fordeling", SqlDbType.NVarChar, 2, "Fordeling");
            insertParams[20] = new SqlParameter("@Garanti", SqlDbType.Bit, 1, "Garanti");
			insertParams[21] = new SqlParameter("@AID", SqlDbType.Int, 4, "AID");
            insertParams[22] = new SqlParameter("@ForhojdErs", SqlDbType.Bit, 1, "ForhojdErs");
            insertParams[23] = new SqlParameter("@AHon", SqlDbType.Decimal, 9, "AHon");
            insertParams[24] = new SqlParameter("@CodeX", SqlDbType.SmallInt, 1, "CodeX");
            insertParams[25] = new SqlParameter("@CodeY", SqlDbType.SmallInt, 1, "CodeY");
			insertParams[26] = new SqlParameter("@RefTBID", SqlDbType.Int, 4, "RefTBID");
            insertParams[27] = new SqlParameter("@StudentActor_ID", SqlDbType.Int, 4, "StudentActor_ID");            
            // For fixed-size types such as DateTime, Int and Bit, the size argument is ignored.
            // The 4 here does not limit the date that is sent.
            insertParams[28] = new SqlParameter("@BehDato", SqlDbType.DateTime, 4, "BehDato");


            // Only the insert text is set, naming the stored procedure InsertRecord. The update
            // and delete texts are cleared so that values left by an earlier method on this
            // instance are not reused by SaveData.
            InsertString = "InsertRecord";
            UpdateString = "";
            DeleteString = "";
            SourceTable = source;
            // StoredProcedure tells the command to treat InsertString as a procedure name.
            // SqlClient then passes the parameters by name, so the array order need not follow the
            // procedure's own parameter order.
            CmdType = CommandType.StoredProcedure;

            // FirstReturnedRecord is passed for the first two row sources and None for the third.
            // With FirstReturnedRecord, the first row the procedure returns can be copied back
            // into the saved DataRow, for example to fill in the new identity ID.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            // The DataSet passed in is returned as the same object, changed in place by SaveData,
            // not as a copy.
            return updatedDataSet;
        }


        /// <summary>
        /// Insert JournalRecord based on transaction connection
        /// Update on Journal requires transaction to avoid deadlock.
	    /// </summary>
		/// <param name="sqlConn"></param>
		/// <param name="sqlTrans"></param>
		/// <param name="BID"></param>
		/// <param name="RID"></param>
		/// <param name="PID"></param>
		/// <param name="dato"></param>
		/// <returns></returns>
		public virtual int InsertRecord(ref SqlConnection sqlConn, 
                                                ref SqlTransaction sqlTrans, 
                                                int BID, 
                                                int RID, 
                                                int PID, 
                                                DateTime dato, 
                                                object TVRID, 
                                                short kode, 
                                                object tekst, 
                                                object fakturert, 
                                                object status, 
                                                object hon,
                                                object takst,
                                                object utskTekst,
                                                object takstID,
                                                object user_ID,
                                                object internalCode,
                                                object priceCode,
                                                object priceList_GUID,
                                                object price_GUID,
                                                bool TVR99,                                                
                                                object insuranceSystem,
                                                object FKHon,
                                                object FKHon2,
                                                object fordeling,
                                                object garanti,
                                                object AID,
                                                object forhojdErs,
                                                object AHon,
                                                object codeX,                                                
                                                object behDato,
                                                object codeY)
		{
            // Forwards to the full overload, inserting 0 for the skjult argument between behDato
            // and codeY. A caller of this overload therefore always writes Skjult = 0 and gets
            // back the same new ID or -1.
            return InsertRecord(ref sqlConn, ref sqlTrans, BID, RID, PID, dato, TVRID, kode, tekst, fakturert, 
                status, hon, takst, utskTekst, takstID, user_ID, internalCode, priceCode,  priceList_GUID, 
                price_GUID, TVR99, insuranceSystem, FKHon, FKHon2, fordeling, garanti, AID, forhojdErs, 
                AHon, codeX, behDato, 0, codeY);
        }


        /// <summary>
        /// Insert JournalRecord based on transaction connection
        /// Update on Journal requires transaction to avoid deadlock.
	    /// </summary>
		/// <param name="sqlConn"></param>
		/// <param name="sqlTrans"></param>
		/// <param name="BID"></param>
		/// <param name="RID"></param>
		/// <param name="PID"></param>
		/// <param name="dato"></param>
		/// <returns></returns>
		public virtual int InsertRecord(ref SqlConnection sqlConn, 
                                                ref SqlTransaction sqlTrans, 
                                                int BID, 
                                                int RID, 
                                                int PID, 
                                                DateTime dato, 
                                                object TVRID, 
                                                short kode, 
                                                object tekst, 
                                                object fakturert, 
                                                object status, 
                                                object hon,
                                                object takst,
                                                object utskTekst,
                                                object takstID,
                                                object user_ID,
                                                object internalCode,
                                                object priceCode,
                                                object priceList_GUID,
                                                object price_GUID,
                                                bool TVR99,                                                
                                                object insuranceSystem,
                                                object FKHon,
                                                object FKHon2,
                                                object fordeling,
                                                object garanti,
                                                object AID,
                                                object forhojdErs,
                                                object AHon,
                                                object codeX,                                                
                                                object behDato,                                                
                                                object skjult,
                                                object codeY)
		{
			// The command is built here rather than through the inherited fields. This insert does
			// not change insertParams or InsertString, and does not disturb a configuration
			// another method has set up.
			SqlCommand sqlCmd = new SqlCommand();
			
			// Connection and transaction are attached only when both are non-null. If only one is
			// given, neither is set on the command, and it runs without the caller's transaction.
			if( ( sqlTrans != null ) && ( sqlConn != null ) )
			{
				sqlCmd.Transaction = sqlTrans;
				sqlCmd.Connection = sqlConn;
			}

			// These parameters carry values, not column bindings, so SqlClient infers each SQL
			// type from the .NET value. For example, int gives Int, DateTime gives DateTime, short
			// kode gives SmallInt and bool TVR99 gives Bit.
			sqlCmd.Parameters.Add(new SqlParameter("@BID", BID));
            sqlCmd.Parameters.Add(new SqlParameter("@RID", RID));
            sqlCmd.Parameters.Add(new SqlParameter("@PID", PID));
			sqlCmd.Parameters.Add(new SqlParameter("@Dato", dato));
			sqlCmd.Parameters.Add(new SqlParameter("@TVRID", TVRID));
			sqlCmd.Parameters.Add(new SqlParameter("@Kode", kode));
			sqlCmd.Parameters.Add(new SqlParameter("@Tekst", tekst));
			sqlCmd.Parameters.Add(new SqlParameter("@Fakturert", fakturert));
            sqlCmd.Parameters.Add(new SqlParameter("@Status", status));
            sqlCmd.Parameters.Add(new SqlParameter("@Hon", hon));
            sqlCmd.Parameters.Add(new SqlParameter("@Takst", System.DBNull.Value));
            sqlCmd.Parameters.Add(new SqlParameter("@UtskTekst", utskTekst));
            sqlCmd.Parameters.Add(new SqlParameter("@TakstID", takstID));
            sqlCmd.Parameters.Add(new SqlParameter("@User_ID", user_ID));
            sqlCmd.Parameters.Add(new SqlParameter("@InternalCode", internalCode));
            sqlCmd.Parameters.Add(new SqlParameter("@PriceCode", priceCode));
            sqlCmd.Parameters.Add(new SqlParameter("@PriceList_GUID", priceList_GUID));
            sqlCmd.Parameters.Add(new SqlParameter("@Price_GUID", price_GUID));
            sqlCmd.Parameters.Add(new SqlParameter("@TVR99", TVR99));
            sqlCmd.Parameters.Add(new SqlParameter("@InsuranceSystem", insuranceSystem));
            sqlCmd.Parameters.Add(new SqlParameter("@FKHon", FKHon));
            sqlCmd.Parameters.Add(new SqlParameter("@FKHon2", FKHon2));
            sqlCmd.Parameters.Add(new SqlParameter("@Fordeling", fordeling));
            sqlCmd.Parameters.Add(new SqlParameter("@Garanti", garanti));
            sqlCmd.Parameters.Add(new SqlParameter("@AID", AID));
            sqlCmd.Parameters.Add(new SqlParameter("@ForhojdErs", forhojdErs));
            sqlCmd.Parameters.Add(new SqlParameter("@AHon", AHon));
            sqlCmd.Parameters.Add(new SqlParameter("@CodeX", codeX));            
            sqlCmd.Parameters.Add(new SqlParameter("@BehDato", behDato));
			sqlCmd.Parameters.Add(new SqlParameter("@Skjult", skjult));
			sqlCmd.Parameters.Add(new SqlParameter("@CodeY", codeY));

            // A parameter whose Value is null is not sent to the server at all, and the text batch
            // would then fail on an undeclared variable. Replacing null with DBNull.Value sends a
            // SQL NULL instead. For example, passing null for garanti stores NULL in that column.
            for (int i = 0; i < sqlCmd.Parameters.Count; i++)
            {
                if (sqlCmd.Parameters[i].Value == null)
                    sqlCmd.Parameters[i].Value = System.DBNull.Value;
            }

			string stSQL;
			// The column list and the VALUES list must keep the same order, with 31 entries each.
			// Adding a column means adding it to both lists and adding a matching parameter above.
			stSQL = "INSERT INTO Journal ([BID],[RID],[PID],[Dato],[TVRID],[Kode],[Tekst],[Fakturert],[Status],[Hon],[Takst],[UtskTekst],[TakstID],[User_ID],[InternalCode],[PriceCode],[PriceList_GUID],[Price_GUID],[TVR99],[InsuranceSystem],[FKHon],[FKHon2],[Fordeling],[Garanti],[AID],[ForhojdErs],[AHon],[CodeX],[behDato],[Skjult],[CodeY]) \n";
			stSQL = stSQL + "VALUES (@BID,@RID,@PID,@Dato,@TVRID,@Kode,@Tekst,@Fakturert,@Status,@Hon,@Takst,@UtskTekst,@TakstID,@User_ID,@InternalCode,@PriceCode,@PriceList_GUID,@Price_GUID,@TVR99,@InsuranceSystem,@FKHon,@FKHon2,@Fordeling,@Garanti,@AID,@ForhojdErs,@AHon,@CodeX,@BehDato,@Skjult,@CodeY) \n";
			// The SELECT runs in the same batch and on the same connection as the INSERT. It reads
			// back the identity value just created, which becomes the scalar result of the
			// command.
			stSQL = stSQL + "SELECT ID FROM Journal WHERE ID = @@Identity ";
			
			sqlCmd.CommandText = stSQL;

			// ExecuteSQLScalar's result is taken as the new Journal ID. The ref argument lets that
			// helper work on the command built above.
			object objDentityID = ExecuteSQLScalar(ref sqlCmd);
			// Only an Int32 result counts as an ID. For example, a result of 1234 returns 1234,
			// while a DBNull or any other type returns -1. Callers can test for -1 instead of
			// catching an exception.
			if( objDentityID.GetType() == typeof( System.Int32 ) )
				return int.Parse( objDentityID.ToString() );
			else
				return -1;
		}

        /// <summary>
        /// InsertOriginalRecordTextInArchive
        /// </summary>
        /// <param name="journalID"></param>
        /// <param name="text"></param>
        /// <param name="printoutText"></param>
        public void InsertOriginalRecordTextInArchive(
            int journalID, 
            string text, 
            string printoutText)
        {
            // JournalDate comes from GETDATE() on the server, not from the client clock. Each call
            // adds one archive row, so calling it twice for the same journal ID stores two rows.
            string sql = @"INSERT INTO JrOriginalText (Journal_ID, JournalDate, Text, PrintoutText) VALUES (@JournalID, GETDATE(), @Text, @PrintoutText)";

            // The list gives DatabaseFactory the values to bind. Text and PrintoutText are
            // inferred as string parameters from the arguments.
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@JournalID", journalID),
                new SqlParameter("@Text", text),
                new SqlParameter("@PrintoutText", printoutText)
            };

            // This goes through DatabaseFactory.ExecuteNonQuery with null as its second argument.
            // It does not touch the inherited command fields or take a caller's connection or
            // transaction.
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

		/// <summary>
		/// Update Journal TVRID in JournalTable when ID is known with transaction
		/// </summary>
		/// <param name="ID"></param>
		/// <param name="TVRID"></param>
		/// <returns></returns>
        public virtual bool UpdateRecordTVRIDByID(
                                                ref SqlConnection sqlConn, 
                                                ref SqlTransaction sqlTrans,
            int ID, 
                                                int TVRID)
		{
			try
			{
				SqlCommand sqlCmd = new SqlCommand();
                string stSQL = "";
				// The same rule as the insert overload applies: the caller's transaction is used
				// only when both connection and transaction are supplied.
				if( ( sqlTrans != null ) && ( sqlConn != null ) )
				{
					sqlCmd.Transaction = sqlTrans;
					sqlCmd.Connection = sqlConn;
				}
                sqlCmd.Parameters.Add(new SqlParameter("@ID", ID));
				sqlCmd.Parameters.Add(new SqlParameter("@TVRID", TVRID));
				

                // The update touches at most the row with this primary-key ID and changes only its
                // TVRID.
                stSQL = "UPDATE Journal SET TVRID = @TVRID WHERE ID = @ID ";
				
				sqlCmd.CommandText = stSQL;

				// A count above zero from ExecuteNonQuery gives true. Anything else gives false,
				// for example an ID that matches no Journal row.
				if( ExecuteNonQuery( ref sqlCmd ) > 0 )
					return true;
				else
					return false;
			}
			catch
			{
				throw;
			}
		}


        /// <summary>
        /// Insert Journal
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet InsertToothRelatedRecord(DataSet updatedDataSet)
        {
            // The source table is "Record" when present and otherwise "Journal", the same choice
            // InsertRecord makes.
            string source = "Record";
            if (!updatedDataSet.Tables.Contains("Record"))
                source = "Journal";

            // There are 33 column-bound parameters, matching the 33 columns and VALUES entries of
            // the text below. Each source column must exist in the chosen DataTable.
            insertParams = new SqlParameter[33];
            insertParams[0] = new SqlParameter("@BID", SqlDbType.Int, 4, "BID");
            insertParams[1] = new SqlParameter("@RID", SqlDbType.Int, 4, "RID");
            insertParams[2] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            insertParams[3] = new SqlParameter("@Takst", SqlDbType.NVarChar, 1, "Takst");
            insertParams[4] = new SqlParameter("@Kode", SqlDbType.SmallInt, 1, "Kode");
            insertParams[5] = new SqlParameter("@CodeX", SqlDbType.SmallInt, 1, "CodeX");
            insertParams[6] = new SqlParameter("@CodeY", SqlDbType.SmallInt, 1, "CodeY");
            insertParams[7] = new SqlParameter("@TakstID", SqlDbType.VarChar, 10, "TakstID");
            insertParams[8] = new SqlParameter("@Tekst", SqlDbType.VarChar, 5000, "Tekst");
            insertParams[9] = new SqlParameter("@Tann", SqlDbType.SmallInt, 1, "Tann");
            insertParams[10] = new SqlParameter("@FL1", SqlDbType.Bit, 1, "FL1");
            insertParams[11] = new SqlParameter("@FL2", SqlDbType.Bit, 1, "FL2");
            insertParams[12] = new SqlParameter("@FL3", SqlDbType.Bit, 1, "FL3");
            insertParams[13] = new SqlParameter("@FL4", SqlDbType.Bit, 1, "FL4");
            insertParams[14] = new SqlParameter("@FL5", SqlDbType.Bit, 1, "FL5");
            insertParams[15] = new SqlParameter("@Dato", SqlDbType.DateTime, 4, "Dato");
			insertParams[16] = new SqlParameter("@Skjult", SqlDbType.Bit, 1, "Skjult");
			insertParams[17] = new SqlParameter("@RefDato", SqlDbType.DateTime, 4, "RefDato");
			insertParams[18] = new SqlParameter("@SignDato", SqlDbType.DateTime, 4, "SignDato");
			insertParams[19] = new SqlParameter("@SBID", SqlDbType.Int, 4, "SBID");
			insertParams[20] = new SqlParameter("@ICD10", SqlDbType.VarChar, 20, "ICD10");
            insertParams[21] = new SqlParameter("@RotFlate", SqlDbType.Int, 4, "RotFlate");
            insertParams[22] = new SqlParameter("@TakstIDText", SqlDbType.VarChar, 10, "TakstIDText");
            insertParams[23] = new SqlParameter("@Jaw", SqlDbType.SmallInt, 1, "Jaw");
			insertParams[24] = new SqlParameter("@TSID", SqlDbType.Int, 4, "TSID");
			insertParams[25] = new SqlParameter("@BehDato", SqlDbType.DateTime, 4, "BehDato");
			insertParams[26] = new SqlParameter("@Surface", SqlDbType.Int, 4, "Surface");
			insertParams[27] = new SqlParameter("@RootSurface", SqlDbType.Int, 4, "RootSurface");			
			insertParams[28] = new SqlParameter("@RootCanal", SqlDbType.Int, 4, "RootCanal");
			insertParams[29] = new SqlParameter("@Status", SqlDbType.NVarChar, 1, "Status");
			insertParams[30] = new SqlParameter("@UtskTekst", SqlDbType.NVarChar, 80, "UtskTekst");
			insertParams[31] = new SqlParameter("@TakstIDRef", SqlDbType.VarChar, 10, "TakstIDRef");
			insertParams[32] = new SqlParameter("@TVR99", SqlDbType.Bit, 1, "TVR99");			

            // This is a text batch, not a stored procedure. Parameters bind by name inside the
            // SQL, so only the column list and VALUES list have to stay in step with each other.
            InsertString = " INSERT INTO Journal (BID, RID,  PID,  Takst, Kode, CodeX, CodeY, TakstID, Tekst, Tann, FL1, FL2, FL3, FL4, FL5, Dato,  Status, Skjult, ";
            InsertString += " RefDato, SignDato, TVR99, SBID, UtskTekst, ICD10, RotFlate, TakstIDText, Jaw, TakstIDRef, TSID, BehDato, Surface, RootSurface, RootCanal) \n";
            InsertString += "VALUES(@BID, @RID,  @PID, @Takst, @Kode, @CodeX, @CodeY, @TakstID, @Tekst, @Tann, @FL1, @FL2, @FL3, @FL4, @FL5, @Dato, @Status, @Skjult, ";
			InsertString += " @RefDato, @SignDato, @TVR99, @SBID, @UtskTekst, @ICD10, @RotFlate, @TakstIDText, @Jaw, @TakstIDRef, @TSID, @BehDato, @Surface, @RootSurface, @RootCanal)\n";
			InsertString += "\n";
            // Reading the whole new row back, selected by @@Identity, lets FirstReturnedRecord
            // refresh the DataRow with the generated ID and any values the database filled in.
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            // Only InsertString and DeleteString are assigned here. UpdateString keeps whatever an
            // earlier method on this instance set.
            DeleteString = "";
            SourceTable = source;
            // Text is needed because InsertString holds SQL statements rather than a procedure
            // name.
            CmdType = CommandType.Text;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }


        /// <summary>
		/// Insert Journal
		/// </summary>
		/// <param name="ds"></param>
		/// <returns></returns>
		public virtual DataSet InsertJournalImport(DataSet ds)
		{
			// The fallback table is "JournalImport", not "Journal". Rows are still written into
			// the Journal table by the SQL below.
			string source = "Record";
			if( !ds.Tables.Contains("Record") )
				source = "JournalImport";
				
			// The 36 parameters are the 33 of InsertToothRelatedRecord plus RefTBID,
			// InsuranceSystem and TVRID. Each one is matched by a column in the INSERT list.
			insertParams = new SqlParameter[36];
			insertParams[0] = new SqlParameter("@BID", SqlDbType.Int, 4, "BID");
			insertParams[1] = new SqlParameter("@RID", SqlDbType.Int, 4, "RID");
			insertParams[2] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
			insertParams[3] = new SqlParameter("@Takst", SqlDbType.NVarChar, 1, "Takst");
			insertParams[4] = new SqlParameter("@Kode", SqlDbType.SmallInt, 1, "Kode");
			insertParams[5] = new SqlParameter("@CodeX", SqlDbType.SmallInt, 1, "CodeX");
			insertParams[6] = new SqlParameter("@CodeY", SqlDbType.SmallInt, 1, "CodeY");
			insertParams[7] = new SqlParameter("@TakstID", SqlDbType.VarChar, 10, "TakstID");
			insertParams[8] = new SqlParameter("@Tekst", SqlDbType.VarChar, 5000, "Tekst");
			insertParams[9] = new SqlParameter("@Tann", SqlDbType.SmallInt, 1, "Tann");
			insertParams[10] = new SqlParameter("@FL1", SqlDbType.Bit, 1, "FL1");
			insertParams[11] = new SqlParameter("@FL2", SqlDbType.Bit, 1, "FL2");
			insertParams[12] = new SqlParameter("@FL3", SqlDbType.Bit, 1, "FL3");
			insertParams[13] = new SqlParameter("@FL4", SqlDbType.Bit, 1, "FL4");
			insertParams[14] = new SqlParameter("@FL5", SqlDbType.Bit, 1, "FL5");
			insertParams[15] = new SqlParameter("@Dato", SqlDbType.DateTime, 4, "Dato");
			insertParams[16] = new SqlParameter("@Skjult", SqlDbType.Bit, 1, "Skjult");
			insertParams[17] = new SqlParameter("@RefDato", SqlDbType.DateTime, 4, "RefDato");
			insertParams[18] = new SqlParameter("@SignDato", SqlDbType.DateTime, 4, "SignDato");
			insertParams[19] = new SqlParameter("@SBID", SqlDbType.Int, 4, "SBID");
			insertParams[20] = new SqlParameter("@ICD10", SqlDbType.VarChar, 20, "ICD10");
			insertParams[21] = new SqlParameter("@RotFlate", SqlDbType.Int, 4, "RotFlate");
			insertParams[22] = new SqlParameter("@TakstIDText", SqlDbType.VarChar, 10, "TakstIDText");
			insertParams[23] = new SqlParameter("@Jaw", SqlDbType.SmallInt, 1, "Jaw");
			insertParams[24] = new SqlParameter("@TSID", SqlDbType.Int, 4, "TSID");
			insertParams[25] = new SqlParameter("@BehDato", SqlDbType.DateTime, 4, "BehDato");
			insertParams[26] = new SqlParameter("@Surface", SqlDbType.Int, 4, "Surface");
			insertParams[27] = new SqlParameter("@RootSurface", SqlDbType.Int, 4, "RootSurface");			
			insertParams[28] = new SqlParameter("@RootCanal", SqlDbType.Int, 4, "RootCanal");
			insertParams[29] = new SqlParameter("@Status", SqlDbType.NVarChar, 1, "Status");
			insertParams[30] = new SqlParameter("@UtskTekst", SqlDbType.NVarChar, 80, "UtskTekst");
			insertParams[31] = new SqlParameter("@TakstIDRef", SqlDbType.VarChar, 10, "TakstIDRef");
			insertParams[32] = new SqlParameter("@TVR99", SqlDbType.Bit, 1, "TVR99");			
			insertParams[33] = new SqlParameter("@RefTBID", SqlDbType.Int, 4, "RefTBID");						
            insertParams[34] = new SqlParameter("@InsuranceSystem", SqlDbType.Int, 4, "InsuranceSystem");
            insertParams[35] = new SqlParameter("@TVRID", SqlDbType.Int, 4, "TVRID");


            InsertString = " INSERT INTO Journal (BID, RID,  PID,  Takst, Kode, CodeX, CodeY, TakstID, Tekst, Tann, FL1, FL2, FL3, FL4, FL5, Dato,  Status, RefTBID, Skjult, ";
            InsertString += " RefDato, SignDato, TVR99, SBID, UtskTekst, ICD10, RotFlate, TakstIDText, Jaw, TakstIDRef, TSID, BehDato, Surface, RootSurface, RootCanal,InsuranceSystem,TVRID) \n";
            InsertString += "VALUES(@BID, @RID,  @PID, @Takst, @Kode, @CodeX, @CodeY, @TakstID, @Tekst, @Tann, @FL1, @FL2, @FL3, @FL4, @FL5, @Dato, @Status, @RefTBID, @Skjult, ";
			InsertString += " @RefDato, @SignDato, @TVR99, @SBID, @UtskTekst, @ICD10, @RotFlate, @TakstIDText, @Jaw, @TakstIDRef, @TSID, @BehDato, @Surface, @RootSurface, @RootCanal,@InsuranceSystem,@TVRID)\n";
			InsertString += "\n";
			// The read-back names its columns one by one instead of using SELECT *. A column later
			// added to Journal reaches the DataRow only if it is added to this list.
			InsertString += " SELECT [ID],[User_ID],[BID],[RID],[AnBetID],[PID],[PriceList_GUID],[Price_GUID],[FaktID],[BetID],[KretsID],[TidsDebTid],[Takst],[Kode],[CodeX],[CodeY],[TakstID],[InternalCode],[PriceCode],[Tekst],[Tann],[FL1],[FL2],[FL3],[FL4],[FL5],[Surface],[RootSurface],[RootCanal],[Dato],[Fakturert],[Status],[Hon],[FkHon],[RefHon],[AHon],[RefTB],[RefTBID],[Skjult],[Trans],[OldFaktId],[KvittNr],[SubID],[FaktHon],[Garanti],[Fordeling],[TVRID],[RefDato],[SignDato],[Debitering],[MvaSats],[FkHon2],[TVR99],[SBID],[Refusjon],[ForhojdErs],[UtskTekst],[AID],[ICD10],[NCSP],[TransHon],[RotFlate],[TakstIDText],[PNoteID],[PNoteSubID],[Jaw],[AdditionalCharge],[TakstIDRef],[FkHon1],[OrgKode],[FkHonTime],[TSID],[BehDato],[EcoExport_ID],[FaktKvittRecallIntervall],[EcoClosedToZero],[InsuranceSystem],[RefBel],[DiagnosisCode],[ToothPosition],[TechnicanAmount] FROM Journal WHERE ID = @@Identity\n";
			// As in InsertToothRelatedRecord, UpdateString is not assigned and keeps its earlier
			// value.
			DeleteString = "";
			SourceTable = source;
			CmdType = CommandType.Text;
			
			SaveData(ds, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return ds;
		}


        /// <summary>
        /// Update Record
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet UpdateRecordToSource(DataSet updatedDataSet)
        {
            // The insert uses 32 column-bound parameters. The update set below has the same ones
            // plus @ID to find the row.
            insertParams = new SqlParameter[32];
            insertParams[0] = new SqlParameter("@BID", SqlDbType.Int, 4, "BID");
            insertParams[1] = new SqlParameter("@RID", SqlDbType.Int, 4, "RID");
            insertParams[2] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            insertParams[3] = new SqlParameter("@Kode", SqlDbType.SmallInt, 1, "Kode");
            insertParams[4] = new SqlParameter("@Tekst", SqlDbType.VarChar, 5000, "Tekst");
            insertParams[5] = new SqlParameter("@Fakturert", SqlDbType.Bit, 1, "Fakturert");
            insertParams[6] = new SqlParameter("@Status", SqlDbType.NVarChar, 1, "Status");
            insertParams[7] = new SqlParameter("@Hon", SqlDbType.Decimal, 9, "Hon");
            insertParams[8] = new SqlParameter("@Takst", SqlDbType.NVarChar, 1, "Takst");
            insertParams[9] = new SqlParameter("@UtskTekst", SqlDbType.NVarChar, 80, "UtskTekst");
            insertParams[10] = new SqlParameter("@TakstID", SqlDbType.VarChar, 10, "TakstID");
            insertParams[11] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[12] = new SqlParameter("@InternalCode", SqlDbType.VarChar, 10, "InternalCode");
            insertParams[13] = new SqlParameter("@PriceCode", SqlDbType.VarChar, 10, "PriceCode");
            insertParams[14] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID");
            insertParams[15] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 16, "Price_GUID");
            insertParams[16] = new SqlParameter("@TVR99", SqlDbType.Bit, 1, "TVR99");
            insertParams[17] = new SqlParameter("@FKHon", SqlDbType.Decimal, 9, "FKHon");
            insertParams[18] = new SqlParameter("@FKHon2", SqlDbType.Decimal, 9, "FKHon2");
            insertParams[19] = new SqlParameter("@Fordeling", SqlDbType.NVarChar, 2, "Fordeling");
            insertParams[20] = new SqlParameter("@Garanti", SqlDbType.Bit, 1, "Garanti");
            insertParams[21] = new SqlParameter("@AID", SqlDbType.Int, 4, "AID");
            insertParams[22] = new SqlParameter("@ForhojdErs", SqlDbType.Bit, 1, "ForhojdErs");
            insertParams[23] = new SqlParameter("@AHon", SqlDbType.Decimal, 9, "AHon");
            insertParams[24] = new SqlParameter("@CodeX", SqlDbType.SmallInt, 1, "CodeX");
            insertParams[25] = new SqlParameter("@TakstIDText", SqlDbType.VarChar, 10, "TakstIDText");
            insertParams[26] = new SqlParameter("@TakstIDRef", SqlDbType.VarChar, 10, "TakstIDRef");
            insertParams[27] = new SqlParameter("@InsuranceList_GUID", SqlDbType.UniqueIdentifier, 16, "InsuranceList_GUID");
            insertParams[28] = new SqlParameter("@RefHon", SqlDbType.Decimal, 9, "RefHon");
            insertParams[29] = new SqlParameter("@RefBel", SqlDbType.Decimal, 9, "RefBel");
            insertParams[30] = new SqlParameter("@Debitering", SqlDbType.Char, 1, "Debitering");
            insertParams[31] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 10, "DiagnosisCode");
                      
            // @ID is bound to the row's ID column, which the WHERE clause of the update text uses
            // to pick the single Journal row to change.
            updateParams = new SqlParameter[33];
            updateParams[0] = new SqlParameter("@ID", SqlDbType.Int, 4, "ID");
            updateParams[1] = new SqlParameter("@BID", SqlDbType.Int, 4, "BID");
            updateParams[2] = new SqlParameter("@RID", SqlDbType.Int, 4, "RID");
            updateParams[3] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            updateParams[4] = new SqlParameter("@Kode", SqlDbType.SmallInt, 1, "Kode");
            updateParams[5] = new SqlParameter("@Tekst", SqlDbType.VarChar, 5000, "Tekst");
            updateParams[6] = new SqlParameter("@Fakturert", SqlDbType.Bit, 1, "Fakturert");
            updateParams[7] = new SqlParameter("@Status", SqlDbType.NVarChar, 1, "Status");
            updateParams[8] = new SqlParameter("@Hon", SqlDbType.Decimal, 9, "Hon");
            updateParams[9] = new SqlParameter("@Takst", SqlDbType.NVarChar, 1, "Takst");
            updateParams[10] = new SqlParameter("@UtskTekst", SqlDbType.NVarChar, 80, "UtskTekst");
            updateParams[11] = new SqlParameter("@TakstID", SqlDbType.VarChar, 10, "TakstID");
            updateParams[12] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            updateParams[13] = new SqlParameter("@InternalCode", SqlDbType.VarChar, 10, "InternalCode");
            updateParams[14] = new SqlParameter("@PriceCode", SqlDbType.VarChar, 10, "PriceCode");
            updateParams[15] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID");
            updateParams[16] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 16, "Price_GUID");
            updateParams[17] = new SqlParameter("@TVR99", SqlDbType.Bit, 1, "TVR99");
            updateParams[18] = new SqlParameter("@FKHon", SqlDbType.Decimal, 9, "FKHon");
            updateParams[19] = new SqlParameter("@FKHon2", SqlDbType.Decimal, 9, "FKHon2");
            updateParams[20] = new SqlParameter("@Fordeling", SqlDbType.NVarChar, 2, "Fordeling");
            updateParams[21] = new SqlParameter("@Garanti", SqlDbType.Bit, 1, "Garanti");
            updateParams[22] = new SqlParameter("@AID", SqlDbType.Int, 4, "AID");
            updateParams[23] = new SqlParameter("@ForhojdErs", SqlDbType.Bit, 1, "ForhojdErs");
            updateParams[24] = new SqlParameter("@AHon", SqlDbType.Decimal, 9, "AHon");
            updateParams[25] = new SqlParameter("@CodeX", SqlDbType.SmallInt, 1, "CodeX");
            updateParams[26] = new SqlParameter("@TakstIDText", SqlDbType.VarChar, 10, "TakstIDText");
            updateParams[27] = new SqlParameter("@TakstIDRef", SqlDbType.VarChar, 10, "TakstIDRef");
            updateParams[28] = new SqlParameter("@InsuranceList_GUID", SqlDbType.UniqueIdentifier, 16, "InsuranceList_GUID");
            updateParams[29] = new SqlParameter("@RefHon", SqlDbType.Decimal, 9, "RefHon");
            updateParams[30] = new SqlParameter("@RefBel", SqlDbType.Decimal, 9, "RefBel");
            updateParams[31] = new SqlParameter("@Debitering", SqlDbType.Char, 1, "Debitering");
            updateParams[32] = new SqlParameter("@DiagnosisCode", SqlDbType.VarChar, 10, "DiagnosisCode");
            

            // The insert batch declares a local variable that holds the InsuranceSystem value
            // written into the new row.
            InsertString = "declare @InsuranceSystem int\n ";
            // When no PriceList row has the given GUID, or its InsuranceSystem is NULL, the value
            // becomes 0. For example, an unknown InsuranceList_GUID writes 0, and a price list
            // whose InsuranceSystem is 5 writes 5. If two PriceList rows share the GUID, the
            // scalar subquery raises an error and the insert fails.
            InsertString += "IF (Select InsuranceSystem from PriceList where PriceListGUID = @InsuranceList_GUID) IS NULL\n";
            InsertString += " SET @InsuranceSystem = 0 ELSE SET @InsuranceSystem = (Select InsuranceSystem from PriceList where PriceListGUID = @InsuranceList_GUID)\n";

            InsertString += " INSERT INTO Journal (BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, Hon, Takst, UtskTekst, TakstID, [User_ID], InternalCode, PriceCode, PriceList_GUID, Price_GUID\n";
            InsertString += ",TVR99, FKHon, FKHon2, Fordeling, Garanti, AID, ForhojdErs, AHon, CodeX, TakstIDText, TakstIDRef, InsuranceList_GUID, RefHon, InsuranceSystem, RefBel, Debitering, DiagnosisCode)\n";
            // Dato is filled by getDate() on the server, so any Dato value in the DataRow is not
            // written. The read-back below brings the server's value into the row.
            InsertString += "VALUES(@BID, @RID,@PID, @Kode, @Tekst, getDate(), @Fakturert, @Status, @Hon, @Takst, @UtskTekst, @TakstID, @User_ID, @InternalCode, @PriceCode, @PriceList_GUID, @Price_GUID\n";
            InsertString += ",@TVR99, @FKHon, @FKHon2, @Fordeling, @Garanti, @AID, @ForhojdErs, @AHon, @CodeX, @TakstIDText, @TakstIDRef, @InsuranceList_GUID, @RefHon, @InsuranceSystem, @RefBel, @Debitering, @DiagnosisCode)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";

            // The update runs as its own batch, so it has to declare and compute @InsuranceSystem
            // again. A variable declared in the insert text is not visible here.
            UpdateString = "declare @InsuranceSystem int\n";
            UpdateString += "IF (Select InsuranceSystem from PriceList where PriceListGUID = @InsuranceList_GUID) IS NULL\n";
            UpdateString += " SET @InsuranceSystem = 0 ELSE SET @InsuranceSystem = (Select InsuranceSystem from PriceList where PriceListGUID = @InsuranceList_GUID)\n";
            UpdateString += " UPDATE Journal\n";
            UpdateString += "SET BID = @BID, RID = RID, PID = @PID, Kode = @Kode, Tekst = @Tekst, Fakturert = @Fakturert,\n";
            UpdateString += "Status = @Status, Hon = @Hon, Takst = @Takst, UtskTekst = @UtskTekst, TakstID = @TakstID,\n";
            UpdateString += "[User_ID] = @User_ID, InternalCode = @InternalCode, PriceCode = @PriceCode, PriceList_GUID = @PriceList_GUID, Price_GUID = @Price_GUID,\n";
            UpdateString += "TVR99 = @TVR99, FKHon = @FKHon, FKHon2 = @FKHon2, Fordeling = @Fordeling, Garanti = @Garanti, AID = @AID, ForhojdErs = @ForhojdErs, AHon = @AHon, CodeX = @CodeX,\n";
            UpdateString += "TakstIDText = @TakstIDText, TakstIDRef = @TakstIDRef, InsuranceList_GUID = @InsuranceList_GUID, RefHon = @RefHon, InsuranceSystem = @InsuranceSystem, RefBel = @RefBel, Debitering = @Debitering, DiagnosisCode = @DiagnosisCode\n";
            // The update changes only the row whose ID equals the DataRow's ID.
            UpdateString += "WHERE [ID] = @ID\n";
            UpdateString += "\n";
            // The row is read back by @ID rather than @@Identity, because an update creates no
            // identity value.
            UpdateString += " SELECT * FROM Journal WHERE [ID] = @ID\n";

            DeleteString = "";
            // SourceTable is fixed to "Record" here, with no fallback to "Journal". The DataSet
            // must hold a table with that name.
            SourceTable = "Record";
            CmdType = CommandType.Text;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// DeleteOriginalRecordTextInArchive
        /// </summary>
        /// <param name="journalID"></param>
        public virtual void DeleteOriginalRecordTextInArchive(
            int journalID)
        {
            // Deletes every archive row for the journal ID. An ID with no archive rows deletes
            // nothing and does not fail.
            string sql = @"DELETE FROM JrOriginalText WHERE Journal_ID = @JournalID";

            // The list holds the one parameter for DatabaseFactory. Like the insert counterpart,
            // this does not use the inherited command fields.
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("@JournalID", journalID) };
            
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

        
        /// <summary>
        /// Delete Record
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteRecordToSource(DataSet updatedDataSet)
        {            
            deleteParams = new SqlParameter[1];
            // The procedure's @ID takes its value from the DataRow column "RecordID", not from a
            // column named "ID". The table being saved must have that column.
            deleteParams[0] = new SqlParameter("@ID", SqlDbType.Int, 4, "RecordID");

            InsertString = "";
            UpdateString = "";
            // Only the delete text is set, naming the stored procedure DeleteRecord. The insert
            // and update texts are cleared, so only the delete configuration applies to this save.
            DeleteString = "DeleteRecord"; 
            SourceTable = "Record";
            CmdType = CommandType.StoredProcedure;
            
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// DeleteJournalData
        /// </summary>
        /// <param name="dsToDelete"></param>
        /// <returns></returns>
        public DataSet DeleteJournalData(DataSet dsToDelete)
        {
            try
            {
                deleteParams = new SqlParameter[2];
                // The long constructor sets direction Input, not nullable, precision 10, scale 0,
                // source column "PID" and DataRowVersion.Current. @PatientID is read from PID, and
                // @JournalID below is read from ID.
                deleteParams[0] = new SqlParameter("@PatientID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "PID", DataRowVersion.Current, "");
                deleteParams[1] = new SqlParameter("@JournalID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ID", DataRowVersion.Current, "");                

                // The DeleteJournalDataByPatientID procedure receives both the patient and journal
                // IDs for each row that is saved.
                InsertString = ""; UpdateString = ""; DeleteString = "DeleteJournalDataByPatientID"; 
                SourceTable = "Journal"; CmdType = CommandType.StoredProcedure;

                // The DataSet with Deleted RecordRows will be returned, but with the RowState "UnChanged"
                SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
                return dsToDelete;
            }
            catch(SqlException ex)
            {
                // A SqlException from the save is rethrown to the caller. Other exception types
                // pass through without being caught here.
                throw ex;
            }
        }

        /// <summary>
        /// UpdateJournalInsuranceList
        /// </summary>
        /// <param name="journalID"></param>
        /// <param name="insuranceListGUID"></param>
        /// <param name="hon"></param>
        /// <param name="fkHon"></param>
        /// <param name="fkHon2"></param>
        public void UpdateJournalInsuranceList(int journalID, Guid insuranceListGUID, decimal hon, decimal fkHon, decimal fkHon2)
        {                        
            // These parameters carry the passed values directly instead of being bound to DataRow
            // columns, which suits the parameterless SaveData call below.
            updateParams = new SqlParameter[5];
            updateParams[0] = new SqlParameter("@ID", journalID);
            updateParams[1] = new SqlParameter("@InsuranceList_GUID", insuranceListGUID);
            updateParams[2] = new SqlParameter("@Hon", hon);
            updateParams[3] = new SqlParameter("@FKHon", fkHon);
            updateParams[4] = new SqlParameter("@FKHon2", fkHon2);

            string sourceTable = "Journal";
            InsertString = "";
            // The update changes InsuranceList_GUID, FKHon and FKHon2 of the one Journal row with
            // this ID. Other columns of that row keep their values.
            UpdateString = @"UPDATE Journal SET InsuranceList_GUID = @InsuranceList_GUID, FKHon = @FKHon, FKHon2 = @FKHon2 WHERE ID = @ID ";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // The parameterless SaveData overload is used because there is no DataSet. The values
            // come only from updateParams built above.
            SaveData();
        }

        /// <summary>
        /// UpdateEndoTable
        /// </summary>
        /// <param name="dsToUpdate"></param>
        /// <returns></returns>
        public DataSet UpdateEndoTable(DataSet dsToUpdate)
        {

            // There are 22 update parameters: 21 M columns and @ID to find the row. The M names
            // run in groups of three with the same final digit, from 0 to 6, and all are VarChar
            // of at most 4 characters.
            updateParams = new SqlParameter[22];
            updateParams[0] = new SqlParameter("@M10", SqlDbType.VarChar, 4, "M10");
            updateParams[1] = new SqlParameter("@M20", SqlDbType.VarChar, 4, "M20");
            updateParams[2] = new SqlParameter("@M30", SqlDbType.VarChar, 4, "M30");
            updateParams[3] = new SqlParameter("@M11", SqlDbType.VarChar, 4, "M11");
            updateParams[4] = new SqlParameter("@M21", SqlDbType.VarChar, 4, "M21");
            updateParams[5] = new SqlParameter("@M31", SqlDbType.VarChar, 4, "M31");
            updateParams[6] = new SqlParameter("@M12", SqlDbType.VarChar, 4, "M12");
            updateParams[7] = new SqlParameter("@M22", SqlDbType.VarChar, 4, "M22");
            updateParams[8] = new SqlParameter("@M32", SqlDbType.VarChar, 4, "M32");
            updateParams[9] = new SqlParameter("@M13", SqlDbType.VarChar, 4, "M13");
            updateParams[10] = new SqlParameter("@M23", SqlDbType.VarChar, 4, "M23");
            updateParams[11] = new SqlParameter("@M33", SqlDbType.VarChar, 4, "M33");
            updateParams[12] = new SqlParameter("@M14", SqlDbType.VarChar, 4, "M14");
            updateParams[13] = new SqlParameter("@M24", SqlDbType.VarChar, 4, "M24");
            updateParams[14] = new SqlParameter("@M34", SqlDbType.VarChar, 4, "M34");
            updateParams[15] = new SqlParameter("@M15", SqlDbType.VarChar, 4, "M15");
            updateParams[16] = new SqlParameter("@M25", SqlDbType.VarChar, 4, "M25");
            updateParams[17] = new SqlParameter("@M35", SqlDbType.VarChar, 4, "M35");
            updateParams[18] = new SqlParameter("@M16", SqlDbType.VarChar, 4, "M16");
            updateParams[19] = new SqlParameter("@M26", SqlDbType.VarChar, 4, "M26");
            updateParams[20] = new SqlParameter("@M36", SqlDbType.VarChar, 4, "M36");
            updateParams[21] = new SqlParameter("@ID", SqlDbType.Int, 4, "ID");

            

            // The insert set leaves out @ID because the new Endo row's ID is generated by the
            // database and read back below.
            insertParams = new SqlParameter[21];
            insertParams[0] = new SqlParameter("@M10", SqlDbType.VarChar, 4, "M10");
            insertParams[1] = new SqlParameter("@M20", SqlDbType.VarChar, 4, "M20");
            insertParams[2] = new SqlParameter("@M30", SqlDbType.VarChar, 4, "M30");
            insertParams[3] = new SqlParameter("@M11", SqlDbType.VarChar, 4, "M11");
            insertParams[4] = new SqlParameter("@M21", SqlDbType.VarChar, 4, "M21");
            insertParams[5] = new SqlParameter("@M31", SqlDbType.VarChar, 4, "M31");
            insertParams[6] = new SqlParameter("@M12", SqlDbType.VarChar, 4, "M12");
            insertParams[7] = new SqlParameter("@M22", SqlDbType.VarChar, 4, "M22");
            insertParams[8] = new SqlParameter("@M32", SqlDbType.VarChar, 4, "M32");
            insertParams[9] = new SqlParameter("@M13", SqlDbType.VarChar, 4, "M13");
            insertParams[10] = new SqlParameter("@M23", SqlDbType.VarChar, 4, "M23");
            insertParams[11] = new SqlParameter("@M33", SqlDbType.VarChar, 4, "M33");
            insertParams[12] = new SqlParameter("@M14", SqlDbType.VarChar, 4, "M14");
            insertParams[13] = new SqlParameter("@M24", SqlDbType.VarChar, 4, "M24");
            insertParams[14] = new SqlParameter("@M34", SqlDbType.VarChar, 4, "M34");
            insertParams[15] = new SqlParameter("@M15", SqlDbType.VarChar, 4, "M15");
            insertParams[16] = new SqlParameter("@M25", SqlDbType.VarChar, 4, "M25");
            insertParams[17] = new SqlParameter("@M35", SqlDbType.VarChar, 4, "M35");
            insertParams[18] = new SqlParameter("@M16", SqlDbType.VarChar, 4, "M16");
            insertParams[19] = new SqlParameter("@M26", SqlDbType.VarChar, 4, "M26");
            insertParams[20] = new SqlParameter("@M36", SqlDbType.VarChar, 4, "M36");
            
            

            // The column list and VALUES list follow the same order as the parameter arrays. Only
            // the two SQL lists must match each other, since binding is by name.
            InsertString = "INSERT INTO Endo([M10],[M20],[M30],[M11],[M21],[M31],[M12],[M22],[M32],[M13],[M23],[M33],[M14],[M24],[M34],[M15],[M25],[M35],[M16],[M26],[M36]) \n";
            InsertString += "VALUES(@M10,@M20,@M30,@M11,@M21,@M31,@M12,@M22,@M32,@M13,@M23,@M33,@M14,@M24,@M34,@M15,@M25,@M35,@M16,@M26,@M36) ";
            // The new row is read back by @@Identity, so the DataRow can pick up its generated ID
            // through FirstReturnedRecord.
            InsertString += " SELECT * FROM Endo WHERE ID = @@Identity\n";

            UpdateString = "Update Endo SET M10=@M10, M20=@M20, M30=@M30, M11=@M11, M21=@M21, M31=@M31, M12=@M12, M22=@M22, M32=@M32, M13=@M13, M23=@M23, M33=@M33, M14=@M14, M24=@M24, M34=@M34, ";
            UpdateString += " M15=@M15, M25=@M25, M35=@M35, M16=@M16, M26=@M26, M36=@M36 \n";
            // Only the row matching the DataRow's ID is updated. The SELECT that follows reads
            // that row back in the same batch.
            UpdateString += "WHERE ID = @ID";
            UpdateString += " SELECT * FROM Endo WHERE [ID] = @ID\n";

            DeleteString = "";
            // The DataSet must hold an "Endo" table whose rows carry the M columns and, for
            // updates, ID.
            SourceTable = "Endo";
            CmdType = CommandType.Text;

            SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return dsToUpdate;
        }

        /// <summary>
        /// CreateInvoiceRecord
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="updatedDataSet"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="invoiceID"></param>
        /// <param name="recordText"></param>
        /// <param name="state"></param>
        /// <param name="invoiceAmount"></param>
        /// <param name="userID"></param>
        /// <param name="seFKResponseMessageID"></param>
        /// <returns></returns>
        public DataSet CreateInvoiceRecord(
            ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction,
            DataSet updatedDataSet, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID, 
            int invoiceID, 
            string recordText, 
            string state, 
            decimal invoiceAmount, 
            int userID,
            int seFKResponseMessageID)
        {
            // All 14 values come from arguments or fixed values, not from DataRow columns. Kode is
            // fixed at 22000 and Dato is the client's clock at the moment of the call.
            insertParams = new SqlParameter[14];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@FaktID", invoiceID);
            insertParams[4] = new SqlParameter("@Kode", 22000);
            insertParams[5] = new SqlParameter("@Tekst", recordText);            
            insertParams[6] = new SqlParameter("@Dato", DateTime.Now);            
            // Parsing "1" yields a byte value for the (string, object) constructor, and SqlClient
            // sends it as a small integer for the Fakturert column.
            insertParams[7] = new SqlParameter("@Fakturert", Byte.Parse("1"));
            insertParams[8] = new SqlParameter("@Status", state);                        
            insertParams[9] = new SqlParameter("@FaktHon", invoiceAmount);            
            // A parsed 0 is used rather than the literal 0. A constant 0 converts implicitly to
            // the SqlDbType enum, so the literal would pick the (string, SqlDbType) constructor
            // and set no value.
            insertParams[10] = new SqlParameter("@TVR99", Byte.Parse("0"));
            // The fixed value 200807 is the same InsuranceSystem value the Se methods below write.
            insertParams[11] = new SqlParameter("@InsuranceSystem", 200807);
            insertParams[12] = new SqlParameter("@User_ID", userID);
            // RefTBID stores seFKResponseMessageID, which links this invoice entry to that
            // message.
            insertParams[13] = new SqlParameter("@RefTBID", seFKResponseMessageID);

            string sourceTable = "Journal";
            InsertString = " INSERT INTO Journal (BID, RID, PID, FaktID, Kode, Tekst, Dato, Fakturert, Status, FaktHon, TVR99, InsuranceSystem, User_ID, RefTBID) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @FaktID, @Kode, @Tekst, @Dato, @Fakturert, @Status, @FaktHon, @TVR99, @InsuranceSystem, @User_ID, @RefTBID)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            UpdateString = "";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // The save runs on the caller's connection and transaction, so the new Journal row is
            // committed or rolled back together with the caller's other work.
            SaveData(ref sqlConn, ref sqlTransaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// CreateInvoicePaymentGatheredInvoice
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="updatedDataSet"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="invoiceNumber"></param>
        /// <param name="invoiceAmount"></param>
        /// <param name="dueDate"></param>
        /// <param name="nextReminderDate"></param>
        /// <param name="OCR"></param>
        /// <returns></returns>
        public DataSet CreateInvoicePaymentGatheredInvoice(
            ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction,
            DataSet updatedDataSet, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID,
            int invoiceNumber,
            decimal invoiceAmount,
            DateTime dueDate,
            DateTime nextReminderDate,
            string OCR)
        {
            // The 14 values make one Betaling row. Bel and RestBel both start at the full invoice
            // amount, and OriginalDueDate keeps the first due date next to Forfall.
            insertParams = new SqlParameter[14];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@No", invoiceNumber);
            insertParams[4] = new SqlParameter("@Bel", invoiceAmount);
            insertParams[5] = new SqlParameter("@RestBel", invoiceAmount);
            // Int16.Parse("0") gives a short zero without using the literal 0. The literal would
            // select the SqlDbType constructor overload.
            insertParams[6] = new SqlParameter("@PurreStatus", Int16.Parse("0"));
            insertParams[7] = new SqlParameter("@Forfall", dueDate);
            insertParams[8] = new SqlParameter("@NestePurring", nextReminderDate);
            // Betalt starts as 0 for a new payment row.
            insertParams[9] = new SqlParameter("@Betalt", Byte.Parse("0"));
            insertParams[10] = new SqlParameter("@Dato", DateTime.Now);
            // The enum value is passed as an object. SqlClient sends it as its underlying integer
            // type.
            insertParams[11] = new SqlParameter("@Type", OPUS.Data.Dental.InvoiceType.GatheredInvoice);
            insertParams[12] = new SqlParameter("@OCR", OCR);
            insertParams[13] = new SqlParameter("@OriginalDueDate", dueDate);

            string sourceTable = "Betaling";
            InsertString = " INSERT INTO Betaling (BID, RID, PID, No, Bel, RestBel, PurreStatus, Forfall, NestePurring, Betalt, Dato, Type, OCR, OriginalDueDate) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @No, @Bel, @RestBel, @PurreStatus, @Forfall, @NestePurring, @Betalt, @Dato, @Type, @OCR, @OriginalDueDate)\n";
            InsertString += "\n";
            // The new Betaling row is read back by @@Identity so its generated ID reaches the
            // DataSet's row.
            InsertString += " SELECT * FROM Betaling WHERE ID = @@Identity\n";
            UpdateString = "";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            SaveData(ref sqlConn, ref sqlTransaction, updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// UpdateInvoiceNumber
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="businessID"></param>
        /// <param name="invoiceNumber"></param>
        public void UpdateInvoiceNumber(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int businessID, int invoiceNumber)
        {            
            // The update needs only the new number and the ActorID of the business row to change.
            updateParams = new SqlParameter[] { new SqlParameter("@InvoiceNo", invoiceNumber), new SqlParameter("@ActorID", businessID) };

            string sourceTable = "BusinessActor";
            InsertString = "";
            // The statement overwrites InvoiceNo for that business actor. It does not check the
            // old value, so a smaller number replaces a larger one.
            UpdateString = "UPDATE BusinessActor SET InvoiceNo = @InvoiceNo WHERE ActorID = @ActorID";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // The value returned by SaveData is ignored here, so a missing ActorID is not reported
            // to the caller.
            SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// SetRecordInvoiced
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="invoiceID"></param>
        /// <param name="recordID"></param>
        public void SetRecordInvoiced(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int invoiceID, int recordID)
        {            
            updateParams = new SqlParameter[] { new SqlParameter("@FaktID", invoiceID), new SqlParameter("@ID", recordID) };

            string sourceTable = "Journal";
            InsertString = "";
            // The Fakturert = 0 guard changes a row only once. For example, a record already
            // invoiced with FaktID 10 keeps 10 if this is called again with 20.
            UpdateString = "UPDATE Journal SET Fakturert = 1, FaktID = @FaktID WHERE Fakturert = 0 AND ID = @ID";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // The update shares the caller's transaction, so it can be rolled back together with
            // the invoice rows created in the same unit of work.
            SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// CreateSeTVR2008StartTreatmentRecord
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="userID"></param>
        /// <param name="dtmStartTreatmentDate"></param>
        /// <param name="recordText"></param>
        /// <returns></returns>
        public int CreateSeTVR2008StartTreatmentRecord(
            ref SqlConnection sqlConn,
            ref SqlTransaction sqlTransaction, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID,
            int userID,
            DateTime dtmStartTreatmentDate,
            string recordText,
            int codeX)
        {
            // Twelve values make the start-treatment Journal row. Kode 1300, Status 'U', Fakturert
            // 1 and InsuranceSystem 200807 are fixed, and the rest come from the arguments.
            insertParams = new SqlParameter[12];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@User_ID", userID);
            // Dato and RefDato keep only the date part and set the time to 00:01:00. For example,
            // 2009-03-15 14:30 becomes 2009-03-15 00:01:00.
            insertParams[4] = new SqlParameter("@Dato", new DateTime(dtmStartTreatmentDate.Year,dtmStartTreatmentDate.Month,dtmStartTreatmentDate.Day,0,1,0));
            insertParams[5] = new SqlParameter("@RefDato", new DateTime(dtmStartTreatmentDate.Year, dtmStartTreatmentDate.Month, dtmStartTreatmentDate.Day,0,1,0));
            insertParams[6] = new SqlParameter("@Kode", 1300);
            insertParams[7] = new SqlParameter("@Tekst", recordText);
            insertParams[8] = new SqlParameter("@Status", 'U');            
            insertParams[9] = new SqlParameter("@Fakturert", 1);
            insertParams[10] = new SqlParameter("@InsuranceSystem", 200807);
            insertParams[11] = new SqlParameter("@CodeX", codeX);

            string sourceTable = "Journal";
            InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, RefDato, Kode, Tekst, Status, Fakturert, InsuranceSystem, CodeX) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @User_ID, @Dato, @RefDato, @Kode, @Tekst, @Status,@Fakturert, @InsuranceSystem, @CodeX)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            UpdateString = "";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // Returns SaveData's integer result. CreateSeTVR2008Record treats a non-zero result as
            // success and uses this method as its last step.
            return SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// CreateSeTVR2008HighCostRecord
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="userID"></param>
        /// <param name="dtmCreateDate"></param>
        /// <param name="dtmReferenceDate"></param>
        /// <param name="recordText"></param>
        /// <param name="state"></param>
        /// <param name="amount"></param>
        /// <returns></returns>
        public int CreateSeTVR2008HighCostRecord(
            ref SqlConnection sqlConn,
            ref SqlTransaction sqlTransaction,
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            int userID,
            DateTime dtmCreateDate,
            DateTime dtmReferenceDate,
            string recordText,
            string state,
            decimal amount,
            int codeX)
        {
            insertParams = new SqlParameter[15];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@User_ID", userID);
            // Unlike the start-treatment record, both dates are stored as given, with their time
            // of day.
            insertParams[4] = new SqlParameter("@Dato", dtmCreateDate);                        
            insertParams[5] = new SqlParameter("@RefDato", dtmReferenceDate);
            insertParams[6] = new SqlParameter("@Kode", 1402);
            insertParams[7] = new SqlParameter("@Tekst", recordText);
            insertParams[8] = new SqlParameter("@Status", state);
            // Fakturert is true and TVR99 is false. Each bool is sent as a SQL bit.
            insertParams[9] = new SqlParameter("@Fakturert", true);
            insertParams[10] = new SqlParameter("@InsuranceSystem", 200807);            
            // The amount is written to RefHon, not Hon, so this row carries no Hon value from this
            // insert.
            insertParams[11] = new SqlParameter("@RefHon", amount);
            // Fordeling is fixed to 'N' for this kind of entry.
            insertParams[12] = new SqlParameter("@Fordeling", 'N');
            insertParams[13] = new SqlParameter("@TVR99", false);
            insertParams[14] = new SqlParameter("@CodeX", codeX);

            string sourceTable = "Journal";
            InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, RefDato, Kode, Tekst, Status, Fakturert, InsuranceSystem, RefHon, Fordeling, TVR99, CodeX) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @User_ID, @Dato, @RefDato, @Kode, @Tekst, @Status,@Fakturert, @InsuranceSystem, @RefHon, @Fordeling, @TVR99, @CodeX)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            UpdateString = ""; DeleteString = ""; SourceTable = sourceTable; CmdType = CommandType.Text;
            
            // The result of SaveData is returned unchanged for the caller to check.
            return SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// Writes one claim as up to four steps on the caller's connection and transaction. First a
        /// patient row, then a matching row for customerTVRID, then TVRID on every treatment row of
        /// the claim, then an optional start-treatment row. Each step runs only if the one before
        /// returned non-zero. The result of the last step that ran is returned. No commit or
        /// rollback is done here, so that is left to the caller.
        /// </summary>
        public int CreateSeTVR2008Record(
            ref SqlConnection sqlConn,
            ref SqlTransaction sqlTransaction,
            DataSet updatedDataSet, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID,
            int customerTVRID,
            string recordTextPatient,
            string recordTextTVR,
            int userID,
            int seClaimMessageID, 
            decimal claimAmount,
            DateTime dtmStartTreatmentDate, 
            string startTreatmentRecordText,
            int codeX, 
            int noOfATB, 
            decimal atbAmount, 
            decimal stbAmount = 0,
            decimal steAmount = 0
            )
        {
            // The patient row stores the claim as a negative Hon. For example, a claimAmount of
            // 500 writes Hon -500. CodeY, RefHon, RefTB and FkHon1 hold noOfATB, atbAmount,
            // stbAmount and steAmount, and the last two default to 0.
            insertParams = new SqlParameter[]
                { 
                    new SqlParameter("@BID", employeeLicenseID), 
                    new SqlParameter("@RID", businessLicenseID), 
                    new SqlParameter("@PID", customerID),
                    new SqlParameter("@User_ID", userID),
                    new SqlParameter("@Dato", DateTime.Now),                    
                    new SqlParameter("@Kode", 32001),
                    new SqlParameter("@Tekst", recordTextPatient),
                    new SqlParameter("@Status", 'U'),
                    new SqlParameter("@TVRID", seClaimMessageID),
                    new SqlParameter("@Hon", -claimAmount),
                    new SqlParameter("@TVR99", false),
                    new SqlParameter("@Fakturert", false),
                    new SqlParameter("@InsuranceSystem", 200807),
                    new SqlParameter("@CodeY", noOfATB),
                    new SqlParameter("@RefHon", atbAmount),
                    new SqlParameter("@RefTB", stbAmount),
                    new SqlParameter("@FkHon1", steAmount)
                };

            // The verbatim string starts with a line break, which SQL Server ignores. The SELECT
            // after the INSERT returns the new row by @@Identity.
            InsertString = @"
INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, TVRID, Hon, TVR99, Fakturert, InsuranceSystem, CodeY, RefHon, RefTB, FkHon1) 
VALUES(@BID, @RID, @PID, @User_ID, @Dato, @Kode, @Tekst, @Status, @TVRID, @Hon, @TVR99, @Fakturert, @InsuranceSystem, @CodeY, @RefHon, @RefTB, @FkHon1)

SELECT * FROM Journal WHERE ID = @@Identity";

            UpdateString = ""; DeleteString = ""; SourceTable = "Journal"; CmdType = CommandType.Text;

            // A result of 0 stops the chain, and no second row or TVRID update is written.
            int result = SaveData(ref sqlConn, ref sqlTransaction);
            if (result != 0)
            {
                // The second row differs from the first only in PID (customerTVRID), Tekst
                // (recordTextTVR) and the sign of Hon. With claimAmount 500 it stores +500, so the
                // two rows together sum to zero.
                insertParams = new SqlParameter[]
                {
                    new SqlParameter("@BID", employeeLicenseID),
                    new SqlParameter("@RID", businessLicenseID),
                    new SqlParameter("@PID", customerTVRID),
                    new SqlParameter("@User_ID", userID),
                    new SqlParameter("@Dato", DateTime.Now),                    
                    new SqlParameter("@Kode", 32001),
                    new SqlParameter("@Tekst", recordTextTVR),
                    new SqlParameter("@Status", 'U'),
                    new SqlParameter("@TVRID", seClaimMessageID),
                    new SqlParameter("@Hon", claimAmount),
                    new SqlParameter("@TVR99", false),
                    new SqlParameter("@Fakturert", false),
                    new SqlParameter("@InsuranceSystem", 200807),
                    new SqlParameter("@CodeY", noOfATB),
                    new SqlParameter("@RefHon", atbAmount),
                    new SqlParameter("@RefTB", stbAmount),
                    new SqlParameter("@FkHon1", steAmount)
                };

                InsertString = @"
INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, TVRID, Hon, TVR99, Fakturert, InsuranceSystem, CodeY, RefHon, RefTB, FkHon1)
VALUES(@BID, @RID, @PID, @User_ID, @Dato, @Kode, @Tekst, @Status, @TVRID, @Hon, @TVR99, @Fakturert, @InsuranceSystem, @CodeY, @RefHon, @RefTB, @FkHon1)

SELECT * FROM Journal WHERE ID = @@Identity";

                UpdateString = ""; DeleteString = ""; SourceTable = "Journal"; CmdType = CommandType.Text;

                // The result is replaced by the second insert's result, so a zero here stops the
                // remaining steps.
                result = SaveData(ref sqlConn, ref sqlTransaction);

                if (result != 0)
                {
                    // Only the message ID is needed to find the treatment rows that belong to this
                    // claim.
                    updateParams =  new SqlParameter[] { new SqlParameter("@SeClaimMessageID", seClaimMessageID) };

                    InsertString = "";
                    // Every Journal row whose ID is listed in SeClaimMessageTreatments for this
                    // message gets TVRID set to the message ID. Rows already holding another TVRID
                    // are overwritten.
                    UpdateString = "UPDATE Journal SET TVRID = @SeClaimMessageID WHERE ID IN (SELECT Record_ID FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = @SeClaimMessageID)";                    
                    DeleteString = ""; SourceTable = "Journal"; CmdType = CommandType.Text;

                    result = SaveData(ref sqlConn, ref sqlTransaction);

                    if (result != 0)
                    {
                        // default(DateTime), 0001-01-01, means no start date, and the
                        // start-treatment row is skipped. The result of the TVRID update is then
                        // what the method returns.
                        if (dtmStartTreatmentDate != default(DateTime))
                        {
                            // The start-treatment row is written for customerID with codeX and the
                            // given text. Its result becomes the method's return value.
                            result = this.CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, startTreatmentRecordText, codeX);
                        }
                    }

                }
            }
            // Zero means the chain stopped at the step that returned zero. Any steps before it
            // have already run in the caller's transaction.
            return result;
        }

        /// <summary>
        /// Create SE Contract ATB
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="customerTVRID"></param>
        /// <param name="recordTextPatient"></param>
        /// <param name="recordTextContract"></param>
        /// <param name="userID"></param>
        /// <param name="noOfATB"></param>
        /// <param name="atbAmount"></param>
        /// <param name="SeDentalCareContractMessageID"></param>
        /// <param name="AbonnementID"></param>
        /// <param name="stbAmount"></param>
        /// <returns></returns>
        public bool CreateSeContractATBRecord(
            ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction,
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID,
            int customerTVRID,
            string recordTextPatient, 
            string recordTextContract,
            int userID,
            int noOfATB, 
            decimal atbAmount, 
            int SeDentalCareContractMessageID, 
            int AbonnementID,
            decimal stbAmount)
        {
            try
            {
                // Sixteen values make the patient row. Dato is not among them, because the SQL
                // below sets it with GETDATE() on the server, unlike the claim methods, which use
                // the client clock.
                insertParams = new SqlParameter[16];
                insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
                insertParams[1] = new SqlParameter("@RID", businessLicenseID);
                insertParams[2] = new SqlParameter("@PID", customerID);
                insertParams[3] = new SqlParameter("@User_ID", userID);                
                insertParams[4] = new SqlParameter("@Kode", 32005);
                insertParams[5] = new SqlParameter("@Tekst", recordTextPatient);
                insertParams[6] = new SqlParameter("@Status", 'U');
                // Hon is the negated sum of both amounts. For example, atbAmount 300 and stbAmount
                // 50 give Hon -350, while RefHon keeps 300 and RefTB keeps 50.
                insertParams[7] = new SqlParameter("@Hon", ((atbAmount + stbAmount) * decimal.MinusOne));
                insertParams[8] = new SqlParameter("@TVR99", false);
                insertParams[9] = new SqlParameter("@Fakturert", false);
                insertParams[10] = new SqlParameter("@InsuranceSystem", 200807);
                insertParams[11] = new SqlParameter("@CodeY", noOfATB);
                insertParams[12] = new SqlParameter("@RefHon", atbAmount);
                // RefTBID holds the contract message ID and AID holds AbonnementID, so both rows
                // of this pair point back to the same contract and message.
                insertParams[13] = new SqlParameter("@RefTBID", SeDentalCareContractMessageID);
                insertParams[14] = new SqlParameter("@AID", AbonnementID);
                insertParams[15] = new SqlParameter("@RefTB", stbAmount);

                string sourceTable = "Journal";
                InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, Hon, TVR99, Fakturert, InsuranceSystem, CodeY, RefHon, RefTBID, AID, RefTB) \n";
                InsertString += "VALUES(@BID, @RID, @PID, @User_ID, GETDATE(), @Kode, @Tekst, @Status, @Hon, @TVR99, @Fakturert, @InsuranceSystem, @CodeY, @RefHon, @RefTBID, @AID, @RefTB)\n";
                InsertString += "\n";
                InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
                UpdateString = "";
                DeleteString = "";
                SourceTable = sourceTable;
                CmdType = CommandType.Text;

                // The second row is written only when this first save returns non-zero.
                int i = SaveData(ref sqlConn, ref sqlTransaction);

                if (i != 0)
                {
                    insertParams = new SqlParameter[16];
                    insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
                    insertParams[1] = new SqlParameter("@RID", businessLicenseID);
                    // The second row belongs to customerTVRID and uses recordTextContract. Apart
                    // from that and Hon, it matches the first row.
                    insertParams[2] = new SqlParameter("@PID", customerTVRID);
                    insertParams[3] = new SqlParameter("@User_ID", userID);                    
                    insertParams[4] = new SqlParameter("@Kode", 32005);
                    insertParams[5] = new SqlParameter("@Tekst", recordTextContract);
                    insertParams[6] = new SqlParameter("@Status", 'U');
                    // Hon is the positive sum, +350 in the example above, balancing the patient
                    // row.
                    insertParams[7] = new SqlParameter("@Hon", atbAmount + stbAmount);
                    insertParams[8] = new SqlParameter("@TVR99", false);
                    insertParams[9] = new SqlParameter("@Fakturert", false);
                    insertParams[10] = new SqlParameter("@InsuranceSystem", 200807);
                    insertParams[11] = new SqlParameter("@CodeY", noOfATB);
                    insertParams[12] = new SqlParameter("@RefHon", atbAmount);
                    insertParams[13] = new SqlParameter("@RefTBID", SeDentalCareContractMessageID);
                    insertParams[14] = new SqlParameter("@AID", AbonnementID);
                    insertParams[15] = new SqlParameter("@RefTB", stbAmount);

                    sourceTable = "Journal";
                    InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, Hon, TVR99, Fakturert, InsuranceSystem, CodeY, RefHon, RefTBID, AID, RefTB) \n";
                    InsertString += "VALUES(@BID, @RID, @PID, @User_ID, GETDATE(), @Kode, @Tekst, @Status, @Hon, @TVR99, @Fakturert, @InsuranceSystem, @CodeY, @RefHon, @RefTBID, @AID, @RefTB)\n";
                    InsertString += "\n";
                    InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
                    UpdateString = "";
                    DeleteString = "";
                    SourceTable = sourceTable;
                    CmdType = CommandType.Text;

                    // The result of the second save is not checked.
                    SaveData(ref sqlConn, ref sqlTransaction);
                }

            }
            catch (Exception)
            {
                throw;
            }
            // Returns true whenever no exception was thrown, including the case where the first
            // save returned 0 and the second row was not written.
            return true;
        }

        /// <summary>
        /// CreateSePreassessmentRecord
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="updatedDataSet"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="recordText"></param>
        /// <param name="userID"></param>
        /// <param name="seClaimMessageID"></param>
        /// <returns></returns>
        public int CreateSePreassessmentRecord(
            ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, 
            DataSet updatedDataSet, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID,             
            string recordText,
            int userID,
            int seClaimMessageID
            )
        {
            // Twelve values make the preassessment entry. Kode is fixed at 22301, Status 'U', and
            // Fakturert and TVR99 are false.
            insertParams = new SqlParameter[12];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@User_ID", userID);
            insertParams[4] = new SqlParameter("@Dato", DateTime.Now);
            insertParams[5] = new SqlParameter("@Kode", 22301);
            insertParams[6] = new SqlParameter("@Tekst", recordText);
            insertParams[7] = new SqlParameter("@Status", 'U');            
            // The claim message ID goes into RefTBID here, while CreateSeTVR2008Record stores it
            // in TVRID.
            insertParams[8] = new SqlParameter("@RefTBID", seClaimMessageID);            
            insertParams[9] = new SqlParameter("@TVR99", false);
            insertParams[10] = new SqlParameter("@Fakturert", false);
            insertParams[11] = new SqlParameter("@InsuranceSystem", 200807);

            string sourceTable = "Journal";
            InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, RefTBID, TVR99, Fakturert, InsuranceSystem) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @User_ID, @Dato, @Kode, @Tekst, @Status, @RefTBID, @TVR99, @Fakturert, @InsuranceSystem)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            
            UpdateString = "";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;

            // Returns SaveData's result so the caller can treat zero as nothing written.
            return SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// CreateInvoicePaymentDiffRecord
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="updatedDataSet"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="recordText"></param>
        /// <param name="userID"></param>
        /// <param name="amount"></param>
        /// <param name="invoiceID"></param>
        /// <returns></returns>
        public int CreateInvoicePaymentDiffRecord(
            ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction,  
            DataSet updatedDataSet, 
            int employeeLicenseID, 
            int businessLicenseID, 
            int customerID, 
            string recordText,
            int userID,
            decimal amount,
            int invoiceID)
        {
            // Fourteen values make the payment-difference entry, tied to an invoice through
            // FaktID, with Fakturert set to 1.
            insertParams = new SqlParameter[14];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@User_ID", userID);
            insertParams[4] = new SqlParameter("@Dato", DateTime.Now);
            insertParams[5] = new SqlParameter("@Kode", 24100);
            insertParams[6] = new SqlParameter("@Tekst", recordText);
            insertParams[7] = new SqlParameter("@Status", 'U');
            // Hon is sent as text. Any comma in the amount's string form becomes a dot, so the
            // server parses it as a decimal point. For example, 12,50 under a comma-decimal
            // culture is sent as "12.50", and -1234,5 as "-1234.5".
            insertParams[8] = new SqlParameter("@Hon", amount.ToString().Replace(",", "."));
            insertParams[9] = new SqlParameter("@TVR99", false);
            insertParams[10] = new SqlParameter("@Fakturert", 1);
            insertParams[11] = new SqlParameter("@FaktID", invoiceID);
            insertParams[12] = new SqlParameter("@InsuranceSystem", 200807);
            // Fordeling is fixed to 'P' for this kind of entry.
            insertParams[13] = new SqlParameter("@Fordeling", 'P');

            string sourceTable = "Journal";
            InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, Kode, Tekst, Status, Hon, TVR99, Fakturert, FaktID, InsuranceSystem, Fordeling) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @User_ID, @Dato, @Kode, @Tekst, @Status, @Hon, @TVR99, @Fakturert, @FaktID, @InsuranceSystem, @Fordeling)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            UpdateString = "";
            DeleteString = "";
            SourceTable = sourceTable;
            CmdType = CommandType.Text;
            
            // Returns SaveData's result, which the caller can check for zero.
            return SaveData(ref sqlConn, ref sqlTransaction);
        }

        /// <summary>
        /// SaveFile
        /// </summary>
        /// <param name="title"></param>
        /// <param name="type"></param>
        /// <param name="author"></param>
        /// <param name="created"></param>
        /// <param name="comments"></param>
        /// <param name="blob"></param>
        /// <returns></returns>
        public Guid SaveFile(
            string title, 
            string type, 
            string author, 
            DateTime created, 
            string comments, 
            byte[] blob)
        {
            // Hands the file data straight to FileManagement.SaveFile and returns the Guid it
            // produces. No inherited command fields are touched.
            return OPUS.BusinessLogic.Facade.FileManagement.SaveFile(title, type, author, created, comments, blob);
        }


        /// <summary>
        /// DeleteFile
        /// </summary>
        /// <param name="sqlConn"></param>
        /// <param name="sqlTransaction"></param>
        /// <param name="GUID"></param>
        /// <returns></returns>
        public bool DeleteFile(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, Guid GUID)
        {
            // The one delete parameter carries the file item's GUID value directly.
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@GUID", GUID);

            // At most the DentalRecordFileItem rows with this GUID are removed. The Journal table
            // is not changed by this text.
            DeleteString = @"DELETE FROM DentalRecordFileItem WHERE DentalRecordFileItemGUID = @GUID";
            UpdateString = ""; InsertString = ""; SourceTable = "Journal"; CmdType = CommandType.Text;

            // A zero result from SaveData gives false, and any other result gives true.
            if (SaveData(ref sqlConn, ref sqlTransaction) == 0)
                return false;

            return true;
        }

        /// <summary>
        /// InsertPatientLockedText
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="recordText"></param>
        /// <param name="userID"></param>
        /// <returns></returns>
		public int InsertPatientLockedText(  
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            string recordText,
            int userID
            )
		{
            // Ten parameters are built, and the INSERT below uses @BID, @RID, @PID, @User_ID,
            // @Dato, @BehDato, @Tekst, @Status and @Kode.
            insertParams = new SqlParameter[10];
            insertParams[0] = new SqlParameter("@BID", employeeLicenseID);
            insertParams[1] = new SqlParameter("@RID", businessLicenseID);
            insertParams[2] = new SqlParameter("@PID", customerID);
            insertParams[3] = new SqlParameter("@User_ID", userID);
            // Dato and BehDato each read the clock separately, so the two stored times can differ
            // by a small amount.
            insertParams[4] = new SqlParameter("@Dato", DateTime.Now);
            insertParams[5] = new SqlParameter("@BehDato", DateTime.Now);            
            insertParams[6] = new SqlParameter("@Tekst", recordText);
            insertParams[7] = new SqlParameter("@Status", "U");            
            insertParams[8] = new SqlParameter("@Fakturert", true);
            // Kode comes from DentalRecordCodes.AlertLockTekst. Changing that value changes which
            // entries count as this kind of text.
            insertParams[9] = new SqlParameter("@Kode", OPUS.Main.DentalRecordCodes.AlertLockTekst);

            InsertString = " INSERT INTO Journal (BID, RID, PID, [User_ID], Dato, BehDato, Kode, Tekst, Status) \n";
            InsertString += "VALUES(@BID, @RID, @PID, @User_ID, @Dato, @BehDato, @Kode, @Tekst, @Status)\n";
            InsertString += "\n";
            InsertString += " SELECT * FROM Journal WHERE ID = @@Identity\n";
            UpdateString = "";
            DeleteString = "";
            SourceTable = "Journal";
            CmdType = CommandType.Text;
            
            // The parameterless SaveData is used, so this insert does not take part in any
            // caller's transaction.
            return SaveData();
        }

        /// <summary>
        /// UpdateRecordSetRefPrice
        /// </summary>
        /// <param name="recordID"></param>
        /// <param name="fkHon"></param>
        /// <param name="fkHon2"></param>
        /// <param name="priceType"></param>
        public void UpdateRecordSetRefPrice(int recordID, decimal fkHon, decimal fkHon2, int priceType)
        {
            // Takst is set to the literal 'M' together with the two amounts and PriceType, for the
            // one row with this ID.
            string sql = @"UPDATE Journal SET FkHon=@FkHon, FkHon2=@FkHon2, PriceType=@PriceType, Takst='M' WHERE ID=@ID";

            // The names lack the @ prefix. SqlClient adds it when it sends the command, so they
            // still match @FkHon, @FkHon2, @PriceType and @ID in the SQL.
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("FkHon", fkHon),
                new SqlParameter("FkHon2", fkHon2),
                new SqlParameter("PriceType", priceType),
                new SqlParameter("ID", recordID)
            };

            // Like the archive methods, this runs through DatabaseFactory.ExecuteNonQuery and
            // leaves the inherited command fields unchanged.
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }
        #endregion
	}
}

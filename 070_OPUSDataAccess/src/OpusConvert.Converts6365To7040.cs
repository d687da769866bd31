/*
 * Database conversion steps that rewrite existing rows or schema in place. Each step is a public
 * parameterless method tagged with an OpusDB attribute carrying its own name and a step number.
 * The first ten steps open their own SqlConnection from LoginInfo.ConnectionString and run text
 * commands with no timeout inside one transaction. They commit at the end, and on any exception
 * they roll back and rethrow so the caller sees the failure. Later steps send each statement
 * separately through MSSQLDM.ExecuteSQL, outside any transaction opened here. Convert6375 reads
 * stored binary-serialized payment responses through the nested ResponseMessageBinder.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Data;
using System.Reflection;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;
using OPUS.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Main;
using OPUS.General;
using System.Xml.Xsl;
using OPUS.BusinessLogic;
// the responses stored at 1447 are the first schema's (TandenV1)
using GetMessageResponseType = OPUS.DataAccess.Dental.TandenV1.GetMessageResponseType;
using PaymentSpecificationResponseType = OPUS.DataAccess.Dental.TandenV1.PaymentSpecificationResponseType;

namespace OPUS.DataAccess
{
    partial class OpusConvert
    {
        /// <summary>
        /// Recomputes claim totals with three updates in one transaction. ClaimAmount becomes the
        /// sum of Price over the claim's treatment rows; that sum is NULL for a claim with no
        /// treatments, since SUM over no rows yields NULL. ClaimAmountResult is zeroed for claims
        /// whose FKResponse is anything but 1. OpusClaimAmountResult takes Hon from the matching
        /// Journal row.
        /// </summary>
        [OpusDB("Convert6365_ReOrgClaimAmountResults", 6365, OpusAppVer.Opus60, 1443, OPUS.Main.OpusBuild.General)]
        public void Convert6365_ReOrgClaimAmountResults()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {

                Cmd = new SqlCommand("UPDATE SeClaimMessage SET ClaimAmount = " +
                    "(SELECT SUM(Price) FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = SeClaimMessageID)", Connection, SqlTr);
                // A timeout of 0 lets the command run without a time limit; these updates have no
                // WHERE clause and touch every claim row.
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                // Claims with FKResponse 1 keep their ClaimAmountResult. The explicit null test is
                // needed because for a NULL FKResponse the test FKResponse <> 1 is unknown, not
                // true, and those rows would be skipped.
                Cmd = new SqlCommand("UPDATE SeClaimMessage SET ClaimAmountResult = 0 WHERE FKResponse <> 1 or FKResponse is null", Connection, SqlTr);
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                // ISNULL only covers a NULL Hon in a matching row. With no matching Journal row
                // the subquery yields NULL and the column becomes NULL. With more than one match
                // the statement fails, and the catch undoes all three updates.
                Cmd = new SqlCommand("UPDATE SeClaimMessage SET OpusClaimAmountResult = " +
                      "(SELECT ISNULL(Hon, 0) FROM Journal WHERE TVRID = SeClaimMessageID AND Kode = 32001 And InsuranceSystem = 200807" +
                      " AND Pid in(SELECT ActorID FROM MainActor WHERE ActorType = -32000))"
                      , Connection, SqlTr);

                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                // Committing only after all three statements means a failure in any of them leaves
                // none applied.
                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                // Rollback undoes every statement run so far on this transaction; the exception
                // then propagates to whoever runs the conversion.
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Finds handled responses of type 1 whose stored payment specification totals zero, and
        /// marks them unhandled again. Each row's blob is deserialized and the ids of zero-total
        /// rows are collected. The ids are joined into a comma list, and one UPDATE sets Handled =
        /// 0 for all of them inside a transaction.
        /// </summary>
        [OpusDB("Convert6375_Update0AmountPaymentResponse", 6375, OpusAppVer.Opus60, 1447, OPUS.Main.OpusBuild.General)]
        public void Convert6375_Update0AmountPaymentResponse()
        {
            // (1).ToString() yields "1", so only handled responses of type 1 are read.
            string SQL = "SELECT SeFKResponseMessageID, XMLMessage FROM SeFKResponseMessage WHERE Handled = 1 AND ResponseType = " + (1).ToString();
            string ErrorMessage = "";
            int ErrorNumber = 0;
            List<String> updateList = new List<string>();

            // The select runs through MSSQLDM outside the later transaction, and only table 0 of
            // the returned DataSet is read.
            DataSet dataSet = MSSQLDM.ExecuteSQLAdapter(SQL, ref ErrorNumber, ref ErrorMessage);
            MemoryStream memoryStream = null;


            for (int i = 0; i < dataSet.Tables[0].Rows.Count; i++)
            {
                XmlSerializer xmlSer = new XmlSerializer(typeof(GetMessageResponseType));
                // The blob is read with BinaryFormatter. The binder limits which types the stream
                // may name before any object is created.
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Binder = new ResponseMessageBinder();
                memoryStream = new MemoryStream((byte[])dataSet.Tables[0].Rows[i]["XMLMessage"]);
                // The casts require the deserialized root to be a GetMessageResponseType and its
                // Item a PaymentSpecificationResponseType. Anything else throws
                // InvalidCastException, which nothing here catches, so the method stops before any
                // update.
                PaymentSpecificationResponseType paymentSpecificationResponseType = (PaymentSpecificationResponseType)((GetMessageResponseType)formatter.Deserialize(memoryStream)).Item;
                memoryStream.Close();

                // totalamount is a string, and int.Parse accepts only integer text. A value of "0"
                // adds the row id, "150" does not, and text such as "0.00" or an empty value
                // throws FormatException, ending the method.
                if (int.Parse(paymentSpecificationResponseType.totalamount) == 0)
                    updateList.Add(dataSet.Tables[0].Rows[i]["SeFKResponseMessageID"].ToString()); 
            }

            // Builds the text for the IN clause. For ids 12, 40 and 7 the loop yields "12, 40, 7",
            // adding the separator only when something already precedes it.
            StringBuilder ids = new StringBuilder("");
            for (int i = 0; i < updateList.Count; i++)
            {
                if (ids.Length > 0)
                    ids.Append(", " + updateList[i]);
                else
                    ids.Append(updateList[i]);
            }

            // The update opens a separate connection after every blob has been read, so the read
            // and the update do not share a transaction.
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {

                // With no zero-total responses the id list is empty and no UPDATE is sent, because
                // "IN ()" is not valid SQL.
                if (ids.Length > 0)
                {
                    Cmd = new SqlCommand("UPDATE SeFKResponseMessage SET Handled = 0 WHERE SeFKResponseMessageID in(" + ids.ToString() + ")", Connection, SqlTr);
                    Cmd.CommandTimeout = 0;
                    Cmd.CommandType = CommandType.Text;
                    Cmd.ExecuteNonQuery();

                    SqlTr.Commit();
                }
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

        /// <summary>
        /// Restricts binary deserialization to types that resolve from their assembly-qualified
        /// name and live in the assembly defining GetMessageResponseType or in the core library
        /// holding System.Object. Even there, delegate types and anything in a namespace starting
        /// with System.Security are refused. A refused or unresolvable name throws
        /// SerializationException, which ends Convert6375_Update0AmountPaymentResponse.
        /// </summary>
        private sealed class ResponseMessageBinder : System.Runtime.Serialization.SerializationBinder
        {
            public override Type BindToType(string assemblyName, string typeName)
            {
                // Type.GetType returns null when the name cannot be found, so unknown names fall
                // through the checks to the exception below.
                Type type = Type.GetType(typeName + ", " + assemblyName);
                if (type != null
                    && (type.Assembly == typeof(GetMessageResponseType).Assembly || type.Assembly == typeof(object).Assembly)
                    && !typeof(Delegate).IsAssignableFrom(type)
                    && (type.Namespace == null || !type.Namespace.StartsWith("System.Security")))
                    return type;
                // Any name failing one of the checks ends here, and the whole deserialization call
                // fails with this exception.
                throw new System.Runtime.Serialization.SerializationException("Type not allowed: " + typeName);
            }
        }


        /// <summary>
        /// Stamps one fixed InsuranceList_GUID on journal rows of insurance system 200807 that have
        /// a takstid and a dato before the literal cutoff. Rows that already carry a GUID are
        /// excluded, so a second run finds nothing new to change.
        /// </summary>
        [OpusDB("Convert6380_InsuranceList_GUID", 6380, OpusAppVer.Opus60, 1454, OPUS.Main.OpusBuild.General)]
        public void Convert6380_InsuranceList_GUID()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {
                Cmd = new SqlCommand("Update journal set InsuranceList_GUID = 'D1B3AC0A-037A-4986-9D22-C435DF6DDAD8" +
                    "'where insurancesystem = '200807' and not takstid is null and dato < '2008-11-10' " +
                    "and InsuranceList_GUID is null", Connection, SqlTr);

                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Copies Code3 from PasientTableOld into CustomerActor.ExternalXRayID wherever the
        /// customer's ActorID equals the old row's id. Customers with no old row, or whose old
        /// Code3 is NULL, keep their current value.
        /// </summary>
        [OpusDB("Convert6390_SetXRayReference", 6390, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6390_SetXRayReference()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {
                sqlBuilder.Append("UPDATE CustomerActor SET ExternalXRayID = PTO.Code3 ");
                sqlBuilder.Append("FROM PasientTableOld AS PTO ");
                sqlBuilder.Append("WHERE CustomerActor.ActorID = PTO.id AND (PTO.Code3 IS NOT NULL)");

                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);
                
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

        /// <summary>
        /// Sets each claim's LastTreatmentDate to the latest TreatmentDate among its treatment rows
        /// by taking TOP 1 in descending order. There is no WHERE clause, so every claim is
        /// rewritten, and a claim with no treatments gets NULL.
        /// </summary>
        [OpusDB("Convert6500_SetLastTreatmentdate", 6500, OpusAppVer.Opus62, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6500_SetLastTreatmentdate()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {
                sqlBuilder.Append("UPDATE SeClaimMessage SET LastTreatmentDate = ");
                sqlBuilder.Append("(SELECT TOP 1 TreatmentDate FROM SeClaimMessageTreatments WHERE SeClaimMessage_ID = SeClaimMessage.SeClaimmessageID ");
                sqlBuilder.Append("ORDER BY TreatmentDate DESC) ");

                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);

                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

        /// <summary>
        /// Turns ValidationResult and SubmitResult on treatment rows from bit flags into
        /// two-character codes. The bits are parked in temporary columns, the originals are retyped
        /// to VarChar(2) and cleared, and then refilled with 'A' or 'D'. Finally the temporary
        /// columns are dropped. Every step shares one command and one transaction.
        /// </summary>
        [OpusDB("Convert6510_CreateValidationSubmitResult", 6510, OpusAppVer.Opus62, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6510_CreateValidationSubmitResult()
        {
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            // One command object is reused and carries the transaction for every batch; only its
            // CommandText changes between them.
            SqlCommand Cmd = new SqlCommand("", Connection, SqlTr);

            Cmd.CommandTimeout = 0;
            Cmd.CommandType = CommandType.Text;

            try {

                // The column additions go out as their own batch, so the new columns exist when
                // the next batch naming them is compiled. Merging them into the following UPDATE
                // would fail on the unknown column names.
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments ADD TempValidationResult bit ");
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments ADD TempSubmitResult bit ");
                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                // Remove(0, Length) empties the builder, so each batch holds only its own
                // statements.
                sqlBuilder.Remove(0, sqlBuilder.Length);
                sqlBuilder.Append("UPDATE SeClaimMessageTreatments SET TempValidationResult = ValidationResult, TempSubmitResult = SubmitResult ");
                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                sqlBuilder.Remove(0, sqlBuilder.Length);
                // Retyping turns the existing bits into the strings '0' and '1'. The next batch
                // clears them before refilling, so those strings never remain.
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments ALTER COLUMN ValidationResult VarChar(2) ");
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments ALTER COLUMN SubmitResult VarChar(2) ");
                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                sqlBuilder.Remove(0, sqlBuilder.Length);
                sqlBuilder.Append("UPDATE SeClaimMessageTreatments SET ValidationResult = null, SubmitResult = null ");

                //Refresh validation results
                sqlBuilder.Append("UPDATE SeClaimMessageTreatments SET SeClaimMessageTreatments.ValidationResult = ");
                // CASE maps 1 to 'A', while 0 and NULL both fall to ELSE and become 'D'. A flag
                // that was never set therefore reads 'D' once its claim qualifies.
                sqlBuilder.Append("CASE TempValidationResult ");
                sqlBuilder.Append("WHEN 1 THEN 'A' ");
                sqlBuilder.Append("ELSE 'D' ");
                sqlBuilder.Append("END ");
                sqlBuilder.Append("FROM SeClaimMessage, SeClaimMessageTreatments ");
                // Validation codes are refilled only for treatments of claims with a
                // ValidatedDate; treatments of other claims stay NULL after the clearing above.
                sqlBuilder.Append("WHERE SeClaimMessage.SeClaimMessageID = SeClaimMessageTreatments.SeClaimMessage_ID and SeClaimMessage.ValidatedDate is not null ");

                //Refresh submit results
                sqlBuilder.Append("UPDATE SeClaimMessageTreatments SET SeClaimMessageTreatments.SubmitResult = ");
                sqlBuilder.Append("CASE TempSubmitResult ");
                sqlBuilder.Append("WHEN 1 THEN 'A' ");
                sqlBuilder.Append("ELSE 'D' ");
                sqlBuilder.Append("END ");
                sqlBuilder.Append("FROM SeClaimMessage, SeClaimMessageTreatments ");
                sqlBuilder.Append("WHERE SeClaimMessage.SeClaimMessageID = SeClaimMessageTreatments.SeClaimMessage_ID and SeClaimMessage.SubmittedDate is not null ");
                // Submit codes need a submitted claim with a response date and FKResponse above 0.
                // A NULL FKResponse fails the comparison, so those rows keep SubmitResult NULL.
                sqlBuilder.Append("AND SeClaimMessage.FKResponseDate is not null AND SeClaimMessage.FKResponse > 0 ");

                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                sqlBuilder.Remove(0, sqlBuilder.Length);
                // The temporary columns are dropped only after the refill batch has read them;
                // dropping them any earlier would make the refill fail.
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments DROP COLUMN TempValidationResult ");
                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                sqlBuilder.Remove(0, sqlBuilder.Length);
                sqlBuilder.Append("ALTER TABLE SeClaimMessageTreatments DROP COLUMN TempSubmitResult ");
                Cmd.CommandText = sqlBuilder.ToString();
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Deletes every WorkPeriod whose PeriodStart falls on one of a fixed list of calendar
        /// days. Each day is matched by a BETWEEN running from midnight to 23:59:59, and the days
        /// are ORed together in one DELETE inside the transaction.
        /// </summary>
        [OpusDB("Convert6391_RemoveWorkPeriodsOnHolidays", 6391, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6391_RemoveWorkPeriodsOnHolidays()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {
                // The opening parenthesis here is closed by the final entry's extra bracket. A new
                // day must go before that entry, or carry the closing bracket itself.
                sqlBuilder.Append("DELETE FROM WorkPeriod WHERE (");
                sqlBuilder.Append("(PeriodStart BETWEEN '2009-05-01 00:00:00' AND '2009-05-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2009-05-21 00:00:00' AND '2009-05-21 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2009-05-17 00:00:00' AND '2009-05-17 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2009-06-01 00:00:00' AND '2009-06-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2009-12-25 00:00:00' AND '2009-12-25 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2009-12-26 00:00:00' AND '2009-12-26 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-01-01 00:00:00' AND '2010-01-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-04-01 00:00:00' AND '2010-04-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-04-02 00:00:00' AND '2010-04-02 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-04-04 00:00:00' AND '2010-04-04 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-04-05 00:00:00' AND '2010-04-05 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-05-01 00:00:00' AND '2010-05-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-05-13 00:00:00' AND '2010-05-13 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-05-17 00:00:00' AND '2010-05-17 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-05-24 00:00:00' AND '2010-05-24 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-12-25 00:00:00' AND '2010-12-25 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2010-12-26 00:00:00' AND '2010-12-26 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-01-01 00:00:00' AND '2011-01-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-04-21 00:00:00' AND '2011-04-21 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-04-22 00:00:00' AND '2011-04-22 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-04-24 00:00:00' AND '2011-04-24 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-04-25 00:00:00' AND '2011-04-25 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-05-01 00:00:00' AND '2011-05-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-06-02 00:00:00' AND '2011-06-02 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-05-17 00:00:00' AND '2011-05-17 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-06-13 00:00:00' AND '2011-06-13 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-12-25 00:00:00' AND '2011-12-25 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2011-12-26 00:00:00' AND '2011-12-26 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-01-01 00:00:00' AND '2012-01-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-04-05 00:00:00' AND '2012-04-05 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-04-06 00:00:00' AND '2012-04-06 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-04-08 00:00:00' AND '2012-04-08 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-04-09 00:00:00' AND '2012-04-09 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-05-01 00:00:00' AND '2012-05-01 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-05-17 00:00:00' AND '2012-05-17 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-05-17 00:00:00' AND '2012-05-17 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-05-28 00:00:00' AND '2012-05-28 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-12-25 00:00:00' AND '2012-12-25 23:59:59')");
                sqlBuilder.Append(" OR (PeriodStart BETWEEN '2012-12-26 00:00:00' AND '2012-12-26 23:59:59'))");


                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);

                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Sets bookings with Status 4 back to Status 1 when their category GUID is in the listed
        /// set and no Status 1 booking refers to them through OriginalBookingID.
        /// </summary>
        [OpusDB("Convert6511_FixMovedPreblocks", 6511, OpusAppVer.Opus62, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6511_FixMovedPreblocks()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();
            try
            {
                // The IS NOT NULL filter in the subquery matters: a single NULL in a NOT IN list
                // makes the test unknown for every row, and no booking would be updated.
                Cmd = new SqlCommand("UPDATE Booking SET Status = 1\n" +
                    "WHERE Status = 4 AND NOT BookingID IN (SELECT OriginalBookingID FROM Booking WHERE STATUS = 1 AND OriginalBookingID IS NOT NULL) AND BookingCategory_GUID IN (\n" +
                    "'D8F1E875-6683-4A2A-A81E-53420E82672A',\n" +
                    "'AFD78107-28E5-4FCD-B632-364B0F028C05',\n" +
                    "'974FCAD6-815A-458F-952E-75CDC89294EB',\n" +
                    "'74C35B03-8828-405F-AB0D-201839E7F8A9',\n" +
                    "'A3AE6668-357B-4CFD-BBAD-D92DAD79A63E',\n" +
                    "'E8F24E7A-7232-4A54-84BF-BE11EBCC30DD',\n" +
                    "'0C5D7D5D-BCE3-4C31-A585-99C126253C87',\n" +
                    "'1B781F25-5212-485D-AF0F-4158DF14E2A0',\n" +
                    "'AFC6E6EB-EAF6-4216-9C90-1BBE658B69DB',\n" +
                    "'B7BBBD9E-E6D0-4B82-9EED-BF934D9762AA',\n" +
                    "'6C53782A-2EDD-4625-9846-F8E9D07A6395',\n" +
                    "'CBBAA91D-74AA-4CD0-9EDF-A0DF1C3670B6',\n" +
                    "'9012F142-2C56-49DB-9521-8B43A597C9C8')\n",
                    Connection, SqlTr);

                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();

                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Ensures the current database has a FILESTREAM file. When none is listed in
        /// sys.database_files, it sets the server's filestream access level to 2 and adds a
        /// FILESTREAM filegroup named after the database. It then adds a file to that filegroup,
        /// placed using the folder of the data file. If a FILESTREAM file already exists nothing
        /// runs, so rerunning the step changes nothing.
        /// </summary>
        [OpusDB("Convert7000_ConvertTo70", 7000, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7000_ConvertTo70()
        {
            int ErrorNumber = 0;
            string ErrorMessage = "";
            string DbName = MSSQLDM.LoginInfo.DatabaseName;
            // Doubling ']' lets the name sit inside square brackets; a database named a]b becomes
            // [a]]b].
            string QuotedDbName = (DbName ?? "").Replace("]", "]]");
            // A null result from the scalar query is taken to mean no FILESTREAM file exists yet.
            if (MSSQLDM.ExecuteSQLScalar("Use [" + QuotedDbName + "]; SELECT 1 FROM sys.database_files WHERE type_desc = 'FILESTREAM' ", ref ErrorNumber, ref ErrorMessage) == null)
            {
                // sp_configure changes a server-wide setting, and RECONFIGURE applies it before
                // the filegroup is added.
                MSSQLDM.ExecuteSQL("EXEC sys.sp_configure N'filestream access level', N'2';RECONFIGURE");
                MSSQLDM.ExecuteSQL(String.Format("USE Master; ALTER DATABASE [{0}] ADD FILEGROUP [{0}_FileStreamGroup] CONTAINS FILESTREAM; USE [{0}];", QuotedDbName));

                // type = 0 selects row data files; the scalar call supplies the first returned
                // physical_name.
                string dbpath = MSSQLDM.ExecuteSQLScalar("SELECT physical_name FROM sys.database_files WHERE type = 0", ref ErrorNumber, ref ErrorMessage).ToString();
                dbpath = dbpath.Substring(0, dbpath.LastIndexOf('\\'));
                // Single quotes are doubled in the logical name and the path because both sit
                // inside string literals, while the bracketed name uses the ]-escaped form.
                MSSQLDM.ExecuteSQL(String.Format("ALTER DATABASE [{0}] ADD FILE (NAME = '{1}_FS_GROUP', FILENAME = '{2}{1}') TO FILEGROUP  [{0}_FileStreamGroup]", QuotedDbName, (DbName ?? "").Replace("'", "''"), dbpath.Replace("'", "''")));
            }
        }


  
        /// <summary>
        /// Rewrites every communication template in three updates inside one transaction.
        /// TemplateContent is copied into TemplateContentXML, TemplateType is copied into
        /// TemplateFormat, and then TemplateType is set to 1 everywhere.
        /// </summary>
        [OpusDB("ConvertCommunicationTemplateToXMLEtc", 7010, OpusAppVer.Opus70, 1724, OPUS.Main.OpusBuild.General)]
        public void ConvertCommunicationTemplateToXMLEtc()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();

            try
            {
                sqlBuilder.Append("update CommunicationTemplate set ");
                sqlBuilder.Append("CommunicationTemplate.TemplateContentXML = CommunicationTemplate.TemplateContent ");
                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();
                
                sqlBuilder = new StringBuilder();
                sqlBuilder.Append("update CommunicationTemplate set ");
                // This copy must run before TemplateType is overwritten below, or the old type
                // values would be lost.
                sqlBuilder.Append("CommunicationTemplate.TemplateFormat = CommunicationTemplate.TemplateType");
                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();
                
                sqlBuilder = new StringBuilder();
                sqlBuilder.Append("update CommunicationTemplate set ");
                sqlBuilder.Append("CommunicationTemplate.TemplateType = 1");
                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();
                
                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }

  
        /// <summary>
        /// Copies CommunicationContent into CommunicationContentXML for every
        /// DentalRecordCommunicationItem row with one update inside a transaction.
        /// </summary>
        [OpusDB("ConvertDentalRecordCommunicationItemToXML", 7011, OpusAppVer.Opus70, 1724, OPUS.Main.OpusBuild.General)] // 7011: the next free number (7010 is ConvertCommunicationTemplateToXMLEtc's)
        public void ConvertDentalRecordCommunicationItemToXML()
        {
            SqlCommand Cmd;
            SqlTransaction SqlTr;
            StringBuilder sqlBuilder = new StringBuilder();

            SqlConnection Connection = new SqlConnection(LoginInfo.ConnectionString);
            Connection.Open();

            SqlTr = Connection.BeginTransaction();

            try
            {
                sqlBuilder.Append("update DentalRecordCommunicationItem set ");
                sqlBuilder.Append("CommunicationContentXML = CommunicationContent ");

                Cmd = new SqlCommand(sqlBuilder.ToString(), Connection, SqlTr);
                Cmd.CommandTimeout = 0;
                Cmd.CommandType = CommandType.Text;
                Cmd.ExecuteNonQuery();
                SqlTr.Commit();
            }
            catch (Exception exc)
            {
                SqlTr.Rollback();
                throw exc;
            }
        }


  
        [OpusDB("ConvertDentalRecordCommunicationItemTags", 7020, OpusAppVer.Opus70, 1712, OPUS.Main.OpusBuild.General)]
        public void ConvertDentalRecordCommunicationItemTags()
        {
        }

  
        /// <summary>
        /// Builds teacher and student actors from WorkerTableOld rows chosen by group id, then
        /// marks their employee rows. Workers in group 188777 that already have an EmployeeActor
        /// become TeacherActor rows with EmployeeType 9. Workers in three other groups become
        /// StudentActor rows, with Kull as Class and EmployeeType 8. Each statement runs on its
        /// own, so earlier ones stay applied if a later one fails.
        /// </summary>
        [OpusDB("Convert7030StudentTeacher", 7030, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7030StudentTeacher()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            // The IN filter limits new TeacherActor rows to workers that already have an
            // EmployeeActor; the student insert below has no such filter.
            sql = "INSERT INTO TeacherActor (ActorID) SELECT IDArkiv FROM WorkerTableOld WHERE GID = 188777 AND IDARKIV  IN (Select ActorID from EmployeeActor)";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            // The target EmployeeActor is the joined instance, so only employees reached from a
            // TeacherActor row change. This must follow the insert above. Because of the right
            // outer join, a teacher with no WorkerTableOld row gets WorkerGroup_ID NULL.
            sql = "UPDATE EmployeeActor SET EmployeeType = 9, WorkerGroup_ID = GID FROM WorkerTableOld RIGHT OUTER JOIN TeacherActor ON WorkerTableOld.IDArkiv = TeacherActor.ActorID LEFT OUTER JOIN EmployeeActor ON TeacherActor.ActorID = EmployeeActor.ActorID";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "INSERT INTO StudentActor (ActorID, Class) SELECT IDArkiv, Kull FROM WorkerTableOld WHERE GID IN (585265,626238,738264)";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            // Same pattern for students: it reaches only actors inserted into StudentActor above
            // and takes WorkerGroup_ID from the worker's GID.
            sql = "UPDATE EmployeeActor SET EmployeeType = 8, WorkerGroup_ID = GID FROM WorkerTableOld RIGHT OUTER JOIN StudentActor ON WorkerTableOld.IDArkiv = StudentActor.ActorID LEFT OUTER JOIN EmployeeActor ON StudentActor.ActorID = EmployeeActor.ActorID";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

        }

  
        /// <summary>
        /// Clears RegQuitted and sets ActiveLicense to 1 on every EmployeeActor row; neither
        /// statement has a filter.
        /// </summary>
        [OpusDB("Convert7032UNIEmployees", 7032, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7032UNIEmployees()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            sql = "UPDATE EmployeeActor SET RegQuitted = null ";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "UPDATE EmployeeActor SET ActiveLicense = 1 ";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);
        }

  
        /// <summary>
        /// Sets MainActor.Active from WorkerTableOld.Aktiv for each actor whose ActorID matches an
        /// IDArkiv; the inner join leaves actors with no old worker row untouched.
        /// </summary>
        [OpusDB("Convert7033UpdateMainActorActive", 7033, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7033UpdateMainActorActive()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            sql = "Update MainActor SET Active = Aktiv FROM WorkerTableOld INNER JOIN MainActor ON MainActor.ActorID = WorkerTableOld.IDArkiv";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);
        }

  
        /// <summary>
        /// Copies FraRid, TilRID and NesteRID from the Klinik row with KlinikID 626238 into
        /// BIDStart, BIDEnd and NesteBID of the worker group with WGID 738264. If either row is
        /// missing, the join is empty and nothing is updated.
        /// </summary>
        [OpusDB("Convert7034UpdateWorkerGroup", 7034, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7034UpdateWorkerGroup()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            sql = "Update WorkerGroup Set BIDStart = FraRid, BIDEnd = TilRID, NesteBID = NesteRID from WorkerGroup,Klinik WHERE Klinik.KlinikID = 626238 AND WGID = 738264";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);
        }

  
        /// <summary>
        /// Turns the business actors with BusinessLicenseID 626238 into enterprise actors. It
        /// inserts their ids into EnterpriseActor, sets their MainActor type to -12, and points
        /// every BusinessActor at Enterprise_ID 1. It then deletes the RegSetting, Recall and
        /// lnkEmployeeBusiness rows of Business_ID 1, and finally the BusinessActor rows with that
        /// license id.
        /// </summary>
        [OpusDB("Convert7036ConnectMainActorToBusinessActor", 7036, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7036ConnectMainActorToBusinessActor()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            // The first two statements look the actors up through BusinessActor, so the delete of
            // those rows has to stay last.
            sql = "Insert INTO EnterpriseActor (ActorID) SELECT ActorID FROM BusinessActor WHERE BusinessLicenseID = 626238";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "UPDATE MainActor SET ActorType = -12 WHERE MainActor.ActorID IN (SELECT ActorID FROM BusinessActor WHERE BusinessLicenseID = 626238)";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            // This update has no WHERE clause, so every remaining business gets Enterprise_ID 1.
            sql = "UPDATE BusinessActor SET Enterprise_ID = 1";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "DELETE FROM RegSetting WHERE Business_ID = 1";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "DELETE FROM Recall WHERE Business_ID = 1";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "DELETE FROM lnkEmployeeBusiness WHERE Business_ID = 1";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);

            sql = "DELETE FROM BusinessActor WHERE BusinessLicenseID = 626238";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);
        }

  
        /// <summary>
        /// Links employees to businesses in bulk. It fetches the active employee ids and the
        /// business ids as two DataSets and merges the business tables into the employee DataSet.
        /// The combined set goes to ConnectStudentTeacherToBusiness on a BusinessModifier given
        /// this class's LoginInfo.
        /// </summary>
        [OpusDB("Convert7038ConnectAllEmployeeToAllBusiness", 7038, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7038ConnectAllEmployeeToAllBusiness()
        {
            DataSet employeeIDList = new EmployeeFetcher().GetActiveEmployeeIDList();
            DataSet businessIDList = new BusinessFetcher().GetBusinessIDList();

            // DataSet.Merge adds the business DataSet's tables to the employee DataSet, and rows
            // go into an existing table when the table names match.
            employeeIDList.Merge(businessIDList);

            new BusinessModifier() { LoginInfo = LoginInfo }.ConnectStudentTeacherToBusiness(employeeIDList);
        }

  
        /// <summary>
        /// Sets EmployeeNo to the employee's own EmployeeLicenseID wherever that license id equals
        /// a WorkerTableOld ID; other employees keep their current EmployeeNo.
        /// </summary>
        [OpusDB("Convert7040UpdateEmployeeActorWithEmployeeNo", 7040, OpusAppVer.Opus70, 0, OPUS.Main.OpusBuild.General)]
        public void Convert7040UpdateEmployeeActorWithEmployeeNo()
        {
            string sql = "";
            int errorNumber = 0;
            string errorMessage = "";

            sql = "UPDATE EmployeeActor SET EmployeeNo = EmployeeLicenseID FROM EmployeeActor, WorkerTableOld WHERE EmployeeActor.EmployeeLicenseID = WorkerTableOld.ID";
            MSSQLDM.ExecuteSQL(sql, ref errorNumber, ref errorMessage, 0);
        }

  
    }
}

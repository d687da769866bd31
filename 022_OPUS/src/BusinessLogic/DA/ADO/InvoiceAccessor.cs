/*
 * Reads and writes invoice rows in Betaling, their exported copies in ExportedInvoices and the
 * batch headers in ExportedInvoiceBatch, along with Journal, Settlement and business settings
 * rows. Every method builds SQL text, often with a SqlParameter list, and hands it to
 * DatabaseFactory. The export path starts with the status queries, which pick invoice IDs.
 * CreateInvoiceBatch then stores a header and a snapshot row per invoice, and UndoExportBatch or
 * DeleteExportBatch can reverse that later. Invoicing runs CreateInvoiceRow, StalsaNixRowsInvoiced
 * and CreateInvoiceJournalRow inside a transaction the caller supplies, reading the DataTable from
 * GetBusinessSettings. CreateInvoiceBatch, GetInvoiceExportCounter and UndoExportBatch open their
 * own transaction, roll it back on any exception and rethrow.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Runtime;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Enums;
using System.Text;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA.ADO
{
    /// <summary>
    /// Declares no fields, so calls share nothing except through the database. Each method runs its
    /// statements one after another, and the only grouping is the transaction that a method opens
    /// or is given.
    /// </summary>
    internal class InvoiceAccessor
    {

        /// <summary>
        /// Returns the snapshot rows stored for one batch, adding NoX and PL from the live Betaling
        /// row and names from MainActor. The Betaling join is INNER, so a snapshot whose invoice
        /// row is gone is not returned. The MainActor join is LEFT, so a missing actor gives null
        /// names and AddressProtection but keeps the row.
        /// </summary>
        internal List<InvoiceExported> GetOpusInvoicesByBatch(Guid batchGuid)
        {
            // String.Format puts the column name CustomerSSN into {0} and the Guid into {1}. The
            // Guid appears in its default hyphenated text form inside quotes. The name CASE works
            // like this: for ActorType 1, first and last name come from FirstName and LastName.
            // For any other type, CompanyName becomes the first name, and the last name is
            // FirstName and LastName joined by a space, with ISNULL turning a missing part into
            // ''. Example: FirstName null and LastName "Berg" give " Berg".
            string sql = String.Format("SELECT ExportedInvoicesGUID , \n" +
                                         "       ExportedInvoiceBatch_GUID , \n" +
                                         "       Betaling_ID , \n" +
                                         "       BusinessActor_ID , \n" +
                                         "       InvoiceNumber , \n" +
                                         "       InvoiceOCR , \n" +
                                         "       InvoiceOCR , \n" +
                                         "       InvoiceDate , \n" +
                                         "       InvoiceOrgAmount , \n" +
                                         "       InvoiceRemainingAmount , \n" +
                                         "       InvoiceDueDate , \n" +
                                         "       InvoicePayedDate , \n" +
                                         "       InvoiceReminderDate , \n" +
                                         "       ExportedDate AS SentDate , \n" +
                                         "       Sender , \n" +
                                         "       CostCenter , \n" +
                                         "       BusinessOCR , \n" +
                                         "       {0} , \n" +
                                         "       CASE Cust.ActorType\n" +
                                         "       WHEN 1 THEN Cust.FirstName\n" +
                                         "           ELSE Cust.CompanyName\n" +
                                         "       END AS CustomerFirstName , \n" +
                                         "       CASE Cust.ActorType\n" +
                                         "       WHEN 1 THEN Cust.LastName\n" +
                                         "           ELSE ISNULL( Cust.FirstName , '' ) + ' ' + ISNULL( Cust.LastName , '' )\n" +
                                         "       END AS CustomerlastName , \n" +
                                         "       CustomerPersonalNumber , \n" +
                                         "       CustomerAddress , \n" +
                                         "       CustomerAddress2 , \n" +
                                         "       CustomerPostalCode , \n" +
                                         "       CustomerCity , \n" +
                                         "       CustomerPhoneHome , \n" +
                                         "       CustomerFax , \n" +
                                         "       Cust.AddressProtection, \n" +
                                         "       OrgNo , \n" +
                                         "       GuardianSSN , \n" +
                                         "       GuardianFirstName , \n" +
                                         "       GuardianLastName , \n" +
                                         "       GuardianAddress , \n" +
                                         "       GuardianAddress2 , \n" +
                                         "       GuardianPostalCode , \n" +
                                         "       GuardianCity , \n" +
                                         "       GuardianPhoneHome , \n" +
                                         "       StatusBeforeExport , \n" +
                                         "       PID AS CustomerActor_ID , \n" +
                                         "       Betaling.NoX , \n" +
                                         "       Betaling.PL\n" +
                                         "FROM ExportedInvoices INNER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID\n" +
                                         "                      LEFT OUTER JOIN MainActor AS Cust ON Cust.ActorID = PID\n" +
                                         "WHERE ExportedInvoiceBatch_GUID = '{1}';", "CustomerSSN", batchGuid);

            // ToInvoiceExported turns the first result table into the entity list.
            return DatabaseFactory.ExecuteDataSet(sql).ToInvoiceExported();
        }

        /// <summary>
        /// Returns the export file type and path for one actor, with the id passed as a parameter.
        /// The table is empty when the actor has no settings row.
        /// </summary>
        internal DataSet GetEconomySettingActor(int actorId)
        {
            const string sql = @"SELECT ExportFileType, ExportFilePath FROM EconomySettingActor WHERE ActorID = @ActorID";
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", actorId));
            return DatabaseFactory.ExecuteDataSet(sql, null, parameters);
        }

        /// <summary>
        /// Returns IDs of invoices whose next reminder time NestePurring has passed, that are not
        /// deleted (Slettet = 0), still have RestBel above zero, sit at exactly the given
        /// PurreStatus and belong to one of the given RID values.
        /// </summary>
        internal List<int> GetInvoicesByStatus(List<int> blids, InvoiceStatusEnum statusSetting)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT ID FROM Betaling WHERE ");
            sb_sql.Append("GETDATE() > NestePurring AND Betaling.Slettet = 0 AND Betaling.RestBel > 0 AND PurreStatus = ");
            // The enum is written as its integer value, so the SQL compares numbers. For example,
            // status 2 adds "PurreStatus = 2".
            sb_sql.Append((int)statusSetting);
            sb_sql.Append(" AND RID IN( ");
            sb_sql.Append(blids.ToStringArray());
            sb_sql.Append(" )");

            // Field<int> reads each ID. The result is an empty list when nothing matches.
            return (DatabaseFactory.ExecuteDataSet(sb_sql.ToString()).Tables[0].AsEnumerable().Select(row => row.Field<int>("ID"))).ToList<int>();
        }
        
        /// <summary>
        /// Applies the same filter as GetInvoicesByStatus, with NestePurring &lt; GETDATE() written
        /// the other way round. Instead of IDs it returns customer columns and two flags. The INNER
        /// JOIN to Customer leaves out invoices whose PID has no Customer row.
        /// </summary>
        internal DataSet GetInvoiceRowsByStatus(List<int> blids, InvoiceStatusEnum statusSetting)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT Betaling.ID, Customer.CustomerNo, Customer.DisplayedName, ");
            sb_sql.Append("Customer.ActorType, Customer.OrgNo, ");
            // HasAddress is 0 only when Address1, Address2 and PostalCode are all null or empty.
            // For example, a customer with only a postal code gets 1.
            sb_sql.Append("CAST(CASE WHEN ((ISNULL(Customer.Address1, '') = '' AND ISNULL(Customer.Address2, '') = '' AND ISNULL(Customer.PostalCode, '') = '')) THEN 0 ELSE 1 END AS bit) AS HasAddress, ");
            // HasFullySpecifiedPersonalNumber is 1 only when both PersonalNo and BirthDate are
            // present and not empty. Either one missing gives 0.
            sb_sql.Append("CAST(CASE WHEN (ISNULL(Customer.PersonalNo, '') = '') OR (ISNULL(Customer.BirthDate, '') = '') THEN 0 ELSE 1 END AS BIT) AS HasFullySpecifiedPersonalNumber ");
            sb_sql.Append("FROM Betaling INNER JOIN Customer ON Betaling.PID = Customer.ActorID WHERE Betaling.NestePurring < GETDATE() AND Betaling.Slettet = 0 AND Betaling.RestBel > 0 AND Betaling.PurreStatus = ");
            sb_sql.Append((int)statusSetting);
            sb_sql.Append(" AND Betaling.RID IN( ");
            sb_sql.Append(blids.ToStringArray());
            sb_sql.Append(" )");

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString());
        }

        /// <summary>
        /// Returns the same customer columns plus RID, PID, PurreStatus and Bel for an explicit
        /// list of invoice IDs. It applies no status, due-date or deleted filter, so callers get
        /// the rows exactly as they were asked for.
        /// </summary>
        internal DataSet GetInvoiceRowsOnInvoiceIDs(List<int> invoiceIDs)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT Betaling.ID, Betaling.RID, Betaling.PID, Betaling.PurreStatus, Betaling.Bel, Customer.CustomerNo, Customer.DisplayedName, ");
            sb_sql.Append("Customer.ActorType, Customer.OrgNo, ");
            sb_sql.Append("CAST(CASE WHEN ((ISNULL(Customer.Address1, '') = '' AND ISNULL(Customer.Address2, '') = '' AND ISNULL(Customer.PostalCode, '') = '')) THEN 0 ELSE 1 END AS bit) AS HasAddress, ");
            sb_sql.Append("CAST(CASE WHEN (ISNULL(Customer.PersonalNo, '') = '') OR (ISNULL(Customer.BirthDate, '') = '') THEN 0 ELSE 1 END AS BIT) AS HasFullySpecifiedPersonalNumber ");
            sb_sql.Append("FROM Betaling INNER JOIN Customer ON Betaling.PID = Customer.ActorID WHERE ");
            sb_sql.Append("Betaling.ID IN( ");
            sb_sql.Append(invoiceIDs.ToStringArray());
            sb_sql.Append(" )");

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString());
        }

        /// <summary>
        /// Finds the batch that holds a given invoice number for a business. The result is
        /// Guid.Empty when no snapshot row matches.
        /// </summary>
        internal Guid GetInvoiceBatchGuidByInvoiceNumber(int invoiceNumber, int businessId)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.AppendLine("SELECT ExportedInvoiceBatch_GUID FROM ExportedInvoices ");
            sb_sql.AppendLine("WHERE InvoiceNumber = @InvoiceNumber AND BusinessActor_ID = @BusinessID ");

            var parameters = new List<SqlParameter>
           {
               new SqlParameter("@InvoiceNumber", invoiceNumber),
               new SqlParameter("@BusinessID", businessId)
           };

            DataSet result = DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters);

            // The query has no ORDER BY. If the invoice was exported in several batches, the row
            // read first decides which batch is returned.
            if (result.Tables[0].Rows.Count >= 1)
            {
                Guid idInTable = Guid.Empty;
                // TryParse leaves idInTable as Guid.Empty when the text is not a Guid. A DBNull
                // value turns into "" and so also gives Guid.Empty.
                Guid.TryParse(result.Tables[0].Rows[0]["ExportedInvoiceBatch_GUID"].ToString(), out idInTable);
                return idInTable;
            }
            return Guid.Empty;
        }

        /// <summary>
        /// Works in two steps. First it finds the Betaling row by its number No and part number
        /// NoX, linking the business through BusinessActor.BusinessLicenseID = RID. Then it looks
        /// up that row's batch in ExportedInvoices.
        /// </summary>
        internal Guid GetInvoiceBatchGuidByPaymentPlanNumbers(int invoiceNumber, int partialInvoiceNumber, int businessId)
        {
            var sql = @"SELECT B.ID FROM Betaling B
                          INNER JOIN BusinessActor BA ON B.RID = BA.BusinessLicenseID 
                          WHERE B.No = @InvoiceNumber AND B.NoX = @PartialInvoiceNumber AND BA.ActorID = @BusinessID";

            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@InvoiceNumber", invoiceNumber),
                new SqlParameter("@PartialInvoiceNumber", partialInvoiceNumber),
                new SqlParameter("@BusinessID", businessId)
            };

            var result = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

            // Goes on only when exactly one invoice matches. Zero matches, or several for the same
            // numbers, both end in Guid.Empty.
            if (result.Tables[0].Rows.Count == 1)
            {
                // The direct cast needs ID to come back as an int column.
                int invoiceId = (int)result.Tables[0].Rows[0]["ID"];
                sql = @"SELECT ExportedInvoiceBatch_GUID FROM ExportedInvoices WHERE Betaling_ID = @BetalingID AND BusinessActor_ID = @BusinessID";

                parameters = new List<SqlParameter>
                {
                    new SqlParameter("@BetalingID", invoiceId),
                    new SqlParameter("@BusinessID", businessId)
                };

                result = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

                if (result.Tables[0].Rows.Count >= 1)
                {
                    Guid idInTable = Guid.Empty;
                    Guid.TryParse(result.Tables[0].Rows[0]["ExportedInvoiceBatch_GUID"].ToString(), out idInTable);
                    return idInTable;
                }
            }

            return Guid.Empty;
        }

        /// <summary>
        /// Lists the batches that contain at least one snapshot row of the business, with their row
        /// count and summed InvoiceRemainingAmount. The SumTable subquery groups over all of
        /// ExportedInvoices, so a batch that also holds other businesses' invoices reports totals
        /// that include them.
        /// </summary>
        internal List<InvoiceBatch> GetInvoiceBatchByBusiness(int businessID)
        {
            // The INNER JOINs leave out batches with no snapshot rows and batches whose User_ID
            // has no User row. The business id is an int, so it is written into the text as
            // digits.
            string sql = "SELECT ExportedInvoiceBatch.ExportedInvoiceBatchGUID, ExportedInvoiceBatch.ExportedDate, ExportedInvoiceBatch.[User_ID], ExportedInvoiceBatch.FileFormat, ExportedInvoiceBatch.StatusBeforeExport, ExportedInvoiceBatch.Active, ExportedInvoiceBatch.SentDate, SumTable.NumOfInvoices, SumTable.SumInBatch, [User].ShortName \r\n" +
                                "                            FROM ExportedInvoiceBatch INNER JOIN (SELECT ExportedInvoiceBatch_GUID, COUNT(*) AS NumOfInvoices, SUM(InvoiceRemainingAmount) AS SumInBatch\r\n" +
                                "                            FROM  ExportedInvoices GROUP BY ExportedInvoiceBatch_GUID) AS SumTable \r\n" +
                                "                            ON ExportedInvoiceBatch.ExportedInvoiceBatchGUID = SumTable.ExportedInvoiceBatch_GUID INNER JOIN [User] ON ExportedInvoiceBatch.User_ID = [User].UserID\r\n" +
                                "                            WHERE (ExportedInvoiceBatch.ExportedInvoiceBatchGUID IN (SELECT DISTINCT ExportedInvoiceBatch_GUID  " +
                                "FROM ExportedInvoices WHERE BusinessActor_ID =  " + businessID.ToString() + "))";

            return DatabaseFactory.ExecuteDataSet(sql).ToExportedInvoiceBatch();
        }

        /// <summary>
        /// Builds the same list as GetInvoiceBatchByBusiness, but the set of businesses is every
        /// BusinessActor with the given Enterprise_ID.
        /// </summary>
        internal List<InvoiceBatch> GetInvoiceBatchByOrganisation(int enterpriseID)
        {
            string sql = "SELECT ExportedInvoiceBatch.ExportedInvoiceBatchGUID, ExportedInvoiceBatch.ExportedDate, ExportedInvoiceBatch.[User_ID], ExportedInvoiceBatch.FileFormat, ExportedInvoiceBatch.StatusBeforeExport, ExportedInvoiceBatch.Active, ExportedInvoiceBatch.SentDate, SumTable.NumOfInvoices, SumTable.SumInBatch, [User].ShortName \r\n" +
                                "                            FROM ExportedInvoiceBatch INNER JOIN (SELECT ExportedInvoiceBatch_GUID, COUNT(*) AS NumOfInvoices, SUM(InvoiceRemainingAmount) AS SumInBatch\r\n" +
                                "                            FROM  ExportedInvoices GROUP BY ExportedInvoiceBatch_GUID) AS SumTable \r\n" +
                                "                            ON ExportedInvoiceBatch.ExportedInvoiceBatchGUID = SumTable.ExportedInvoiceBatch_GUID INNER JOIN [User] ON ExportedInvoiceBatch.User_ID = [User].UserID\r\n" +
                                "                            WHERE (ExportedInvoiceBatch.ExportedInvoiceBatchGUID IN (SELECT DISTINCT ExportedInvoiceBatch_GUID  " +
                                "FROM ExportedInvoices WHERE BusinessActor_ID IN (SELECT ActorID FROM BusinessActor WHERE Enterprise_ID = " + enterpriseID.ToString() + ") ))";

            return DatabaseFactory.ExecuteDataSet(sql).ToExportedInvoiceBatch();
        }

        /// <summary>
        /// Builds rows of the same shape as exported snapshots from the live tables for the given
        /// Betaling IDs. It does this without storing anything, so callers can handle invoices that
        /// are not yet in a batch.
        /// </summary>
        internal List<InvoiceExported> GetInvoicesByBetalingID(List<int> betalingID)
        {
            StringBuilder sqlBuilder = new StringBuilder();

            #region sql

            // Neither GUID column has a batch to refer to here, so both are filled with one
            // constant value.
            sqlBuilder.AppendLine(
" SELECT     CAST(CAST(0 AS binary) AS UniqueIdentifier) AS ExportedInvoicesGUID, CAST(CAST(0 AS binary) AS UniqueIdentifier) AS ExportedInvoiceBatch_GUID, Betaling.ID AS Betaling_ID,");
            sqlBuilder.AppendLine(
" 					 BusinessActor.ActorID AS BusinessActor_ID, Betaling.No AS InvoiceNumber, Betaling.OCR AS InvoiceOCR, Betaling.NoX, Betaling.PL,Customer.CustomerNo AS CustomerSSN,( CASE Cust.ActorType WHEN 1 THEN Cust.FirstName ELSE Cust.CompanyName END ) AS CustomerFirstName,");
            sqlBuilder.AppendLine(
" 					 ( CASE Cust.ActorType WHEN 1 THEN Cust.LastName ELSE Isnull(Cust.FirstName, '') + ' ' + Isnull(Cust.LastName, '') END ) AS CustomerlastName, CA.Address1 AS CustomerAddress,CA.Address2 AS CustomerAddress2, CA.PostalCode AS CustomerPostalCode, CA.City AS CustomerCity,");
            sqlBuilder.AppendLine(
" 					 Cust.Home AS CustomerPhoneHome, Cust.Fax AS CustomerFax,Guard.FirstName AS GuardianFirstName, Guard.LastName AS GuardianLastName, GA.Address1 AS GuardianAddress,");
            sqlBuilder.AppendLine(
" 					 GA.Address2 AS GuardianAddress2,GA.PostalCode AS GuardianPostalCode, GA.City AS GuardianCity, Guard.Home AS GuardianPhoneHome, Betaling.Dato AS InvoiceDate,Betaling.Bel AS InvoiceOrgAmount, Betaling.PID as CustomerActor_ID,");
            // InvoicePayedDate is always NULL. Sender is the OrgNo of one Business row for the
            // actor, chosen by TOP 1 without an ORDER BY.
            sqlBuilder.AppendLine(
" 					 RestBel AS InvoiceRemainingAmount, Forfall AS InvoiceDueDate, NULL AS InvoicePayedDate,Purr1Dto AS InvoiceReminderDate, (SELECT TOP 1 Business.OrgNo FROM Business WHERE Business.ActorID = BusinessActor.ActorID) AS Sender, BusinessActor.OCRID AS BusinessOCR, Betaling.PurreStatus AS StatusBeforeExport,BusinessActor.CostCenter AS CostCenter, BusinessActor.ActorID,");
            sqlBuilder.AppendLine(
" 					 Guard.DisplayedPersonalNo AS GuardianSSN, Cust.DisplayedPersonalNo AS CustomerPersonalNumber, Cust.OrgNo, Cust.AddressProtection");
            // Because of the RIGHT OUTER JOIN from BusinessActor, every selected Betaling row is
            // kept even when no business matches its RID.
            sqlBuilder.AppendLine(
" FROM         BusinessActor RIGHT OUTER JOIN ");
            sqlBuilder.AppendLine(
" 				  Betaling ON BusinessActor.BusinessLicenseID = Betaling.RID LEFT OUTER JOIN ");
            // In the nested joins, the customer side needs both MainActor and CustomerActor rows;
            // when they are missing, only the customer columns are null. Guardian columns appear
            // only when a MainActor is EconomicResp_ID of the customer's PatientActor row and that
            // guardian has an Address row. An actor with several Address rows yields one result
            // row per address.
            sqlBuilder.AppendLine(
" 				  Address AS CA RIGHT OUTER JOIN ");
            sqlBuilder.AppendLine(
" 				  MainActor AS Cust ON CA.Actor_ID = Cust.ActorID INNER JOIN ");
            sqlBuilder.AppendLine(
" 				  CustomerActor AS Customer ON Cust.ActorID = Customer.ActorID LEFT OUTER JOIN ");
            sqlBuilder.AppendLine(
" 				  MainActor AS Guard INNER JOIN ");
            sqlBuilder.AppendLine(
" 				  Address AS GA ON Guard.ActorID = GA.Actor_ID  LEFT OUTER JOIN ");
            sqlBuilder.AppendLine(
" 				  PatientActor ON Guard.ActorID = PatientActor.EconomicResp_ID ON Cust.ActorID = PatientActor.ActorID ON Betaling.PID = Cust.ActorID ");
            sqlBuilder.AppendLine(
"WHERE Betaling.ID in(" + betalingID.ToStringArray() + ")");
            #endregion

                // This uses ToExportedInvoices, a different mapping from the ToInvoiceExported
                // call in GetOpusInvoicesByBatch.
                return DatabaseFactory.ExecuteDataSet(sqlBuilder.ToString()).ToExportedInvoices();
        }

        /// <summary>
        /// Creates an invoice batch
        /// </summary>
        /// <param name="entity"></param>
        /// <returns></returns>
        internal ExportedInvoiceBatchEntity CreateInvoiceBatch(ExportedInvoiceBatchEntity entity, List<int> invoiceIDs)
        {
            // batch stays at its default until the header insert returns. It is handed back only
            // after the commit succeeds.
            var batch = default(ExportedInvoiceBatchEntity);
            var sqlTrans = default(System.Data.SqlClient.SqlTransaction);

            // The ID text is built once and used both by the snapshot INSERT and by the status
            // UPDATE. This way both statements cover the same invoices.
            var idsSqlString = invoiceIDs.ToStringArray();

            try
            {
                // Every statement below passes sqlTrans, so the header, snapshots, guardian
                // updates and status change are committed or rolled back together.
                sqlTrans = Facade.Connection.CreateConnection().BeginTransaction();

                var parameters = new List<SqlParameter> 
                {
                    new SqlParameter("@User_ID", entity._User_ID),
                    new SqlParameter("@FileFormat", entity._FileFormat),
                    new SqlParameter("@StatusBeforeExport", entity._StatusBeforeExport),
                    new SqlParameter("@Active", entity._Active)
                };

                StringBuilder sb_sql = new StringBuilder();
                sb_sql.AppendLine("INSERT INTO ExportedInvoiceBatch ([ExportedDate],[User_ID],[FileFormat],[StatusBeforeExport], Active) ");
                // OUTPUT inserted.* returns the whole new header row, including the GUID the
                // server generates. The entity is built from that row, and its GUID then links the
                // snapshot rows.
                sb_sql.AppendLine("OUTPUT inserted.* ");
                sb_sql.AppendLine("VALUES (GetDate(),@User_ID,@FileFormat,@StatusBeforeExport,@Active) ");

                batch = new ExportedInvoiceBatchEntity(DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), sqlTrans, parameters).Tables[0].Rows[0]);

                var parameters2 = new List<SqlParameter> { new SqlParameter("@ExportedInvoiceBatch_GUID", batch._ExportedInvoiceBatchGUID) };

                //Now insert the data from the actors into each row
                StringBuilder insertInvoiceBatch = new StringBuilder();
                // The table variable collects only the GUIDs created by this INSERT. The closing
                // SELECT therefore returns this batch's new rows and no older snapshots.
                insertInvoiceBatch.AppendLine("DECLARE @TableVar table(ExportedInvoicesGUID uniqueIdentifier); ");
                insertInvoiceBatch.AppendLine("INSERT INTO ExportedInvoices(ExportedInvoiceBatch_GUID, ExportedDate, Betaling_ID,BusinessActor_ID,InvoiceNumber,InvoiceOCR,CustomerSSN,CustomerFirstName,CustomerLastName,CustomerAddress,CustomerAddress2,CustomerPostalCode,CustomerCity,CustomerPhoneHome,CustomerFax,GuardianSSN,GuardianFirstName,GuardianLastName,GuardianAddress,GuardianAddress2,GuardianPostalCode,GuardianCity,GuardianPhoneHome,InvoiceDate,InvoiceOrgAmount,InvoiceRemainingAmount,InvoiceDueDate,InvoicePayedDate,InvoiceReminderDate,Sender,BusinessOCR, CostCenter, StatusBeforeExport, CustomerPhoneMobile, GuardianPhoneMobile, CustomerPersonalNumber) ");
                insertInvoiceBatch.AppendLine("OUTPUT inserted.ExportedInvoicesGUID INTO @TableVar ");
                // The customer, business and amount values are copied into ExportedInvoices at
                // this moment. Later edits to the actor or invoice do not change the snapshot. The
                // eight guardian columns and GuardianPhoneMobile start as null and are filled in
                // per row below. The first and last name come straight from MainActor, with no
                // ActorType CASE.
                insertInvoiceBatch.AppendLine("SELECT @ExportedInvoiceBatch_GUID, GetDate(), Betaling.ID,Business.ActorID,Betaling.[No],Betaling.OCR,CustomerActor.CustomerNo,MainActor.FirstName,MainActor.LastName,Address.Address1,Address.Address2,Address.PostalCode,Address.City,MainActor.Home, MainActor.Fax,null,null,null,null,null,null,null,null,Betaling.Dato,Betaling.Bel,Betaling.RestBel,Betaling.Forfall,null, Betaling.Purr1Dto,Business.OrgNo,Business.OCRID, Business.CostCenter, Betaling.PurreStatus, MainActor.Mobile, null, MainActor.DisplayedPersonalNo ");
                insertInvoiceBatch.AppendLine("FROM         Business RIGHT OUTER JOIN ");
                insertInvoiceBatch.AppendLine("Betaling ON Business.BusinessLicenseID = Betaling.RID LEFT OUTER JOIN ");
                insertInvoiceBatch.AppendLine("Address RIGHT OUTER JOIN ");
                insertInvoiceBatch.AppendLine("MainActor ON Address.Actor_ID = MainActor.ActorID ON Betaling.PID = MainActor.ActorID ");
                // The INNER JOIN to CustomerActor means only invoices whose PID has a
                // CustomerActor row get a snapshot row.
                insertInvoiceBatch.AppendLine("INNER JOIN CustomerActor ON CustomerActor.ActorID = MainActor.ActorID ");
                insertInvoiceBatch.AppendLine("WHERE     (Betaling.ID IN (" + idsSqlString + ")) ");
                insertInvoiceBatch.AppendLine(" ");
                insertInvoiceBatch.AppendLine("SELECT * FROM ExportedInvoices WHERE ExportedInvoicesGUID in(SELECT ExportedInvoicesGUID FROM @TableVar) ");

                var insertedInvoicesDS = DatabaseFactory.ExecuteDataSet(insertInvoiceBatch.ToString(), sqlTrans, parameters2);

                // Goes through each new snapshot and decides whether it needs guardian data.
                foreach (DataRow row in insertedInvoicesDS.Tables[0].Rows)
                {
                    int betalingId = (int)row["Betaling_ID"];
                    string expId = row["ExportedInvoicesGUID"].ToString();

                    // The INNER JOIN to PatientActor means invoices whose PID is not a patient
                    // give no row, so their guardian columns stay null.
                    const string sqlDS = "SELECT MA.BirthDate, PA.EconomicResp_ID, B.PID FROM Betaling B INNER JOIN MainActor MA on B.PID = MA.ActorID INNER JOIN PatientActor PA ON B.PID = PA.ActorID WHERE B.ID = @BetalingID";

                    List<SqlParameter> parametersInner = new List<SqlParameter>
                    { 
                        new SqlParameter("@BetalingID", betalingId),
                    };

                    DataSet ds = DatabaseFactory.ExecuteDataSet(sqlDS, sqlTrans, parametersInner);
                    if (ds.Tables[0].Rows.Count > 0)
                    {
                        // A null EconomicResp_ID becomes "" through ToString, which the emptiness
                        // checks below treat as "no responsible actor".
                        string economicRespId = ds.Tables[0].Rows[0]["EconomicResp_ID"].ToString();
                        string patientId = ds.Tables[0].Rows[0]["PID"].ToString();
                        // The direct cast needs BirthDate to be non-null. A null throws here, and
                        // the catch block rolls back the whole batch.
                        DateTime birthdate = (DateTime)ds.Tables[0].Rows[0]["BirthDate"];

                        // The lnkPatientGuardian lookup runs only when no economically responsible
                        // actor is stored and NeedGuardian says the patient is still under the age
                        // limit.
                        if (string.IsNullOrEmpty(economicRespId) && NeedGuardian(birthdate))
                        {
                            const string sqlGuardianStr = "SELECT lnk.Guardian_ID FROM lnkPatientGuardian lnk INNER JOIN PatientActor PA ON lnk.Patient_ID = PA.ActorID WHERE Patient_ID = @PatientID AND GuardianType = 1";

                            List<SqlParameter> parametersSQLLnk = new List<SqlParameter>
                            { 
                                new SqlParameter("@PatientID", patientId),
                            };

                            // Takes the Guardian_ID of the first link with GuardianType 1. If no
                            // such link exists, Rows[0] throws and the batch is rolled back.
                            economicRespId = DatabaseFactory.ExecuteDataSet(sqlGuardianStr, sqlTrans, parametersSQLLnk).Tables[0].Rows[0]["Guardian_ID"].ToString();
                        }

                        // Guardian columns are overwritten only when some actor id was found,
                        // either from PatientActor or from the guardian link.
                        if (!string.IsNullOrEmpty(economicRespId))
                        {
                            StringBuilder sqlBuilder = new StringBuilder();
                            sqlBuilder.AppendLine("UPDATE ExportedInvoices SET GuardianSSN = Guardian.DisplayedPersonalNo, GuardianFirstName = Guardian.FirstName, GuardianLastName = Guardian.LastName, GuardianAddress = Guardian.Address1, GuardianAddress2 = Guardian.Address2, GuardianCity = Guardian.City, GuardianPostalCode = Guardian.PostalCode, GuardianPhoneHome = Guardian.Home, GuardianPhoneMobile = Guardian.Mobile ");
                            sqlBuilder.AppendLine("FROM ( ");
                            sqlBuilder.AppendLine("SELECT G.DisplayedPersonalNo, G.FirstName, G.LastName, Adr.Address1, Adr.Address2, Adr.City, Adr.PostalCode, G.Home, G.Mobile ");
                            sqlBuilder.AppendLine("FROM MainActor G ");
                            // The LEFT JOIN keeps the guardian's name and phone numbers even when
                            // the guardian has no Address row; the address columns then become
                            // null.
                            sqlBuilder.AppendLine("LEFT JOIN Address Adr ON G.ActorID = Adr.Actor_ID ");
                            sqlBuilder.AppendLine("WHERE G.ActorID = @GuardianActorID ) AS Guardian ");
                            sqlBuilder.AppendLine("WHERE ExportedInvoicesGUID = @ExportedInvoicesGUID ");

                            List<SqlParameter> parametersLoop = new List<SqlParameter>
                            { 
                                new SqlParameter("@ExportedInvoicesGUID", expId),
                                new SqlParameter("@GuardianActorID", economicRespId),
                            };
                            DatabaseFactory.ExecuteDataSet(sqlBuilder.ToString(), sqlTrans, parametersLoop);
                        }
                    }
                }

                // Only the "OPUS_DEFAULT" format moves the invoices to Exported. For any other
                // format the snapshots and header are stored, but PurreStatus stays as it was.
                if (entity._FileFormat == "OPUS_DEFAULT")
                {
                    //Update paymentstatus
                    var parameters3 = new List<SqlParameter> { new SqlParameter("@status", (int)InvoiceStatusEnum.Exported) };
                    StringBuilder updateInvoiceStatus = new StringBuilder();
                    updateInvoiceStatus.AppendLine("UPDATE Betaling ");
                    updateInvoiceStatus.AppendLine("SET PurreStatus = @status ");
                    updateInvoiceStatus.AppendLine("WHERE ID IN (" + idsSqlString + ") ");
                    DatabaseFactory.ExecuteDataSet(updateInvoiceStatus.ToString(), sqlTrans, parameters3);
                }

                sqlTrans.Commit();
            }
            catch (Exception ex)
            {
                // sqlTrans is null only if opening the connection or transaction failed, and then
                // there is nothing to roll back. In every case the exception is thrown again to
                // the caller.
                if (sqlTrans != null)
                {
                    sqlTrans.Rollback();
                }

                throw ex;
            }

            return batch;
        }

        /// <summary>
        /// Returns true while the date 16 years after birthDate is today or later. Someone whose
        /// 16th birthday is today still counts as needing a guardian; from the next day they do
        /// not. A time part on birthDate is kept by AddYears and compared with today's midnight.
        /// </summary>
        private bool NeedGuardian(DateTime birthDate)
        {
            const int guardianAge = 16;
            return birthDate.AddYears(guardianAge) >= DateTime.Now.Date;
        }

        /// <summary>
        /// Returns the export path of the business behind any one snapshot row of the batch. The
        /// business is chosen by TOP 1 without an ORDER BY, and Rows[0] throws when the batch has
        /// no rows or no settings row.
        /// </summary>
        internal string GetExportPathByBatchGuid(string batchGuid)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@BatchGuid", batchGuid) };
            return DatabaseFactory.ExecuteDataSet("SELECT TOP 1 ExportFilePath FROM EconomySettingActor INNER JOIN ExportedInvoices ON ExportedInvoices.BusinessActor_ID = EconomySettingActor.ActorID WHERE ExportedInvoices.ExportedInvoiceBatch_GUID = @BatchGuid", null, parameters).Tables[0].Rows[0]["ExportFilePath"].ToString();
        }

        /// <summary>
        /// Returns the export path for a business directly by ActorID. Rows[0] throws when the
        /// business has no EconomySettingActor row.
        /// </summary>
        internal string GetExportPathByBusiness(int businessID)
        {
            return DatabaseFactory.ExecuteDataSet("SELECT TOP 1 ExportFilePath FROM EconomySettingActor WHERE ActorID = " + businessID.ToString()).Tables[0].Rows[0]["ExportFilePath"].ToString();
        }




        /// <summary>
        /// Collects the BusinessLicenseID of every business in the enterprise. These values are the
        /// RID keys that the invoice queries filter on.
        /// </summary>
        internal List<int> GetExportingBlids(int enterpriseID)
        {
            EnumerableRowCollection<DataRow> dbRows = DatabaseFactory.ExecuteDataSet("SELECT BusinessLicenseID FROM BusinessActor WHERE Enterprise_ID = " + enterpriseID.ToString()).Tables[0].AsEnumerable();

            var blids = new List<int>();

            foreach (DataRow row in dbRows)
            {
                // Parses the text form of the value, so a null BusinessLicenseID (text "") throws
                // FormatException.
                blids.Add(int.Parse(row["BusinessLicenseID"].ToString()));
            }

            return blids;
        }

        /// <summary>
        /// Maps license IDs back to actor IDs. The order and count follow the query result, not the
        /// input list.
        /// </summary>
        internal List<int> GetActorIdFromBlids(List<int> blids)
        {
            EnumerableRowCollection<DataRow> dbRows = DatabaseFactory.ExecuteDataSet("SELECT ActorID FROM BusinessActor WHERE BusinessLicenseID IN ( " + blids.ToStringArray() + " )").Tables[0].AsEnumerable();

            var actorIds = new List<int>();

            foreach (DataRow row in dbRows)
            {
                actorIds.Add(int.Parse(row["ActorID"].ToString()));
            }

            return actorIds;
        }

        /// <summary>
        /// Returns a per-business batch number that starts again at 1 each day, and stores the next
        /// value. Example: a stored count of 3 with a last export earlier today returns 3 and
        /// stores 4. If the last export was on an earlier day, it returns 1 and stores 2.
        /// </summary>
        internal int GetInvoiceExportCounter(int bid)
        {
            // These defaults apply when the business row is missing or its columns are null.
            // previousDate = now then counts as today.
            int counter = 1;
            DateTime previousDate = DateTime.Now;
            SqlTransaction sqlTrans = null;

            try
            {
                const string tempSql = @"SELECT ExportedInvoiceBatchCount, PreviousBatchExportTime FROM BusinessActor WHERE ActorID = @BID";
                var tempParameters = new List<SqlParameter>
            {
               new SqlParameter("@BID", bid)
            };

                // The read and the following update share one transaction, so either the new
                // counter and timestamp are both stored or neither is.
                sqlTrans = Facade.Connection.CreateConnection().BeginTransaction();
                DataSet result = DatabaseFactory.ExecuteDataSet(tempSql.ToString(), sqlTrans, tempParameters);

                if (result.Tables[0].Rows.Count > 0)
                {
                    if (result.Tables[0].Rows[0]["ExportedInvoiceBatchCount"] != DBNull.Value)
                        counter = int.Parse(result.Tables[0].Rows[0]["ExportedInvoiceBatchCount"].ToString());

                    if (result.Tables[0].Rows[0]["PreviousBatchExportTime"] != DBNull.Value)
                        previousDate = DateTime.Parse(result.Tables[0].Rows[0]["PreviousBatchExportTime"].ToString());
                }

                // Going through ToShortDateString and back drops the time of day, so only the
                // calendar date is compared.
                DateTime todayDate = DateTime.Parse(previousDate.ToShortDateString());

                var parameters = new List<SqlParameter>();

                // Different days? generate a new counter number
                if (DateTime.Compare(todayDate, DateTime.Today) != 0)
                    counter = 1;

                // The stored value is always the returned counter plus one, so the next call on
                // the same day returns that value. When the business row is missing, the UPDATE
                // changes nothing and 1 is still returned.
                const string sql = @"UPDATE BusinessActor SET ExportedInvoiceBatchCount = @BatchCounter + 1, PreviousBatchExportTime = @PreviousBatchExportTime WHERE ActorID = @BID";
                parameters.Add(new SqlParameter("@BatchCounter", counter));
                parameters.Add(new SqlParameter("@PreviousBatchExportTime", DateTime.Now));
                parameters.Add(new SqlParameter("@BID", bid));

                DatabaseFactory.ExecuteDataSet(sql.ToString(), sqlTrans, parameters);

                sqlTrans.Commit();
            }
            catch (Exception ex)
            {
                if (sqlTrans != null)
                {
                    sqlTrans.Rollback();
                }

                throw ex;
            }

            return counter;
        }

        /// <summary>
        /// Deletes the snapshot rows before their header in one command without a transaction of
        /// its own. Invoice PurreStatus is not touched here; GetInvoiceStatusBeforeExport and
        /// ResetInvoiceStatusAfterBatchDelete read and set that status separately.
        /// </summary>
        internal void DeleteExportBatch(Guid exportedInvoiceBatchGUID)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.AppendLine("DELETE FROM ExportedInvoices WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatchGUID ");
            sb_sql.AppendLine("DELETE FROM ExportedInvoiceBatch WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID ");

            var parameters = new List<SqlParameter> { new SqlParameter("@ExportedInvoiceBatchGUID", exportedInvoiceBatchGUID) };

            DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters);
        }

        /// <summary>
        /// Reverses an export without deleting anything. The batch is marked inactive, and each
        /// invoice in it gets back the PurreStatus saved in its snapshot's StatusBeforeExport.
        /// </summary>
        internal void UndoExportBatch(ExportedInvoiceBatchEntity entity)
        {
            System.Data.SqlClient.SqlTransaction sqlTrans = null;

            try
            {
                // Both updates run in one transaction, so a batch can never be left inactive while
                // its invoices keep the Exported status, or the other way round.
                sqlTrans = Facade.Connection.CreateConnection().BeginTransaction();

                var parameters = new List<SqlParameter> { };
                parameters.Add(new SqlParameter("@Active", false));
                parameters.Add(new SqlParameter("@ExportedInvoiceBatchGUID", entity._ExportedInvoiceBatchGUID));
                StringBuilder sb_sql = new StringBuilder();
                sb_sql.AppendLine("UPDATE ExportedInvoiceBatch SET Active = @Active ");
                sb_sql.AppendLine("WHERE ExportedInvoiceBatchGUID = @ExportedInvoiceBatchGUID");
                DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), sqlTrans, parameters);

                var parameters2 = new List<SqlParameter> { };
                parameters2.Add(new SqlParameter("@ExportedInvoiceBatch_GUID", entity._ExportedInvoiceBatchGUID));

                StringBuilder updateInvoiceStatus = new StringBuilder();
                // UPDATE ... FROM joins Betaling to the batch's snapshot rows, so each invoice
                // takes the status from its own snapshot. The IN subquery repeats the same batch
                // condition.
                updateInvoiceStatus.AppendLine("UPDATE Betaling SET PurreStatus = StatusBeforeExport ");
                updateInvoiceStatus.AppendLine("FROM Betaling, ExportedInvoices WHERE Betaling.ID = ExportedInvoices.Betaling_ID AND ExportedInvoices.ExportedInvoiceBatch_GUID = @ExportedInvoiceBatch_GUID ");
                updateInvoiceStatus.AppendLine("AND Betaling.ID IN (SELECT Betaling_ID FROM ExportedInvoices WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatch_GUID) ");

                DatabaseFactory.ExecuteDataSet(updateInvoiceStatus.ToString(), sqlTrans, parameters2);

                sqlTrans.Commit();
            }
            catch (Exception ex)
            {
                if (sqlTrans != null)
                {
                    sqlTrans.Rollback();
                }

                throw ex;
            }
        }

        /// <summary>
        /// Adds up Hon for a comma-separated list of Journal IDs.
        /// </summary>
        internal double GetAmount(string journalIDs)
        {
            // Each piece is run through int.Parse and written back as digits before it goes into
            // the SQL text. Example: "5, 7" becomes "5,7" because int.Parse accepts surrounding
            // spaces. Any non-integer piece throws FormatException before the query runs.
            string safeJournalIDs = string.Join(",", journalIDs.Split(',').Select(id => int.Parse(id).ToString()));
            // SUM gives NULL when no row matches or all Hon values are null. That turns into "",
            // and double.Parse then throws.
            return double.Parse(DatabaseFactory.ExecuteDataSet(string.Format("SELECT SUM(Hon) FROM Journal WHERE ID IN ({0})", safeJournalIDs)).Tables[0].Rows[0][0].ToString());
        }

        /// <summary>
        /// Inserts an invoice and advances the business invoice counter in one statement batch, and
        /// returns the new Betaling ID. The number is the stored InvoiceNo plus one, taken as the
        /// counter is advanced, so two invoices at once get two numbers. Example: InvoiceNo 41
        /// gives invoice number 42, and the column then holds 42.
        /// </summary>
        internal int CreateInvoiceRow(int employeeLicenseID, int countyID, double amount, DataTable businessSettings, System.Data.SqlClient.SqlTransaction sqlTrans, out int invoiceNumber, int invoiceType = 0)
        {
            // Reads the first row of the GetBusinessSettings table, so that table must hold at
            // least one row with these columns.
            int busID = int.Parse(businessSettings.Rows[0]["BusinessLicenseID"].ToString());
            int daysDueBeforeReminder = int.Parse(businessSettings.Rows[0]["DaysToDue"].ToString());
            // The reminder offset is counted from today, not from the due date. Example: DaysToDue
            // 14 and DaysDueToReminder1 10 give Forfall in 14 days and NestePurring in 24 days.
            int daysDueToReminder = daysDueBeforeReminder + int.Parse(businessSettings.Rows[0]["DaysDueToReminder1"].ToString());
            // This value is only the starting value of the parameter. The SQL overwrites
            // @InvoiceNo from the database counter, so an older settings table does not decide the
            // number.
            int newInvoiceNumber = int.Parse(businessSettings.Rows[0]["InvoiceNo"].ToString()) + 1;

            // The UPDATE assigns the column and the variable in one expression, so the INSERT uses
            // exactly the value just stored. Bel and RestBel both start at the full amount,
            // PurreStatus starts at 0, and Forfall and OriginalDueDate are the same date. SELECT
            // @@IDENTITY returns the identity value last created in the session, which is the new
            // Betaling ID.
            const string sql = @"
UPDATE BusinessActor SET @InvoiceNo = InvoiceNo = InvoiceNo + 1 WHERE BusinessLicenseID = @BLID;
INSERT INTO Betaling (BID, RID, PID, Dato, Bel, RestBel, [No], [Type], PurreStatus, Forfall, NestePurring, OriginalDueDate)
VALUES (@ELID, @BLID, @CountyID, GETDATE(), @Amount, @Amount, @InvoiceNo, @InvoiceType, 0, DATEADD(DAY, @DaysToDue, GETDATE()), DATEADD(DAY, @DaysDueToReminder1, GETDATE()), DATEADD(DAY, @DaysToDue, GETDATE()));
SELECT @@IDENTITY; ";

            List<SqlParameter> paramsList2 = new List<SqlParameter>();
            paramsList2.Add(new SqlParameter("@ELID", employeeLicenseID));
            paramsList2.Add(new SqlParameter("@BLID", busID));
            paramsList2.Add(new SqlParameter("@CountyID", countyID));
            paramsList2.Add(new SqlParameter("@Amount", amount));
            // InputOutput lets the number assigned inside the SQL come back through
            // invoiceNo.Value once the command has run.
            SqlParameter invoiceNo = new SqlParameter("@InvoiceNo", newInvoiceNumber) { Direction = ParameterDirection.InputOutput };
            paramsList2.Add(invoiceNo);
            paramsList2.Add(new SqlParameter("@InvoiceType", invoiceType));
            paramsList2.Add(new SqlParameter("@DaysToDue", daysDueBeforeReminder));
            paramsList2.Add(new SqlParameter("@DaysDueToReminder1", daysDueToReminder));

            // The first cell of the result is the identity value from SELECT @@IDENTITY, which is
            // parsed from its text form.
            int faktID = int.Parse(DatabaseFactory.ExecuteDataSet(sql, sqlTrans, paramsList2).Tables[0].Rows[0][0].ToString());
            invoiceNumber = (int)invoiceNo.Value;
            return faktID;
        }

        /// <summary>
        /// Marks the given Journal rows as invoiced under faktID, working through chunks from
        /// SplitList. Full chunks of ten use one ten-parameter UPDATE; a shorter final chunk is
        /// updated one ID at a time. Example: 23 IDs give chunks of 10, 10 and 3, which means two
        /// ten-ID statements and three single-ID statements. An empty list runs nothing.
        /// </summary>
        internal void StalsaNixRowsInvoiced(List<int> journalIDs, int faktID, System.Data.SqlClient.SqlTransaction sqlTrans)
        {
            const int pageSize = 10;
            foreach (List<int> list in SplitList(journalIDs, pageSize))
            {
                if (list.Count == pageSize)
                {
                    StalsaNixRowsInvoiced10(list, faktID, sqlTrans);
                }
                else
                {
                    StalsaNixRowsInvoiced1(list, faktID, sqlTrans);
                }
            }
        }

        /// <summary>
        /// Runs one UPDATE per ID with the same FaktID. An ID with no Journal row simply changes
        /// nothing.
        /// </summary>
        private void StalsaNixRowsInvoiced1(List<int> list, int faktID, SqlTransaction sqlTrans)
        {
            foreach (int journalId in list)
            {

                var paramsList = new List<SqlParameter>
                {
                    new SqlParameter("@FaktID", faktID),
                    new SqlParameter("@Id", journalId)
                };

                DatabaseFactory.ExecuteNonQuery("UPDATE Journal SET Fakturert = 1, FaktID = @FaktID WHERE ID = @Id; ", sqlTrans, paramsList, 100);
            }
        }

        /// <summary>
        /// Needs exactly ten elements, because list[9] is read. StalsaNixRowsInvoiced only calls it
        /// when Count equals pageSize.
        /// </summary>
        private void StalsaNixRowsInvoiced10(List<int> list, int faktID, SqlTransaction sqlTrans)
        {
            var paramsList = new List<SqlParameter>
            {
                new SqlParameter("@FaktID", faktID),
                new SqlParameter("@Id1", list[0]),
                new SqlParameter("@Id2", list[1]),
                new SqlParameter("@Id3", list[2]),
                new SqlParameter("@Id4", list[3]),
                new SqlParameter("@Id5", list[4]),
                new SqlParameter("@Id6", list[5]),
                new SqlParameter("@Id7", list[6]),
                new SqlParameter("@Id8", list[7]),
                new SqlParameter("@Id9", list[8]),
                new SqlParameter("@Id10", list[9])
            };
            DatabaseFactory.ExecuteNonQuery("UPDATE Journal SET Fakturert = 1, FaktID = @FaktID WHERE ID IN (@Id1, @Id2, @Id3, @Id4, @Id5, @Id6, @Id7, @Id8, @Id9, @Id10); ", sqlTrans, paramsList, 300);
        }

        /// <summary>
        /// Cuts the list into consecutive slices of nSize in the original order, and the last slice
        /// holds what is left. Example: 23 IDs with size 10 give slices of 10, 10 and 3. nSize must
        /// be positive, because 0 never moves i forward.
        /// </summary>
        public List<List<int>> SplitList(List<int> ids, int nSize = 10)
        {
            var list = new List<List<int>>();

            for (int i = 0; i < ids.Count; i += nSize)
                list.Add(ids.GetRange(i, Math.Min(nSize, ids.Count - i)));

            return list;
        }

        /// <summary>
        /// Adds one Journal line for the invoice that is already marked as invoiced under faktID.
        /// The amount goes into FaktHon, while Hon stays NULL. Because of that, this line adds
        /// nothing to GetAmount sums and is not counted by HasPatientMoreUnpaidRowsSameCompany.
        /// </summary>
        internal void CreateInvoiceJournalRow(int employeeLicenseID, int countyID, double amount, int faktID, string text, int userID, DataTable businessSettings, System.Data.SqlClient.SqlTransaction sqlTrans)
        {
            int busID = int.Parse(businessSettings.Rows[0]["BusinessLicenseID"].ToString());
            const string sql = @"
INSERT INTO Journal (PID, Tekst, BID, RID, User_ID, FaktHon, Dato, KODE, Status, Fakturert, FaktID, FaktKvittRecallIntervall, FKHon, Hon, FKHon2, TVR99)
VALUES (@CountyID, @Text, @ELID, @BLID, @UserID, @Amount, GETDATE(), 22000, 'U', 1, @FaktID, NULL, NULL, NULL, NULL, 0); ";

            List<SqlParameter> paramsList3 = new List<SqlParameter>();
            paramsList3.Add(new SqlParameter("@CountyID", countyID));
            paramsList3.Add(new SqlParameter("@Text", text));
            paramsList3.Add(new SqlParameter("@ELID", employeeLicenseID));
            paramsList3.Add(new SqlParameter("@BLID", busID));
            paramsList3.Add(new SqlParameter("@UserID", userID));
            paramsList3.Add(new SqlParameter("@Amount", amount));
            paramsList3.Add(new SqlParameter("@FaktID", faktID));

            DatabaseFactory.ExecuteNonQuery(sql, sqlTrans, paramsList3);
        }

        /// <summary>
        /// Returns every Business column for one actor. CreateInvoiceRow and
        /// CreateInvoiceJournalRow read Rows[0] from this table, so a missing business makes them
        /// throw.
        /// </summary>
        internal DataTable GetBusinessSettings(int busID)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT * FROM Business WHERE ActorID = @BusinessID \n");

            var parameters = new List<SqlParameter> { new SqlParameter("@BusinessID", busID) };

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters).Tables[0];
        }

        /// <summary>
        /// Returns every Enterprise column for one actor. The table is empty when no row matches.
        /// </summary>
        internal DataTable GetEnterpriseSettings(int entID)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT * FROM Enterprise WHERE ActorID = @EnterpriseID \n");

            var parameters = new List<SqlParameter> { new SqlParameter("@EnterpriseID", entID) };

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters).Tables[0];
        }

        /// <summary>
        /// List eligible invoice that are not paid - taking customer status into account.
        /// </summary>
        /// <returns></returns>
        internal DataSet GetInvoiceRowsForCredicareExport(List<int> rIDs, DateTime exportInvoiceDate)
        {
            // Selects unpaid invoices for the given RIDs dated on or after exportInvoiceDate that
            // are in no batch with a FileFormat. Through the RIGHT OUTER JOIN, an invoice with no
            // snapshot row has a null FileFormat and so qualifies.
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT Betaling.*, Customer.ActorType, Customer.CompanyName, Customer.CustomerNo AS Code1,Customer.LastName AS Navn, Customer.FirstName AS Fornavn,Customer.Address1 AS Adr1,Customer.Address2 AS adr2,Customer.Postalcode AS postnr, ExportedInvoiceBatch.FileFormat ");
            sb_sql.Append("FROM ExportedInvoiceBatch INNER JOIN ExportedInvoices ON ExportedInvoiceBatch.ExportedInvoiceBatchGUID = ExportedInvoices.ExportedInvoiceBatch_GUID RIGHT OUTER JOIN Betaling ON ExportedInvoices.Betaling_ID = Betaling.ID LEFT OUTER JOIN Customer ON Betaling.PID = Customer.ActorID ");
            // Customer.ActorType is compared in the WHERE, so invoices without a Customer row drop
            // out despite the LEFT OUTER JOIN. Only PurreStatus 0 to 3 and a RestBel other than
            // zero pass, so credit balances are included too.
            sb_sql.Append("WHERE Customer.ActorType<>-32000 AND Betaling.PurreStatus IN (0, 1, 2, 3) AND Betaling.Slettet = 0 AND Betaling.RestBel <> 0 AND FileFormat IS NULL ");
            // Leaves out customers for whom Address1, Address2 and PostalCode are all null or
            // empty, the same test as HasAddress above.
            sb_sql.Append("AND NOT (ISNULL(Customer.Address1, '') = '' AND ISNULL(Customer.Address2, '') = '' AND ISNULL(Customer.PostalCode, '') = '') ");
            sb_sql.Append("AND Betaling.RID IN ( " + rIDs.ToStringArray() + " ) ");
            sb_sql.Append("AND Betaling.Dato >= '" + exportInvoiceDate.ToSQLDateShort() + "'");

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString());
        }

        /// <summary>
        /// Returns businesses whose export status is the waiting-for-automation value 6 and that
        /// have an ExportInvoiceDate set.
        /// </summary>
        internal DataTable GetBusinessWithScheduledInvoiceExport()
        {
            const int businessWaitingForAutomationStatus = 6;

            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT * FROM Business WHERE ExportInvoiceStatus = " + businessWaitingForAutomationStatus + " AND ExportInvoiceDate IS NOT NULL \n");

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString()).Tables[0];
        }

        /// <summary>
        /// Works like GetBusinessWithScheduledInvoiceExport, but reads the Enterprise table.
        /// </summary>
        internal DataTable GetEnterprisesWithScheduledInvoiceExport()
        {
            const int enterpriseWaitingForAutomationStatus = 6;

            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT * FROM Enterprise WHERE ExportInvoiceStatus = " + enterpriseWaitingForAutomationStatus + " AND ExportInvoiceDate IS NOT NULL \n");

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString()).Tables[0];
        }

        /// <summary>
        /// Returns the ID of the most recent reminder fee line (code 3200) with a positive Hon for
        /// the invoice, or -1 when there is none. TOP 1 means the row count checked below is 0 or
        /// 1.
        /// </summary>
        internal int GtalsaNixIDForRollbackFees(int invoiceID)
        {
            const int reminderFeesCode = 3200;
            int jID = -1;
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT TOP 1 * FROM Journal WHERE Hon > 0 AND FaktID = @FaktID AND Kode = " + reminderFeesCode + " ORDER BY Dato DESC \n");

            var parameters = new List<SqlParameter> { new SqlParameter("@FaktID", invoiceID) };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters);

            if (ds.Tables[0].Rows.Count == 1)
            {
                jID = (int)ds.Tables[0].Rows[0]["ID"];
            }

            return jID;
        }

        /// <summary>
        /// Returns the whole Betaling row. Rows[0] throws when the ID does not exist.
        /// </summary>
        internal DataRow GetInvoiceRowFromID(int invoiceID)
        {
            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT * FROM Betaling WHERE ID = @invoiceID \n");

            var parameters = new List<SqlParameter> { new SqlParameter("@invoiceID", invoiceID) };

            return DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters).Tables[0].Rows[0];
        }

        /// <summary>
        /// Decides whether payment reject is switched on for the business with this license ID.
        /// </summary>
        internal DateTime? GetPaymentRejectDate(int blid)
        {
            // CROSS APPLY picks the enterprise's settings row when UseEnterpriseEcoSettings is 1,
            // and the business's own row otherwise. A business without that settings row produces
            // no row, and Rows[0] below then throws.
            const string sql =
                @"
SELECT esa.PaymentReject, esa.PaymentRejectDate
FROM BusinessActor
CROSS APPLY (
    SELECT PaymentReject, PaymentRejectDate
    FROM EconomySettingActor
    WHERE ActorID = CASE
        WHEN UseEnterpriseEcoSettings = 1 THEN BusinessActor.Enterprise_ID
        ELSE BusinessActor.ActorID
    END
) esa
WHERE BusinessLicenseID = @BLID
";

            var dt = DatabaseFactory.ExecuteDataSet(sql,
                                                    null,
                                                        new List<SqlParameter>
                                                        {
                                                                new SqlParameter("@BLID", blid)
                                                        }).Tables[0];

            var row = dt.Rows[0];
            // Returns null when the flag is null or false. Only a true flag makes the stored date
            // come back.
            if (row["PaymentReject"] == DBNull.Value || ((bool)row["PaymentReject"]) == false)
            {
                return null;
            }

            return Convert.ToDateTime(row["PaymentRejectDate"]);
        }

        internal bool IsInvoiceExported(int invoiceId)
        {
            var invoice = GetInvoiceRowFromID(invoiceId);
            // The unboxing cast needs PurreStatus to come back as a 16-bit integer column.
            var status = (Int16)invoice["PurreStatus"];

            return status == (int)InvoiceStatusEnum.Exported;
        }

        /// <summary>
        /// Adds up Hon of the reminder fee lines (code 3200) for the invoice. The CASE turns "no
        /// rows" into 0, so the result is false both then and when fees cancel out, for example +50
        /// and -50.
        /// </summary>
        internal bool HasInvoiceRemainderFee(int invoiceID)
        {
            const int reminderFeesCode = 3200;

            StringBuilder sb_sql = new StringBuilder();
            sb_sql.Append("SELECT CASE WHEN SUM(hon) IS NULL THEN 0 ELSE SUM(hon) END as ReminderFees FROM journal WHERE kode = " + reminderFeesCode + " AND faktid = @invoiceID \n");

            var parameters = new List<SqlParameter> { new SqlParameter("@invoiceID", invoiceID) };

            // The cast to double needs the summed Hon value to be a float column.
            double reminderFees = (double)DatabaseFactory.ExecuteDataSet(sb_sql.ToString(), null, parameters).Tables[0].Rows[0]["ReminderFees"];
            bool hasFees = (reminderFees != 0) ? true : false;

            return hasFees;
        }

        /// <summary>
        /// Counts the business's Journal lines for the patient that are still open: status 'U', not
        /// invoiced, a positive Kode and a Hon value. Any such line makes the result true.
        /// </summary>
        internal bool HasPatientMoreUnpaidRowsSameCompany(int businessLicenseId, int patientId)
        {
            string sql = "SELECT COUNT(*) AS UnpaidRowsCount FROM Journal WHERE RID = @BLID AND PID = @PatID AND Status = 'U' AND Fakturert = 0 AND Kode > 0 AND NOT Hon IS NULL";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@BLID", businessLicenseId));
            parameters.Add(new SqlParameter("@patID", patientId));

            return (int)DatabaseFactory.ExecuteDataSet(sql, null, parameters).Tables[0].Rows[0]["UnpaidRowsCount"] != 0;
        }

        /// <summary>
        /// Records the outcome for one Settlement row. ProcessStatus 2 follows the value 1 that
        /// GetNewRemitFiles sets when it claims the row.
        /// </summary>
        internal void UpdateRemitFileStatus(int id, int status, string statusDescription)
        {
            const string sql = "UPDATE Settlement SET Status = @Status, StatusDescription = @StatusDescription, ProcessedOn = GETDATE(), ProcessStatus = 2 WHERE Id = @ID";

            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ID", id));
            parameters.Add(new SqlParameter("@Status", status));
            parameters.Add(new SqlParameter("@StatusDescription", statusDescription));
            DatabaseFactory.ExecuteDataSet(sql, null, parameters);
        }

        /// <summary>
        /// Claims the oldest Settlement row with Status 0 and ProcessStatus 0 by setting
        /// ProcessStatus to 1, and returns its Id and Content. This runs inside the caller's
        /// transaction.
        /// </summary>
        internal DataSet GetNewRemitFiles(SqlTransaction sqlTrans)
        {
            // When nothing is waiting, @ID becomes -1 and the final SELECT returns an empty table
            // unless a row with Id -1 exists.
            const string sql = @"DECLARE @ID INT = (SELECT TOP 1 Id FROM Settlement WHERE Status = 0 AND ProcessStatus = 0 ORDER BY Id)
IF @ID IS NOT NULL
	BEGIN
		UPDATE Settlement SET ProcessStatus = 1 WHERE Id = @ID;
	END
ELSE
	BEGIN
		SET @ID = -1;
	END

SELECT Id, Content FROM Settlement WHERE Id = @ID;";

            return DatabaseFactory.ExecuteDataSet(sql, sqlTrans);
        }

        /// <summary>
        /// Returns the FileFormat of a batch that contains the invoice. Rows[0] throws when the
        /// invoice was never exported.
        /// </summary>
        internal string GetExportetBatchFileFormat(int invoiceId)
        {
            const string sql = @"SELECT FileFormat FROM ExportedInvoiceBatch EIB 
JOIN ExportedInvoices EI ON EI.ExportedInvoiceBatch_GUID = EIB.ExportedInvoiceBatchGUID
WHERE EI.Betaling_ID = @ID";
            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ID", invoiceId));

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

            return ds.Tables[0].Rows[0]["FileFormat"].ToString();
        }

        /// <summary>
        /// Unlike GetExportetBatchFileFormat, returns "" instead of throwing when the invoice is in
        /// no batch. When several batches match, the row read first wins.
        /// </summary>
        internal string GetExportetBatchGUID(int invoiceId)
        {
            const string sql = @"
SELECT ExportedInvoiceBatchGUID FROM ExportedInvoiceBatch EIB 
JOIN ExportedInvoices EI ON EI.ExportedInvoiceBatch_GUID = EIB.ExportedInvoiceBatchGUID
WHERE EI.Betaling_ID = @ID";
            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ID", invoiceId));

            var ds = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

            return ds != null && ds.Tables != null && ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0 ? ds.Tables[0].Rows[0]["ExportedInvoiceBatchGUID"].ToString() : "";
        }

        /// <summary>
        /// Returns the status saved on one snapshot of the batch, or -1 when the batch has no rows.
        /// Convert.ToInt16 narrows the value, and it is then widened back to int.
        /// </summary>
        internal int GetInvoiceStatusBeforeExport(Guid invoiceBatchGUID)
        {
            const string sql = "SELECT TOP 1 StatusBeforeExport FROM ExportedInvoices WHERE ExportedInvoiceBatch_GUID = @ExportedInvoiceBatch_GUID";

            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ExportedInvoiceBatch_GUID", invoiceBatchGUID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, null, parameters);

            return ds != null && ds.Tables != null && ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0 ? Convert.ToInt16(ds.Tables[0].Rows[0]["StatusBeforeExport"]) : -1;
        }

        /// <summary>
        /// Sets PurreStatus to the given value and clears PaymentLink. This pairs with
        /// GetInvoiceStatusBeforeExport once a batch has been deleted.
        /// </summary>
        public void ResetInvoiceStatusAfterBatchDelete(int invoiceId, int status)
        {
            const string sql = "UPDATE Betaling SET PurreStatus = @Status, PaymentLink = NULL WHERE Id = @ID";

            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ID", invoiceId));
            parameters.Add(new SqlParameter("@Status", status));
            DatabaseFactory.ExecuteDataSet(sql, null, parameters);
        }

        /// <summary>
        /// Stores the reference on one invoice. The number of affected rows is not checked, so an
        /// unknown ID changes nothing silently.
        /// </summary>
        public void UpdateEHFReference(int invoiceID, string ehfReference)
        {
            const string sql = "UPDATE Betaling SET EHFReference = @EHFReference WHERE ID = @InvoiceID";

            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@EHFReference", ehfReference));
            parameters.Add(new SqlParameter("@InvoiceID", invoiceID));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

        /// <summary>
        /// Moves only Forfall. OriginalDueDate and NestePurring, set by CreateInvoiceRow, keep
        /// their values.
        /// </summary>
        public void UpdateDueDate(int invoiceID, DateTime dueDate)
        {
            const string sql = "UPDATE Betaling SET Forfall = @DueDate WHERE ID = @InvoiceID";

            IList<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@DueDate", dueDate));
            parameters.Add(new SqlParameter("@InvoiceID", invoiceID));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }
    }
}

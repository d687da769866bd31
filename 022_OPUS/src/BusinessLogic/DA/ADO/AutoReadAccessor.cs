/*
 * Reads and writes the database rows behind the automatic reading of invoice payment files: the
 * business licence IDs a file touches, the file's read status, and a payment log. The class holds
 * no state. Each method builds its own SqlParameter list and makes a single DatabaseFactory call
 * with a null transaction argument, so the methods can be called in any order and independently of
 * each other.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class AutoReadAccessor
    {
        public AutoReadAccessor()
        {
        }

        /// <summary>
        /// Returns one table with a single BLID column, which is the UNION of two sets. The first
        /// set is the RID of every Journal referenced by records in the given file's sections. The
        /// second set is the RID of every Betaling that matches a successful record with no usable
        /// payment link. UNION removes duplicates across the two sets, and each set is already
        /// DISTINCT.
        /// </summary>
        public DataSet GetConnectedBusinessBLIDs(int invoicePaymentFileID)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>();

            sqlParameters.Add(new SqlParameter("@InvoicePaymentFileID", invoicePaymentFileID));

            // A record is matched to a payment by an OCR value cut from RecordText: 25 characters
            // starting at position 50, trimmed on both sides. Payments with an empty OCR never
            // match. If a record has no matching payment, B.RID comes out NULL through the LEFT
            // JOIN.
            DataSet ds = DatabaseFactory.ExecuteDataSet(@"
SELECT DISTINCT RID AS BLID FROM
(SELECT DISTINCT RID FROM Journal WHERE ID IN (
    SELECT Journal_ID FROM InvoicePaymentRecord WHERE InvoicePaymentSection_ID
	    IN (SELECT InvoicePaymentSectionID FROM InvoicePaymentSection WHERE InvoicePaymentFile_ID = @InvoicePaymentFileID AND Journal_ID IS NOT NULL))
UNION -- ApprovedNonReg
SELECT 
	DISTINCT B.RID
FROM (((InvoicePaymentRecord AS I
LEFT JOIN Betaling AS B
	ON (B.OCR <> ''
	AND B.OCR = RTRIM(LTRIM(SUBSTRING(I.RecordText, 50, 25)))))
LEFT JOIN CustomerActor AS P
	ON P.ActorID = B.PID)
LEFT JOIN BusinessActor AS BA
	ON B.RID = BA.BusinessLicenseID
LEFT JOIN MainActor AS MA
	ON MA.ActorID = BA.ActorID)
WHERE I.InvoicePaymentSection_ID IN (SELECT
	InvoicePaymentSectionID
FROM InvoicePaymentSection
WHERE InvoicePaymentFile_ID = @InvoicePaymentFileID)
AND (I.Betaling_ID IS NULL
OR (I.Betaling_ID = -1
AND I.AmountAgainstDeposit = 0))
AND I.Success <> 0 ) AS TMP", null, sqlParameters);
            
            return ds;
        }

        /// <summary>
        /// The WHERE clause leaves the row unchanged once its StatusType is 1 or 2. Calls made
        /// after that point change nothing and raise no error, because the affected row count is
        /// not checked.
        /// </summary>
        public void UpdateInvoicePaymentFile(int invoicePaymentFileID, string fileName, string readStatus, AutoReadStatusType statusType)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>();

            sqlParameters.Add(new SqlParameter("@InvoicePaymentFileID", invoicePaymentFileID));
            sqlParameters.Add(new SqlParameter("@FileName", fileName));
            sqlParameters.Add(new SqlParameter("@ReadStatus", readStatus));
            sqlParameters.Add(new SqlParameter("@StatusType", (int)statusType));

            DatabaseFactory.ExecuteNonQuery(@"
UPDATE InvoicePaymentFile SET FileName = @FileName, ReadStatus = @ReadStatus, StatusType = @StatusType  
WHERE InvoicePaymentFileID = @InvoicePaymentFileID AND (StatusType IS NULL OR (StatusType NOT IN (1, 2))) ", null, sqlParameters);
        }

        /// <summary>
        /// Writes one log row with Created set by the server clock. Null text becomes NULL, except
        /// Action, which becomes an empty string. An ID of zero or less is stored as NULL, so
        /// callers can pass 0 when they have no business, user or file. For example, a businessId
        /// of 0 is stored as a NULL Business_ID.
        /// </summary>
        public void AddPaymentLog(AutoReadEnum systemType, string action, int businessId, int userId, string message, string fileName, InvoicePaymentLogStatusType statusType, int invoicePaymentFileId = 0)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>();

            sqlParameters.Add(new SqlParameter("@SystemType", (int)systemType));
            sqlParameters.Add(new SqlParameter("@Action", action ?? string.Empty));
            sqlParameters.Add(new SqlParameter("@BusinessID", businessId > 0 ? businessId : DBNull.Value));
            sqlParameters.Add(new SqlParameter("@Message", message ?? (object)DBNull.Value));
            sqlParameters.Add(new SqlParameter("@UserID", userId > 0 ? userId : DBNull.Value));
            sqlParameters.Add(new SqlParameter("@InvoicePaymentFileID", invoicePaymentFileId > 0 ? invoicePaymentFileId : DBNull.Value));
            sqlParameters.Add(new SqlParameter("@FileName", fileName ?? (object)DBNull.Value));
            sqlParameters.Add(new SqlParameter("@StatusType", (int)statusType));

            DatabaseFactory.ExecuteNonQuery(
@"
INSERT INTO InvoicePaymentLog (SystemType, [Action], Created, Business_ID, Message, User_ID, InvoicePaymentFile_ID, FileName, StatusType)
VALUES (@SystemType, @Action, GETDATE(), @BusinessID, @Message, @UserID, @InvoicePaymentFileID, @FileName, @StatusType)", null, sqlParameters);
        }

        /// <summary>
        /// Returns log rows newest first. The LEFT JOIN keeps rows with no Business_ID, and those
        /// rows have a null CompanyName.
        /// </summary>
        public DataSet GetPaymentLogs(DateTime dateFrom, DateTime dateTo)
        {
            List<SqlParameter> sqlParameters = new List<SqlParameter>();

            // The range covers whole days. The time of dateFrom is dropped, and dateTo is moved to
            // midnight of the following day and used as an exclusive bound. For example, dateFrom
            // at 14:30 on day D and dateTo at 09:00 on day E select everything from 00:00 on D up
            // to, but not including, 00:00 on E+1.
            sqlParameters.Add(new SqlParameter("@DateFrom", dateFrom.Date));
            sqlParameters.Add(new SqlParameter("@DateTo", dateTo.Date.AddDays(1)));

            DataSet ds = DatabaseFactory.ExecuteDataSet(@"
SELECT ipl.Created, ma.CompanyName, ipl.FileName, ipl.Message, ipl.StatusType
FROM InvoicePaymentLog AS ipl
LEFT JOIN MainActor AS ma ON ma.ActorID = ipl.Business_ID
WHERE ipl.Created >= @DateFrom AND ipl.Created < @DateTo
ORDER BY ipl.Created DESC", null, sqlParameters);
            
            return ds;
        }
    }
}

/*
 * Reads and writes county billing data in SQL Server through DatabaseFactory, passing every caller
 * value as a SqlParameter. The settings lookups return a DataSet or null. The invoice query builds
 * its SQL text step by step from optional filters, and SaveCountyInvoiceNote stores one note per
 * row that query returns, keyed by JournalRowID. GetAndSetInvoiceID hands out consecutive invoice
 * numbers per business from a counter in BusinessActor. No state is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class CountyAccessor
    {
        /// <summary>
        /// Returns the four registration columns for one county actor. It returns null both when
        /// the actor has no CountyActor row and when the query throws, and the exception message
        /// only goes to the console, so callers cannot tell these cases apart and must check for
        /// null.
        /// </summary>
        internal DataSet GetCountyRegSettings(int countyActorID)
        {
            try
            {
                List<SqlParameter> pars = new List<SqlParameter>();
                pars.Add(new SqlParameter("@ActorID", countyActorID));

                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT RegExCertificateNr, DemandCertificateNr, CheckCertificateNr, DemandSpecialCondition " +
                    "from CountyActor WHERE ActorID = @ActorID", null, pars);

                if (ds.Tables[0].Rows.Count > 0)
                    return ds;
                return null;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
                return null;
            }
            
        }

        /// <summary>
        /// Lists county actors by joining MainActor to CountyActor, sorted by displayed name.
        /// Unlike the other lookups here, an empty result comes back as a DataSet with no rows, and
        /// exceptions reach the caller.
        /// </summary>
        internal DataSet GetAllCountyActors()
        {
            try
            {
                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT MainActor.ActorID, MainActor.DisplayedName " +
                    "FROM MainActor INNER JOIN CountyActor ON MainActor.ActorID = CountyActor.ActorID ORDER BY MainActor.DisplayedName");
                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Returns every CountyActor column plus the customer's CompanyName for active rows,
        /// ordered by company name. As in GetCountyRegSettings, it returns null when there are no
        /// rows or on any exception.
        /// </summary>
        internal DataSet GetCountySettings()
        {
            try
            {
                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT CountyActor.*, CompanyName from Customer " +
                    "JOIN CountyActor ON Customer.ActorID = CountyActor.ActorID WHERE Active = 1 ORDER BY CompanyName");

                if (ds.Tables[0].Rows.Count > 0)
                    return ds;
                return null;
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.Message);
                return null;
            }

        }

        /// <summary>
        /// Selects uninvoiced county journal rows (JC, Kode 32004, Fakturert = 0) for one business
        /// license. Each is paired with the journal row JP that shares its AnBetID, RID and BID,
        /// and JP supplies the patient and the Betaling amount. Example: countyID 5, empID 0 and
        /// fromDate MinValue filter only on JC.PID = 5 and JC.RID.
        /// </summary>
        internal DataSet GetCountyInvoiceData(int busID, int empID, int countyID, DateTime fromDate, DateTime toDate)
        {
            StringBuilder sqlWhere = new StringBuilder();
            sqlWhere.Append("SELECT JC.ID               AS JournalRowID, \n");
            sqlWhere.Append("       JC.Dato             AS Date, \n");
            sqlWhere.Append("       JC.PID              AS CountyID, \n");
            sqlWhere.Append("       JC.BID              AS EmployeeLicenseID, \n");
            sqlWhere.Append("       JC.RID              AS BusinessLicenseID, \n");
            sqlWhere.Append("       JC.AnBetID          AS AnBetID, \n");
            sqlWhere.Append("       P.ActorID, \n");
            sqlWhere.Append("       P.DisplayedPersonalNo, \n");
            sqlWhere.Append("       P.FirstName, \n");
            sqlWhere.Append("       P.LastName, \n");
            sqlWhere.Append("       P.FreePrescriptionCardNo, \n");
            sqlWhere.Append("       P.FreePrescriptionCardDate, \n");
            sqlWhere.Append("       P.FreePrescriptionCardDateEnd, \n");
            sqlWhere.Append("       P.CertificateNr, \n");
            sqlWhere.Append("       P.PreliminaryAssessmentNr, \n");
            sqlWhere.Append("       JC.Hon              AS CountyInvoice, \n");
            sqlWhere.Append("       B.Bel               AS PatientInvoice, \n");
            sqlWhere.Append("       FHP.Dato            AS FHPDate, \n");
            sqlWhere.Append("       SEPrerequest.Status AS FHPStatus, \n");
            sqlWhere.Append("       Note, \n");
            sqlWhere.Append("       CA.DemandSpecialCondition AS SpecialCondition \n");
            sqlWhere.Append("FROM   Journal JC \n");
            sqlWhere.Append("       JOIN Journal JP \n");
            sqlWhere.Append("         ON JC.AnBetID = JP.AnBetID \n");
            sqlWhere.Append("         AND JC.RID = JP.RID \n");
            sqlWhere.Append("         AND JC.BID = JP.BID \n");
            sqlWhere.Append("       JOIN Betaling B \n");
            sqlWhere.Append("         ON JP.FaktID = B.ID \n");
            sqlWhere.Append("       JOIN Patient P \n");
            sqlWhere.Append("         ON JP.PID = P.ActorID \n");
            sqlWhere.Append("       JOIN CountyActor CA \n");
            sqlWhere.Append("         ON JC.PID = CA.ActorID \n");
            // The FHP join matches only the journal row with the highest ID among the patient's
            // Kode 22301 rows outside InsuranceSystem 200807, so each patient gets at most one
            // FHPDate/FHPStatus. Patients with no such row still appear, with nulls.
            sqlWhere.Append("       LEFT JOIN Journal FHP \n");
            sqlWhere.Append("         ON JP.PID = FHP.PID \n");
            sqlWhere.Append("            AND FHP.Kode = 22301 \n");
            sqlWhere.Append("            AND FHP.InsuranceSystem <> 200807 \n");
            sqlWhere.Append("            AND FHP.ID = (SELECT Max(ID) \n");
            sqlWhere.Append("                          FROM   Journal \n");
            sqlWhere.Append("                          WHERE  Kode = 22301 \n");
            sqlWhere.Append("                                 AND InsuranceSystem <> 200807 \n");
            sqlWhere.Append("                                 AND PID = JP.PID) \n");
            sqlWhere.Append("       LEFT JOIN SEPrerequest \n");
            sqlWhere.Append("         ON FHP.RefTBID = SEPrerequest.SEPrerequestID \n");
            sqlWhere.Append("       LEFT JOIN CountyInvoice \n");
            // Joined on JC.ID, the same value returned as JournalRowID and used by
            // SaveCountyInvoiceNote, so a saved note appears on the next load.
            sqlWhere.Append("         ON JC.ID = CountyInvoice.JournalID \n");
            sqlWhere.Append("WHERE  JC.Kode = 32004 \n");
            sqlWhere.Append("       AND JC.Fakturert = 0 \n");
            // With countyID 0, the filter covers every active MainActor of ActorType -7 instead of
            // one county, and @CountyID is sent but not referenced.
            if (countyID == 0)
            {
                // Alle fylker i testmetoden
                sqlWhere.Append("       AND JC.PID IN (SELECT ActorID \n");
                sqlWhere.Append("                      FROM   MainActor \n");
                sqlWhere.Append("                      WHERE  ActorType = -7 AND Active = 1) \n");
            }
            else
            {
                sqlWhere.Append("       AND JC.PID = @CountyID \n");
            }
            // An empID of 0 or less drops the employee filter, while the business license filter
            // below is always applied.
            if (empID > 0)
            {
                sqlWhere.Append("       AND JC.BID = @EmployeeLicenseID \n");
            }
            sqlWhere.Append("       AND JC.RID = @BusinessLicenseID \n");
            if (fromDate != DateTime.MinValue)
            {
                // BETWEEN includes both ends, and toDate is only used when fromDate is set; a
                // toDate left at MinValue with a real fromDate matches no rows.
                sqlWhere.Append("       AND JC.Dato BETWEEN @FromDate AND @ToDate ");
            }

            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@CountyID", countyID));
            pars.Add(new SqlParameter("@EmployeeLicenseID", empID));
            pars.Add(new SqlParameter("@BusinessLicenseID", busID));

            if (fromDate != DateTime.MinValue)
            {
                pars.Add(new SqlParameter("@FromDate", fromDate));
                pars.Add(new SqlParameter("@ToDate", toDate));
            }

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlWhere.ToString(), null, pars, null, 0);

            return ds;

        }

        /// <summary>
        /// Updates the CountyInvoice row for this JournalID if one exists and inserts one
        /// otherwise, so repeated saves through this method overwrite the note instead of adding
        /// rows.
        /// </summary>
        internal void SaveCountyInvoiceNote(int JournalRowID, string note)
        {
            StringBuilder sb = new StringBuilder();
             
                    sb.Append("IF EXISTS (SELECT * \n");
                    sb.Append("           FROM   CountyInvoice \n");
                    sb.Append("           WHERE  JournalID = @JournalID) \n");
                    sb.Append("  BEGIN \n");
                    sb.Append("      UPDATE CountyInvoice \n");
                    sb.Append("      SET    Note = @Note \n");
                    sb.Append("      WHERE  JournalID = @JournalID \n");
                    sb.Append("  END \n");
                    sb.Append("ELSE \n");
                    sb.Append("  BEGIN \n");
                    sb.Append("      INSERT INTO CountyInvoice \n");
                    sb.Append("                  ([JournalID], \n");
                    sb.Append("                   [Note]) \n");
                    sb.Append("      VALUES      (@JournalID, \n");
                    sb.Append("                   @Note) \n");
                    sb.Append("  END ");

            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@JournalID", JournalRowID));
            pars.Add(new SqlParameter("@Note", note));

            DatabaseFactory.ExecuteNonQuery(sb.ToString(), null, pars);

        }

        /// <summary>
        /// Reserves the next invoice number in a single statement: the UPDATE increments InvoiceNo,
        /// and OUTPUT deleted returns the value from before the increment. Example: a stored 41
        /// returns 41 and leaves 42 for the next call. If no BusinessActor row has this ActorID,
        /// the result table is empty and Rows[0] throws.
        /// </summary>
        internal int GetAndSetInvoiceID(int busID)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("UPDATE BusinessActor SET InvoiceNo = InvoiceNo+1 \n");
            sb.Append("OUTPUT deleted.InvoiceNo WHERE ActorID=@BusinessID; \n");
            List<SqlParameter> pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@BusinessID", busID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, pars);
            return (int)ds.Tables[0].Rows[0][0];
        }
    }
}

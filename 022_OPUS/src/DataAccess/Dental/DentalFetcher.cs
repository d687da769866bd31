using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Data.Common;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public class DentalFetcher : General.OPUSFetcher
    {
        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public  DentalFetcher() : base()
        {
        }

        #endregion

	    #region Methods:Public

        /// <summary>
        /// PATIENT SIDE EXPORT TO FILE FUNCTIONALITY.
        /// </summary>
        /// <param name="lngFaktID">ID to fetch in datatable</param>
        /// <param name="faktPrice">The invoice amount (payers part)</param>
        /// <param name="faktDate">The invoice date</param>
        /// <param name="type">Which code to export as takst code (ProductID, PriceCode or TakstId)</param>
        /// <param name="countyCareModel">Care model of the county, returned as a column</param>
        /// <param name="countyActorId">Actor id of the county, returned as a column</param>
        /// <param name="isSymfoni">Whether the export is to Symfoni (then receipt count rows are included)</param>
        /// <returns>The fetched dataset</returns>
        public DataSet ExportReceiptsToFile(int lngFaktID, double faktPrice, DateTime faktDate, OPUS.Main.eInvoiceExportType type, string countyCareModel, int countyActorId, bool isSymfoni = false)
        {
            DataSetToUse = new DataSet();

            //Define the select command
            string selectFaktSql = "SELECT '" + (countyCareModel ?? "").Replace("'", "''") + "' AS CountyCareModel, " + countyActorId.ToString() +"AS CountyActorId, "; 
            selectFaktSql += "ActorId, OrgNo, AccountNumber, ClinicNo, CostCenter, Journal.Dato, CompanyName, Bet.OCR, Bet.No As BetNo "; 
            selectFaktSql += "FROM Business LEFT JOIN Journal ON BusinessLicenseID = RID LEFT JOIN Betaling as Bet ON Journal.FaktID = Bet.ID ";
            // The first result is the invoice header, taken from the invoice line with code 22000.
            selectFaktSql += "WHERE FaktID = " + lngFaktID.ToString() + " AND Kode = 22000";
            selectFaktSql += Environment.NewLine;

            /*NOTE: If changing the select statement below the amount generated in the invoice may be wrong
             * in special cases, please control this data generation with example file "example_qa3.txt"
             * in 5.2_v161 project folder
             */
            selectFaktSql += " " + Environment.NewLine;
            // Brutto is the invoice fee plus the net fee of the matched line. For example, FaktHon
            // 150 and Hon 600 give Brutto 750, PatAvg 150 and Netto 600.
            selectFaktSql += "SELECT J1.ID, J1.FaktID, J1.Dato, J1.RID, J3.FaktHon + J2.Hon AS Brutto ," +
                "J3.FaktHon AS PatAvg , J2.Hon AS Netto " + Environment.NewLine;
            selectFaktSql += "INTO #Temp " + Environment.NewLine;
            // The WHERE clause on J1, J2 and J3 removes the null rows that the RIGHT JOINs would
            // add, so in effect these are inner joins.
            selectFaktSql += "FROM Journal AS J1 RIGHT JOIN Journal AS J2 ON J1.AnBetID = J2.AnbetID  AND J1.BID = J2.BID AND "+ 
                "J1.RID = J2.RID RIGHT JOIN Journal AS J3 ON J1.FaktID = J3.FaktID " + Environment.NewLine;
            selectFaktSql += "WHERE  J1.Kode = 32003 AND J2.Kode = 32004 AND J3.Kode = 22000 " + Environment.NewLine;
            selectFaktSql += "AND J1.AnbetID IN (SELECT AnbetID FROM Journal WHERE FaktID = " + lngFaktID.ToString() + 
                " AND NOT AnBetID IS NULL) " + Environment.NewLine;
            // Only rows for the same RID as this invoice's code 22000 line are kept. TOP 1 picks
            // one RID if there are several.
            selectFaktSql += "AND J1.RID = (SELECT TOP 1 RID FROM Journal WHERE FaktID = " + lngFaktID.ToString() + 
                " AND Kode = 22000) " + Environment.NewLine;
            selectFaktSql += " " + Environment.NewLine;
            selectFaktSql += "SELECT J.ID as UniqueID, J.Kode, P.CustomerNo, P.DisplayedPersonalNo, P.CertificateNr, " +
                "P.PreliminaryAssessmentNr, P.FreePrescriptionCardNo, P.FreePrescriptionCardDate, P.FreePrescriptionCardDateEnd, P.SpecialCondition, "+
                "B.CompanyName, T1.*, (SELECT SUM(Netto) FROM #TEMP) AS TotalNetto" + Environment.NewLine;

            // Only the source column changes. The output column is always named TakstId, so the
            // readers of the export do not depend on the export type.
            switch (type)
            {
                case eInvoiceExportType.ProductID:
                    selectFaktSql += ", J.InternalCode AS TakstId" + Environment.NewLine;
                    break;
                case eInvoiceExportType.PriceCode:
                    selectFaktSql += ", J.PriceCode AS TakstId" + Environment.NewLine;
                    break;
                default:
                    selectFaktSql += ", J.TakstId" + Environment.NewLine;
                    break;
            }

            selectFaktSql += ", J.BehDato, J.Tann, J.Jaw, J.Hon, J.DiagnosisCode, J.Tekst, J.UtskTekst, J.TidsDebTid" + Environment.NewLine;
            selectFaktSql += "FROM Journal AS J LEFT JOIN Business AS B ON J.RID = B.BusinessLicenseID LEFT JOIN "+ 
                "#Temp AS T1 ON T1.FaktID=J.FaktID LEFT JOIN Patient AS P ON J.PID = P.ActorID " + Environment.NewLine;
            selectFaktSql += "WHERE J.Kode <> 22000 AND J.Kode <> 32003 ";

            //Don't export receipt count if exporting to symfoni
            if (!isSymfoni)
            {
                // The receipt-count codes from 2000 to 2400 are dropped, except for Symfoni
                // exports, which keep them.
                selectFaktSql += "AND NOT (J.Kode >= 2000 AND J.Kode <= 2400) ";
            }

            // The detail rows only cover invoices that appear in #Temp. If #Temp is empty, the
            // second table has no rows.
            selectFaktSql += "AND NOT (J.Kode = 2500 AND J.Takst IS NULL) AND J.Kode <>3200 AND J.FaktID IN (SELECT T2.FaktID FROM #Temp AS T2) ORDER BY J.FaktID ASC" + Environment.NewLine;
            selectFaktSql += " " + Environment.NewLine;
            // The temp table is dropped in the same batch. If the batch stops with an error before
            // this line, #Temp stays until the connection closes.
            selectFaktSql += "DROP TABLE #TEMP" + Environment.NewLine;
            SelectString = selectFaktSql;

            //Define select command parameters
            selectParamsArrList = new ArrayList();

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            // The batch returns two result sets. Table is the header and Table1 is the detail
            // rows. #Temp is filled with SELECT INTO, which returns no result set, so it does not
            // shift these two.
            tableMap.Add(new DataTableMapping("Table", "fakturaLista")); //Table, invoice list. (Composite of several invoices and patients)
            tableMap.Add(new DataTableMapping("Table1", "faktura")); //Table1, invoice.
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }
        #endregion

    } // end of class DentalFetcher
}

/*
 * Builds a general-ledger text file for one economy export and writes it to a configured folder. A
 * fixed, ordered list of internal accounts, filled once by the static constructor and shared by
 * all instances, drives both methods that write data. OrganiseAndWriteEcoExportItemLines records a
 * non-zero item line per account through the export provider. PerformExport then walks the same
 * list and takes each account's amount from a stored item row, or from the account data passed in
 * when there is none. For the fee accounts it rebuilds the amounts per BID from journal queries
 * and emits one AgressoExport line per BID; every other account gives one line. The lines are
 * joined into one file named from the reference date and the export number.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.DA.ADO;
using System.Data.SqlClient;
using System.Data;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Helpers;
using Rallavik.BusinessLogic.Helpers;
using OPUS.Main;
using OPUS.General;

namespace OPUS.BusinessLogic.Controllers
{
#pragma warning disable CS0168 // variable initialized but not used
#pragma warning disable CS0168 // variable initialized but not used

    /// <summary>
    /// Apart from the list of accounts, all state is lazily created helpers: a logger, a settings
    /// controller and an export provider, each built on first use unless a setter has supplied one.
    /// </summary>
    public class AgressoController : IEconomyExport, IDisposable
    {
        private ServiceLogger<AgressoController> _logger;
        private SettingController _settingsController;

        /// <summary>
        /// Static and internal, so every instance and any code in the assembly sees the same list.
        /// Its order matters: PerformExport handles FeeSpecialCounty before Fee, and Fee adds the
        /// amounts FeeSpecialCounty gathered.
        /// </summary>
        internal static List<EconomiAccountInternNo> AccountsToIncludeInExports;
        public int NumberOfFiles { get; set; }
        /// <summary>
        /// Used in two ways: in a journal query as the PID of the special county, and as a switch
        /// where zero leaves out the special county amounts in the Fee branch.
        /// </summary>
        public int SpecialCounty { get; set; }

        /// <summary>
        /// Creates a logger on first read, so callers never get null unless a setter stores null.
        /// Even then, the next read builds a new one.
        /// </summary>
        protected ServiceLogger<AgressoController> logger
        {
            get
            {
                if (_logger == null)
                {
                    _logger = new ServiceLogger<AgressoController>();
                }
                return _logger;
            }
            set { _logger = value; }
        }

        /// <summary>
        /// Same lazy pattern as logger. Dispose clears the field, so a later read builds a new
        /// SettingController.
        /// </summary>
        public SettingController settingsController
        {
            get
            {
                if (_settingsController == null)
                {
                    _settingsController = new SettingController();
                }
                return _settingsController;
            }
            set { _settingsController = value; }
        }

        /// <summary>
        /// One step per account in the shared list. The static constructor adds 27 accounts, so
        /// this is 27 unless the list is replaced.
        /// </summary>
        int IEconomyExport.ExpectedNumberOfStepsDuringExport
        {
            get { return AccountsToIncludeInExports.Count; }
        }

        private EconomyExportProviderBase _exportProvider;

        /// <summary>
        /// Every dataset and transaction call in this class goes through this single provider.
        /// Assigning a different provider before an export redirects all of them together.
        /// </summary>
        internal EconomyExportProviderBase exportProvider
        {
            get
            {
                if (_exportProvider == null)
                {
                    _exportProvider = new EconomyExportProviderBase();
                }
                return _exportProvider;
            }
            set
            {
                _exportProvider = value;
            }
        }


        /// <summary>
        /// Passes through to the provider, so item rows written by the provider can be read back
        /// here with the same export ID.
        /// </summary>
        internal dsEcoExport dsEcoExport
        {
            get { return exportProvider.dsEcoExport; }
        }


        internal dsAccounts dsAccounts
        {
            get { return exportProvider.dsAccounts; }
        }


        /// <summary>
        /// Writes one item line per listed account that has a non-zero amount, each tagged with the
        /// short name from getKIInternalAccountName. Zero amounts get no line. For those accounts
        /// PerformExport then finds no stored row and falls back to accountInfo, which gives zero
        /// again, so nothing is exported for them.
        /// </summary>
        void IEconomyExport.OrganiseAndWriteEcoExportItemLines(int ecoExportID, ExportEconomyAccounts accountInfo)
        {
            double tempAmount = 0;
            string internalName = "";
            foreach (EconomiAccountInternNo tmpInterAccount in AccountsToIncludeInExports)
            {
                tempAmount = accountInfo.GetAmount(tmpInterAccount);

                if (tempAmount != 0) //don''t write the amount if it is zero
                {
                    var externalNumber = dsAccounts.GetExternalNumber(tmpInterAccount);
                    // Many accounts map to an empty string, so most item lines carry an empty
                    // name.
                    internalName = getKIInternalAccountName(tmpInterAccount);
                    exportProvider.WriteEcoExportItemLine(ecoExportID, tmpInterAccount, tempAmount, internalName);
                }
            }
        }

        /// <summary>
        /// Maps an internal account to a short tag: "FK", "SSL" or "ANNFI" for the cases listed
        /// with them, and an empty string for every other case and for any unlisted value through
        /// default.
        /// </summary>
        private static string getKIInternalAccountName(EconomiAccountInternNo internalNumber)
        {
            switch (internalNumber)
            {
                case EconomiAccountInternNo.Cash :
                    return "" ;
                case EconomiAccountInternNo.Card :
                    return "" ;
                case EconomiAccountInternNo.CashCard :
                    return "" ;
                case EconomiAccountInternNo.Payable :
                    return "";
                case EconomiAccountInternNo.PayableNotInvoiced :
                    return "" ;
                case EconomiAccountInternNo.Bank :
                    return "" ;
                case EconomiAccountInternNo.POST :
                    return "";
                case EconomiAccountInternNo.SFU :
                    return "FK";
                case EconomiAccountInternNo.SFUNotInvoiced :
                    return "FK";
                case EconomiAccountInternNo.Fee :
                    return "";
                case EconomiAccountInternNo.Landsting :
                    return "SSL";
                case EconomiAccountInternNo.FeeFK :
                    return "FK";
                case EconomiAccountInternNo.FeeLandsting :
                    return "SSL";
                case EconomiAccountInternNo.ChangesFeeFK :
                    return "FK";
                case EconomiAccountInternNo.CentralPayment :
                    return "";
                case EconomiAccountInternNo.Loss :
                    return "";
                case EconomiAccountInternNo.Sales12 :
                    return "";
                case EconomiAccountInternNo.Sales25 :
                    return "";
                case EconomiAccountInternNo.Discount :
                    return "";
                case EconomiAccountInternNo.OtherFinanceInc :
                    return "";
                case EconomiAccountInternNo.GiftCertificate :
                    return "";
                case EconomiAccountInternNo.DayCashIncoming :
                    return "";
                case EconomiAccountInternNo.OutStanding :
                    return "";
                case EconomiAccountInternNo.Invoiced :
                    return "";
                case EconomiAccountInternNo.InvoiceFees :
                    return "";
                case EconomiAccountInternNo.InvoicedFK :
                    return "FK";
                case EconomiAccountInternNo.PayedFK :
                    return "FK";
                case EconomiAccountInternNo.LossFK :
                    return "FK";
                case EconomiAccountInternNo.FeeSpecialCounty :
                    return "";
                case EconomiAccountInternNo.OutStandingSpecialCounty :
                    return "";
                case EconomiAccountInternNo.InvoicedSpecialCounty :
                    return "";
                case EconomiAccountInternNo.AnBet :
                    return "ANNFI";
                case EconomiAccountInternNo.InbetMFaktura :
                    return "";
                case EconomiAccountInternNo.GiftCertificate2 :
                    return "";
                case EconomiAccountInternNo.RecycledCustomerLoss :
                    return "";
                default :
                    return "";

            }
        }

        // The interface's form without a reference date: the export of today, under the export's own number.
        bool IEconomyExport.PerformExport(int ecoExportID, ExportEconomyAccounts accountInfo)
        {
            return PerformExport(ecoExportID, accountInfo);
        }

        /// <summary>
        /// Only forwards to the provider. isExternal defaults to false, and the returned number is
        /// whatever the provider gives back.
        /// </summary>
        public int WriteEcoExportLine(bool isExternal = false)
        {
            return exportProvider.WriteEcoExportLine(isExternal);
        }


        /// <summary>
        /// Returns true only when at least one non-zero line was built and the file was written. It
        /// returns false, and writes no file, when every account's amount comes to zero.
        /// </summary>
        public bool PerformExport(int ecoExportID, ExportEconomyAccounts accountInfo, DateTime? refDate = null, string exportNumber = null)
        {
            // With no reference date, the current local time is used. It then sets both the date
            // part of the file name and the date passed to each AgressoExport line.
            if (refDate == null)
            {
                refDate = DateTime.Now;
            }
            string Invoice = "";
            string exportFolder = GetExportFolder();
            string ecoExpId = ecoExportID.ToString();

            // A non-empty exportNumber replaces the numeric ID only in the file name. The ID
            // itself is still passed to every AgressoExport line.
            if (!string.IsNullOrEmpty(exportNumber))
            {
                ecoExpId = exportNumber;
            }

            string exportToAspect = "";
            string fileName = null;
            string fileContent = "";
            string pathAndFile;
            int externalAccount;
            double amount;
            dsEcoExport.EcoExportItemRow itemRow = null;
            AgressoExport tmpAgresso;
            int criIDAgresso = 0;

            // Filled by the FeeSpecialCounty branch as (BID, amount) pairs and read later by the
            // Fee branch. This only works because FeeSpecialCounty comes earlier in the account
            // list.
            List<Tuple<int, double>> specialCountyIdsWithAmount = new List<Tuple<int, double>>();
            logger.Info("Exporting data to Agresso...");
            // Every pass resets criIDAgresso to the active employee's licence ID. Only the per-BID
            // branches overwrite it, so the plain branch at the end always uses the licence ID.
            foreach (EconomiAccountInternNo intAcc in AccountsToIncludeInExports)
            {
                //Ta account-no och belopp från EcoexportItem med EcoexortID och AccountINtern-values
                criIDAgresso = OpusInformation.ActiveEmployee_LicenceID;
                // A stored item row for this export and account takes precedence. Its external
                // account and amount win over the live values in dsAccounts and accountInfo.
                itemRow = dsEcoExport.GetEcoExportItemRow(ecoExportID, intAcc);
                if (itemRow != null)
                {
                    externalAccount = itemRow.ExternalAccount;
                    amount = itemRow.Amount;
                }
                else
                {
                    externalAccount = dsAccounts.GetExternalNumber(intAcc);
                    amount = accountInfo.GetAmount(intAcc);
                }
                // For the three fee accounts this check only decides whether the branch runs.
                // Their exported amounts are then recomputed from the journal, so a non-zero
                // stored amount can still produce no lines.
                if (amount != 0.0) //write only when not 0
                {
                    DataSet DS;
                    // Splits the fee across BIDs. For each BID the loop scans all fee rows, not
                    // just that BID's rows. For each row with Kode "32003" that is linked by
                    // AnBetID to a journal entry of the special county, it adds that row's Hon
                    // scaled by the BID's share of the invoice's net fee.
                    if (intAcc == EconomiAccountInternNo.FeeSpecialCounty)
                    {
                        DS = GtalsaNixDS(ecoExportID, intAcc);

                        // The BIDs come from journal rows of this export and from any journal row
                        // that shares an invoice (FaktID) with them, so a BID can appear even when
                        // it has no row of its own in this export.
                        foreach (int bID in GetBIDs(ecoExportID))
                        {
                            amount = 0;
                            foreach (DataRow dr in DS.Tables[0].Rows)
                            {
                                Invoice = dr["RID"].ToString();
                                // Kode is compared as text here. The Fee branch casts the same
                                // column to Int16.
                                if (dr["Kode"].ToString() == "32003")
                                {
                                    // Only rows whose AnBetID also appears on a journal row with
                                    // PID equal to SpecialCounty count. When SpecialCounty is 0,
                                    // the match is on PID 0.
                                    if (DatabaseFactory.ExecuteDataSet("SELECT ID FROM Journal WHERE PID = " + SpecialCounty.ToString() + " AND " +
                                                           " AnBetID = (SELECT AnBetID FROM Journal WHERE ID = " + dr["ID"].ToString() + ")").Tables[0].Rows.Count > 0)
                                    {
                                        List<SqlParameter> parameters = new List<SqlParameter>();
                                        parameters.Add(new SqlParameter("@FaktID", dr["FaktID"].ToString()));
                                        parameters.Add(new SqlParameter("@BID", bID));
                                        // Sends two queries in one batch. The first sums Hon and
                                        // TechnicanAmount over the whole invoice without the
                                        // listed codes. The second does the same but only for the
                                        // current BID.
                                        DataSet ds2 = DatabaseFactory.ExecuteDataSet("select sum(Hon) as Hon, sum(TechnicanAmount) as TechHon from journal where FaktID = @FaktId AND NOT Kode IN (32003, 27500, 29397,2400);" +
                                                            "select sum(Hon) as Hon, sum(TechnicanAmount) as TechHon from journal where FaktID = @FaktId AND NOT Kode IN (32003, 27500, 29397,2400) AND BID = @BID", null, parameters);

                                        // NullToDouble is used because SUM returns NULL when no
                                        // rows match. Each total is net of technician amounts: Hon
                                        // minus TechnicanAmount.
                                        double total = (OpusConvertDBNull.NullToDouble(ds2.Tables[0].Rows[0][0]) - OpusConvertDBNull.NullToDouble(ds2.Tables[0].Rows[0][1]));
                                        double invoice = (OpusConvertDBNull.NullToDouble(ds2.Tables[1].Rows[0][0]) - OpusConvertDBNull.NullToDouble(ds2.Tables[1].Rows[0][1]));

                                        // Both totals must be non-zero: a zero total would divide
                                        // by zero, and a zero invoice share adds nothing. Example:
                                        // invoice net 1000, this BID's net 250, row Hon 400 gives
                                        // 250 / 1000 * 400 = 100.
                                        if (total != 0 && invoice != 0)
                                        {
                                            amount += invoice / total * (double) dr["Hon"];
                                        }
                                    
                                    }
                                }
                            }
                            if (amount != 0)
                            {
                                // The BID itself is passed as the second argument. Invoice holds
                                // the RID of the last row scanned, whichever BID that row belonged
                                // to.
                                tmpAgresso = new AgressoExport(externalAccount, bID, exportToAspect, amount, ecoExportID, refDate.Value,
                                        Invoice, exportNumber);

                                fileContent = fileContent + tmpAgresso.ToAgreessoGL07();
                                logger.Info("Agresso data: [" + fileContent + "]");
                                fileContent = fileContent +Environment.NewLine;

                                // Add to special county specific list for later reference.
                                specialCountyIdsWithAmount.Add(new Tuple<int, double>(bID, amount));
                            }
                        }
                        continue;
                    } 
                    else if(intAcc == EconomiAccountInternNo.Fee)
                    {
                        // The same journal query as the special county branch, with no code
                        // restriction.
                        DS = GtalsaNixDS(ecoExportID, intAcc);

                        // For each BID the amount is rebuilt from zero from that BID's rows only.
                        // Each row that has a Hon value first has its TechnicanAmount subtracted.
                        foreach (int bID in GetBIDs(ecoExportID))
                        {
                            amount = 0;
                            foreach (DataRow dr in DS.Tables[0].Rows)
                            {
                                if ((int)dr["BID"] == bID)
                                {
                                    Invoice = dr["RID"].ToString();
                                    criIDAgresso = (int)dr["BID"];

                                    // Rows with an empty Hon are skipped entirely, so their
                                    // TechnicanAmount is not subtracted either.
                                    if (!string.IsNullOrEmpty(dr["Hon"].ToString()))
                                    {
                                        if (!string.IsNullOrEmpty(dr["TechnicanAmount"].ToString()))
                                        {
                                            amount -= (double)dr["TechnicanAmount"];
                                        }

                                        if (!string.IsNullOrEmpty(dr["Kode"].ToString()))
                                        {
                                            // For the three listed codes the technician amount is
                                            // still subtracted but Hon is not added. Example: a
                                            // row with Hon 500 and TechnicanAmount 100 adds 400,
                                            // while a row with one of these codes, Hon 200 and
                                            // TechnicanAmount 30 adds -30.
                                            if ((System.Int16)dr["Kode"] != 27500 && (System.Int16)dr["Kode"] != 29397 && (System.Int16)dr["Kode"] != 2400)
                                            {
                                                amount += (double)dr["Hon"];
                                            }
                                        }
                                        else
                                        {
                                            // A row with an empty Kode always has its Hon counted.
                                            amount += (double)dr["Hon"];
                                        }
                                    }
                                }                                
                            }

                            // If there is a special county with amounts, add them 
                            if (SpecialCounty != 0)
                            {
                                // Adds every special county amount recorded for this BID. The
                                // special county lines were already written with a positive sign,
                                // and their amount is negated here together with the fee. Example:
                                // a fee of 400 plus a special county amount of 100 is exported as
                                // -500.
                                foreach (Tuple<int, double> specialCounty in specialCountyIdsWithAmount)
                                {
                                    if (specialCounty.Item1 == bID)
                                    {
                                        amount += specialCounty.Item2;
                                    }
                                }
                            }

                            // BIDs whose net comes to zero get no line. Invoice and criIDAgresso
                            // then keep the values from the last BID that had rows.
                            if (amount != 0)
                            {
                                amount = amount * -1; //All amounts exported as fees must be negative
                                tmpAgresso = new AgressoExport(externalAccount, criIDAgresso, exportToAspect, amount, ecoExportID, refDate.Value,
                                    Invoice, exportNumber);

                                fileContent = fileContent + tmpAgresso.ToAgreessoGL07();
                                logger.Info("Agresso data: [" + fileContent + "]");
                                fileContent = fileContent + Environment.NewLine;
                            }
                        }
                        continue;
                    }
                    else if (intAcc == EconomiAccountInternNo.FeeFK)
                    {
                        // For FeeFK the query keeps only the three FK codes, so no further code
                        // check is needed here.
                        DS = GtalsaNixDS(ecoExportID, intAcc);

                        foreach (int bID in GetBIDs(ecoExportID))
                        {
                            amount = 0;
                            foreach (DataRow dr in DS.Tables[0].Rows)
                            {
                                if ((int)dr["BID"] == bID)
                                {
                                    Invoice = dr["RID"].ToString();
                                    criIDAgresso = (int)dr["BID"];

                                    if (!string.IsNullOrEmpty(dr["Hon"].ToString()))
                                    {
                                        if (!string.IsNullOrEmpty(dr["TechnicanAmount"].ToString()))
                                        {
                                            amount -= (double)dr["TechnicanAmount"];
                                        }

                                        // Each row with a Hon value adds Hon minus any
                                        // TechnicanAmount. Unlike Fee, these amounts are not
                                        // negated.
                                        amount += (double)dr["Hon"];
                                    }
                                }                                
                            }

                            if (amount != 0)
                            {
                                tmpAgresso = new AgressoExport(externalAccount, criIDAgresso, exportToAspect, amount, ecoExportID, refDate.Value,
                                    Invoice, exportNumber);

                                fileContent = fileContent + tmpAgresso.ToAgreessoGL07();
                                logger.Info("Agresso data: [" + fileContent + "]");
                                fileContent = fileContent + Environment.NewLine;
                            }
                        }
                        continue;
                    }
                    else
                    {
                        // Every non-fee account uses one line with the active business licence as
                        // its invoice field and the amount chosen above, whichever sign it has.
                        Invoice = OpusInformation.ActiveBusiness_BusinessLicense.ToString();
                        tmpAgresso = new AgressoExport(externalAccount, criIDAgresso, exportToAspect, amount, ecoExportID, refDate.Value, Invoice, exportNumber);
                        fileContent = fileContent + tmpAgresso.ToAgreessoGL07();
                        logger.Info("Agresso data: [" + fileContent + "]");
                        fileContent = fileContent + Environment.NewLine;
                    }
                }
            }

            // An empty buffer means no line was built, so neither a file nor an empty file is
            // written.
            if (fileContent != "")
            {
                // For example, export ID 42 with no exportNumber gives "OP", then the six-digit
                // date in yyMMdd form, then "42.txt".
                fileName = string.Format("OP{0}{1}.txt", refDate.Value.ToString("yyMMdd"), ecoExpId);
                pathAndFile = Path.Combine(exportFolder, fileName);
                logger.Info("Writing agresso file to: " + pathAndFile);
                // WriteAllText replaces any existing file with the same name, so exporting the
                // same number twice on one date overwrites the earlier file.
                File.WriteAllText(pathAndFile, fileContent); // Skriva i filen
                logger.Info("File written successfully.");
                return true;
            }
            return false;
        }


        /// <summary>
        /// Each BID appears once because of DISTINCT. Rows are included either by their own
        /// EcoExport_ID or because they share a FaktID with a row of this export.
        /// </summary>
        private List<int> GetBIDs(int ecoExportID)
        {
            var returnList = new List<int>();

            StringBuilder sqlBuilder = new StringBuilder();
            sqlBuilder.Append("SELECT DISTINCT BID \n");
            sqlBuilder.Append("FROM   journal \n");
            sqlBuilder.Append("WHERE  EcoExport_ID = " + ecoExportID.ToString() + " \n");
            sqlBuilder.Append("        OR FaktID IN (SELECT FaktID \n");
            sqlBuilder.Append("                      FROM   Journal \n");
            sqlBuilder.Append("                      WHERE  EcoExport_ID = " + ecoExportID.ToString() + ") ");

            foreach (DataRow row in DatabaseFactory.ExecuteDataSet(sqlBuilder.ToString()).Tables[0].Rows)
            {
                returnList.Add((int)row["BID"]);
            }
            return returnList;
        }

        /// <summary>
        /// Returns all journal rows of the export, joined to their main actor, without the listed
        /// codes and the listed actor type, sorted by BID. Table 0 is the only table the callers
        /// read.
        /// </summary>
        private static DataSet GtalsaNixDS(int ecoExportID, EconomiAccountInternNo internalAccount)
        {
            string sql = "SELECT * FROM Journal Inner Join MainActor ON Journal.PID = MainActor.ActorID WHERE EcoExport_ID=" + ecoExportID.ToString();
            sql = sql + " AND Kode <> 22000 AND Kode <> 2000 AND Kode <> 2100 AND Kode <> 2200 AND Kode <> 3000 AND Kode <> 2500  AND Kode <> 2300"; 

            // Only FeeFK is narrowed further, to the three codes its branch sums. Fee and
            // FeeSpecialCounty get the wider set.
            if (internalAccount == EconomiAccountInternNo.FeeFK)
            {
                sql = sql + " AND (Kode = 32000 OR Kode = 32001 OR Kode = 32010)";
            }
            sql = sql + " AND MainActor.ActorType <> -32000 ORDER BY BID";
            return DatabaseFactory.ExecuteDataSet(sql);
        }

        /// <summary>
        /// Setting 9000 with the accounting export folder key gives the target folder. An empty
        /// value falls back to the root of drive C.
        /// </summary>
        private string GetExportFolder()
        {
            string exportFolder = settingsController.GetSetting(9000, (byte)OtherSettings.AccountingFileExportFolder).ToString();  
            if (string.IsNullOrEmpty(exportFolder.ToString()))
            {
                exportFolder = "C:\\";
            }
            return exportFolder;
        }


        /// <summary>
        /// The three transaction methods only forward to exportProvider. Calls made through the
        /// same provider share whatever transaction it has open.
        /// </summary>
        public void BeginTransaction()
        {
            exportProvider.BeginTransaction();
        }

        public void CommitTranscation()
        {
            exportProvider.CommitTranscation();
        }
        
        public void RollbackTransaction()
        {
            exportProvider.RollbackTransaction();
        }

        /// <summary>
        /// Only the export provider is disposed. The settings controller and logger references are
        /// just dropped, so their getters would create new ones if the instance were used again.
        /// </summary>
        public void Dispose()
        {
            if (_settingsController != null)
            {
                _settingsController = null;
            }
            if (_exportProvider != null)
            {
                _exportProvider.Dispose();
            }
            if (_logger != null)
            {
                _logger = null;
            }

         }



        /// <summary>
        /// Runs once per application domain, before first use of the class. It sets the account
        /// list and its order, which both the step count and the export loop follow.
        /// </summary>
        static AgressoController()
        {
            List<EconomiAccountInternNo> temp = new List<EconomiAccountInternNo>();

            // Placed first so its per-BID amounts are already collected when Fee is handled.
            temp.Add(EconomiAccountInternNo.FeeSpecialCounty);
            // Fee reads the (BID, amount) pairs left by FeeSpecialCounty, so it must stay after
            // that entry.
            temp.Add(EconomiAccountInternNo.Fee);
            temp.Add(EconomiAccountInternNo.Technician);
            temp.Add(EconomiAccountInternNo.Landsting);
            temp.Add(EconomiAccountInternNo.PayableNotInvoiced);
            temp.Add(EconomiAccountInternNo.Payable);
            temp.Add(EconomiAccountInternNo.SFUNotInvoiced);
            temp.Add(EconomiAccountInternNo.SFU);
            temp.Add(EconomiAccountInternNo.Cash);
            temp.Add(EconomiAccountInternNo.Card);
            temp.Add(EconomiAccountInternNo.CashCard);
            temp.Add(EconomiAccountInternNo.POST);
            temp.Add(EconomiAccountInternNo.Bank);
            temp.Add(EconomiAccountInternNo.Vat1);
            temp.Add(EconomiAccountInternNo.Vat2);
            // FeeFK uses its own code filter and is not combined with either of the earlier fee
            // accounts.
            temp.Add(EconomiAccountInternNo.FeeFK);
            temp.Add(EconomiAccountInternNo.FeeLandsting);
            temp.Add(EconomiAccountInternNo.Sales);
            temp.Add(EconomiAccountInternNo.Loss);
            temp.Add(EconomiAccountInternNo.Interest);
            temp.Add(EconomiAccountInternNo.FinanceInc);
            temp.Add(EconomiAccountInternNo.AnBet);
            temp.Add(EconomiAccountInternNo.OutStanding);
            temp.Add(EconomiAccountInternNo.CentrInbet);
            temp.Add(EconomiAccountInternNo.OutStandingSpecialCounty);
            temp.Add(EconomiAccountInternNo.InvoicedSpecialCounty);
            // Discount ends the list. Any account added later is exported after it, through the
            // plain single-line branch unless a new case is added to the loop.
            temp.Add(EconomiAccountInternNo.Discount);

            AccountsToIncludeInExports = temp;
        }
    }
}

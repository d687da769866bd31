/*
 * Builds a Kela settlement file for one patient invoice and stores the FiClaimMessage rows that
 * track such claims. CreateKELAFile reads the journal rows tied to the invoice and appends
 * KelaExport records to the shared _kelaRows list in file order. That order is an E2 settlement
 * start, then for every returned TVRID row an M1 payment start, H1/H2 blocks per visit date, T1/T2
 * x-ray and lab blocks and an M2 payment end, and finally N1 and N2 closing records. Every record
 * takes its serial number from the shared Counter at the moment it is created, so moving a call
 * changes both the file layout and the numbering. The settlement start date and number are only
 * known after the loop, so the E2 record is patched before SendToKela asks the user where to write
 * the lines. The public database methods read, insert, update and delete FiClaimMessage and
 * FiClaimMessageTreatments rows.
 */
namespace OPUS.BusinessLogic.Controllers
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Linq;
    using OPUS.BusinessLogic.Attributes;
    using OPUS.BusinessLogic.Entities;
    using OPUS.DataAccess;
    using OPUS.DataAccess.Main;
    using System.Globalization;
    using System.IO;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using OPUS.Data.Main;
    using OPUS.BusinessLogic.DA;

    /// <summary>
    ///     Kela claim controller.
    /// </summary>
    [Controller]
    public class KelaController
    {
        /// <summary>
        /// Opened in the default handler through ShellExecute right after a file has been written
        /// successfully.
        /// </summary>
        private const string KelaBruksAnvisningURL = "https://sol.itella.net/c/ec/kela-tilitys";

        /// <summary>
        /// Backing store for Counter, the serial number given to the next KelaExport record that is
        /// created.
        /// </summary>
        private int _counter;
        /// <summary>
        /// Replaced for every payment by CreateStartingRecordOfThePayment with the employee of that
        /// payment's BID and read within the same call to build the payment identifiers.
        /// </summary>
        private DataSet _dsEmployee;
        /// <summary>
        /// Date cutoffs for the examination checks: an SAA02 row counts only from StartOf2015 on,
        /// an SAA03 row only from StartOf2017 on, and SAA01 has no cutoff.
        /// </summary>
        private readonly DateTime StartOf2015 = new DateTime(2015, 1, 1);
        private readonly DateTime StartOf2017 = new DateTime(2017, 1, 1);

        /// <summary>
        /// The setter keeps the serial below 100: any assigned value of 100 or more stores 0. For
        /// example, at 99 the statement Counter++ assigns 100, so 0 is stored and the next record
        /// gets serial 0. Negative values are stored unchanged.
        /// </summary>
        private int Counter
        {
            get
            {
                return _counter;
            }
            set
            {
                if (value < 100)
                    _counter = value;
                else
                    _counter = 0;
            }
        }

        /// <summary>
        /// Records in the order they are written to the file. The list lives as long as the
        /// controller instance, and CreateKELAFile only ever adds to it.
        /// </summary>
        private readonly List<KelaExport> _kelaRows = new List<KelaExport>();

        /// <summary>
        /// Returns the same claim object with SettlementYear and SettlementNumber set once the file
        /// has been written. It returns null when the invoice query yields no rows or when
        /// SendToKela reports that nothing was saved. The method reads claim.FaktID, ProviderID and
        /// OrgNr and uses the instance state (Counter, _kelaRows, _dsEmployee) throughout.
        /// </summary>
        public FiClaimMessage CreateKELAFile(FiClaimMessage claim)
        {
            int invoiceId = claim.FaktID;
            string providerId = claim.ProviderID;
            string orgNr = claim.OrgNr;
            int numberOfPayments = 0;
            // The E2 record created below takes serial 1; every later record takes the value
            // Counter has when it is built.
            Counter = 1;
            DataSet paymentDS = new DataSet();

            //Get all the records associated with the current FaktID
            var idDS = GetRecordsAssociatedWithFaktID(invoiceId);
            // The business license of the first returned row drives both the enterprise lookup and
            // the settlement numbering for the whole file.
            var businessLicenseId = idDS.Tables[0].Rows[0]["BusinessLicenseID"];
            string sfAnstaltsNumber = GetSfAnstaltsnrForEnterprise(businessLicenseId.ToString());
            // Without an enterprise OrgNo, the letters are stripped from the provider id. For
            // example, "AB12345" becomes "12345". sfAnstaltsNumber itself, which may be empty, is
            // still what the H1 and T1 records receive.
            string anstaltsNumber = sfAnstaltsNumber == "" ? System.Text.RegularExpressions.Regex.Replace(providerId, "[a-zA-Z]", string.Empty).Trim() : sfAnstaltsNumber;
            // Starts at MaxValue so that the first payment date always replaces it in the minimum
            // comparison inside the loop.
            DateTime settlementStartDate = DateTime.MaxValue;
            // The E2 record is built with -1 and overwritten after the loop, once
            // GetSettlementNumber has run for the earliest payment year.
            int settlementNumber = -1;

            //Check that there is a KELA invoice, if not stop the execution
            if (idDS.Tables[0].Rows.Count <= 0)
            {
                return null;
            }

            // Comma-separated TVRIDs of all returned rows, in row order, such as "101,102". Only
            // the merged summary and the N1 x-ray total use it.
            var invoiceIdAsString = CreateListOfIdAsString(idDS);
            // Treatments, visits and x-rays of every TVRID together. It is used only for the N1
            // compensation totals, not for the per-payment records.
            var mergedDsInvoiceSummary = GetMergedDataSet(invoiceIdAsString);

            //Create start settlement
            var startOfTheSettlement = new KelaExport(KelaRecordTypeEnum.E2, Counter);
            // Dashes are removed from the organisation number, so "1234567-8" is passed as
            // "12345678".
            startOfTheSettlement.AddStartingRecordOfTheSettlement(anstaltsNumber, settlementNumber, settlementStartDate, orgNr.Replace("-", ""));

            //Add settlement to list of records
            _kelaRows.Add(startOfTheSettlement);
            Counter++;

            //Create the rest of the settlement rows
            foreach (DataRow row in idDS.Tables[0].Rows)
            {
                // One-based sequence number of this payment. It is passed to M1 and, after the
                // loop, to N1 as the number of payments.
                numberOfPayments++;

                //Get all treatments, xray and visits for the current tvrId
                var mergedDS = GetMergedDataSet(row["TVRID"].ToString());

                //Retrieve row for KELA invoice, FaktID = F:Kode 32000 or BetID = K:Kode 2000, 2100
                if (!mergedDS.Tables[0].Rows[0].IsNull("BetID") && !mergedDS.Tables[0].Rows[0].IsNull("FaktID"))
                {
                    // The direct casts assume the columns hold int values; a different column type
                    // throws InvalidCastException.
                    var faktId = (int) mergedDS.Tables[0].Rows[0]["FaktID"];
                    paymentDS = GetPayment(faktId, 2200);
                }
                else if (!mergedDS.Tables[0].Rows[0].IsNull("BetID"))
                {
                    var betId = (int) mergedDS.Tables[0].Rows[0]["BetID"];
                    paymentDS = GetPaymentByBetID(betId);
                }
                else if (!mergedDS.Tables[0].Rows[0].IsNull("FaktID"))
                {
                    var faktId = (int) mergedDS.Tables[0].Rows[0]["FaktID"];
                    paymentDS = GetPayment(faktId, 32000);
                }

                //Create start payment and add to list
                var startPayment = CreateStartingRecordOfThePayment(Counter, numberOfPayments, mergedDS, paymentDS);
                // Keeps the earliest payment date seen so far. For example, payments dated in
                // March and then in February leave the February date. Its year later selects the
                // settlement number and the file name.
                settlementStartDate = settlementStartDate < startPayment.PaymentDate ? settlementStartDate : startPayment.PaymentDate;
                _kelaRows.Add(startPayment);
                Counter++;

                // Rows whose code looks like x-ray or lab by IsXrayLabb are excluded here. They
                // are reported separately through AddTValues as T1/T2 records.
                var rowsWithoutXRay = mergedDS.Tables[0].Rows.Cast<DataRow>()
                    .Where(dataRow => IsXrayLabb(dataRow["TakstIDText"].ToString()) == false).ToList();
                // Distinct calendar dates, with the time stripped, in order of first appearance.
                // Each date can produce at most one H1 record followed by its H2 records.
                var dates = rowsWithoutXRay.Select(item => new {Dato = ExtractDateFromRow(item).Date}).Distinct().Select(dis => dis.Dato).ToList();
                foreach (var date in dates)
                {
                    var hasDentistCommission = false;
                    var dentistInvoiceRows = rowsWithoutXRay.Where(a => ExtractDateFromRow(a).Date == date.Date);
                    // A Where iterator is not an IList, so ToList runs here. The date's rows are
                    // then materialised once for the checks and the loop below.
                    IList<DataRow> checkList = dentistInvoiceRows as IList<DataRow> ?? dentistInvoiceRows.ToList();
                    var hasTreatment = HasTreamentWithCost(checkList);
                    var examination = HasExaminationIn2015(checkList);
                    if (rowsWithoutXRay.Count > 0)
                    {
                        // A date yields records only when some row charges more than one cent (Hon
                        // times 100 greater than 1) or carries a qualifying SAA examination code.
                        if (hasTreatment || examination)
                        {
                            var dentistInvoice = dentistInvoiceRows.CopyToDataTable();
                            // The H1 record is built with the current Counter but is only added to
                            // the list when the first H2 record for the date survives. A date
                            // whose rows all return null from the H2 builder leaves no H1 and does
                            // not advance Counter.
                            var dentistCommission = CreateRecordContainingTheGeneralInfoAboutTheDentistCommission(sfAnstaltsNumber, Counter, dentistInvoice, date);
                            double sumHon = 0;
                            foreach (var invoiceRow in checkList)
                            {
                                var actionRecord = CreateRecordContainingTheActionProcedureOfTheExamination(Counter, invoiceRow);
                                if (actionRecord != null)
                                {
                                    // The first H2 record was created with the serial that H1 now
                                    // takes, so it is renumbered after the increment. For example,
                                    // with Counter at 5, H2 is built as 5, H1 is added as 5,
                                    // Counter becomes 6, and H2 is updated to 6.
                                    if (!hasDentistCommission)
                                    {
                                        _kelaRows.Add(dentistCommission);
                                        Counter++;
                                        actionRecord.UpdateRecordSerialNumber(Counter);
                                        hasDentistCommission = true;
                                    }

                                    _kelaRows.Add(actionRecord);
                                    // Adds FKHon in cents only for rows that produced an H2
                                    // record. For example, FKHon values of 12.5 and 7 give 1950.
                                    sumHon += (double) invoiceRow["FKHon"]*100;
                                    Counter++;
                                }
                            }
                            // The H1 record is already in the list by reference, so this replaces
                            // the compensation it got from CalculateCompensationFromTreatments
                            // over all of the date's rows. It does so with the sum of the emitted
                            // H2 rows only.
                            dentistCommission.Compensation = sumHon.ToString();
                        }
                    }
                }

                //Add X-rays and lab-tests for the person
                var xrayTreatmentTable = GetXRayForKELA(row["TVRID"].ToString()).Tables[0];

                //Help class for extracting only records where the Alternative id and Referral date is the same using inner class
                var records = from xray in xrayTreatmentTable.AsEnumerable()
                    select
                        new
                        {
                            // Each x-ray row becomes a key of AlternativeId and referral date. A
                            // missing RefDato maps to DateTime.MinValue so that such rows still
                            // group together.
                            number = xray.Field<int?>("AlternativeId"),
                            BehDato = xray.Field<DateTime?>("RefDato").HasValue ? xray.Field<DateTime>("RefDato").Date : DateTime.MinValue
                        };
                // Distinct compares the anonymous keys by value. Null ids sort first through
                // int.MinValue, so groups are emitted in ascending AlternativeId order.
                var orderedKelaRecords = records.Distinct().OrderBy(p => p.number ?? int.MinValue);

                //Iterate over the unique records and create a new result set where only rows with the 
                //same AlternativeId and referral date is included.
                foreach (var n in orderedKelaRecords)
                {
                    // Rows matching the current key exactly, on both id and date. CopyToDataTable
                    // cannot get an empty sequence here because every key came from an existing
                    // row.
                    var singleXrayTreatments = xrayTreatmentTable.AsEnumerable().Where(
                        bsd =>
                        {
                            var referalDate = bsd.Field<DateTime?>("RefDato").HasValue ? bsd.Field<DateTime>("RefDato").Date : DateTime.MinValue;
                            return bsd.Field<int?>("AlternativeId") == n.number && referalDate == n.BehDato;
                        }).CopyToDataTable();

                    // Adds one T1 record plus its T2 records for the group, or nothing when no row
                    // in it has FkHon above zero.
                    AddTValues(sfAnstaltsNumber, row, singleXrayTreatments);
                }

                //Add end payment
                startPayment = CreateEndingRecordOfThePayment(Counter, mergedDS);
                _kelaRows.Add(startPayment);
                Counter++;
            }

            //Add needed information to claim
            settlementNumber = GetSettlementNumber(settlementStartDate.Year, (int) businessLicenseId);

            //Add end settlement record
            var endOfSettlement = CreateEndingRecordOfTheSettlement(Counter, settlementNumber, anstaltsNumber, invoiceId, mergedDsInvoiceSummary, paymentDS, numberOfPayments, invoiceIdAsString);
            _kelaRows.Add(endOfSettlement);
            Counter++;

            //Add ending record to file
            var endRecord = CreateEndingRecord(paymentDS);
            _kelaRows.Add(endRecord);

            //Update start settlement record with
            startOfTheSettlement.SettlementStartDate = settlementStartDate;
            // Formats the number to three digits, so 7 becomes "007"; the same text is used in the
            // file name.
            startOfTheSettlement.SettlementNumber = settlementNumber.ToString("000").PadLeft(3, '0');

            //Send file to KELA
            if (!SendToKela(_kelaRows, anstaltsNumber, settlementStartDate.Year.ToString("0000"), settlementNumber.ToString("000").PadLeft(3, '0')))
            {
                return null;
            }

            // The settlement year and number are written to the claim only after the file exists
            // on disk.
            claim.SettlementYear = settlementStartDate.Year;
            claim.SettlementNumber = settlementNumber;

            return claim;
        }

        /// <summary>
        /// Returns true when any row has SAA01 on any date, SAA02 dated from StartOf2015 on, or
        /// SAA03 dated from StartOf2017 on. Codes are compared case-insensitively through ToUpper,
        /// and dates come from ExtractDateFromRow.
        /// </summary>
        private bool HasExaminationIn2015(IEnumerable<DataRow> rows)
        {
            return rows.Any(row => (row["TakstIDText"].ToString().ToUpper().Equals("SAA01")) ||
                                   (row["TakstIDText"].ToString().ToUpper().Equals("SAA02") && ExtractDateFromRow(row) >= StartOf2015) ||
                                   (row["TakstIDText"].ToString().ToUpper().Equals("SAA03") && ExtractDateFromRow(row) >= StartOf2017));
        }

        /// <summary>
        /// The same examination test as HasExaminationIn2015, applied to a single row. The H2
        /// builder uses it to keep examination rows whose compensation is below one cent.
        /// </summary>
        private bool RowHasExaminationWithExaminationInterval(DataRow row)
        {
            return (row["TakstIDText"].ToString().ToUpper().Equals("SAA01")) ||
                   (row["TakstIDText"].ToString().ToUpper().Equals("SAA02") && ExtractDateFromRow(row) >= StartOf2015) ||
                   (row["TakstIDText"].ToString().ToUpper().Equals("SAA03") && ExtractDateFromRow(row) >= StartOf2017);
        }

        /// <summary>
        /// Emits a T1 header carrying the group's total compensation, then one T2 record per row
        /// that has at least one cent of FkHon. Counter advances once per added record.
        /// </summary>
        private void AddTValues(string unmodifiedAnstaltNumber, DataRow patientInvoiceRow, DataTable xrayTreatmentTable)
        {
            int examinationProviderNumber;

            // An empty group, or one whose rows all have FkHon of zero or less, adds nothing and
            // leaves Counter unchanged.
            if ((xrayTreatmentTable.Rows.Count <= 0) || !HasXrayLabWithCost(xrayTreatmentTable))
                return;

            var rec = new KelaExport(KelaRecordTypeEnum.T1, Counter);

            //Retrieve the unique values for the T1 row
            double compensationOfX_Lab_Tests = CalculateCompensationFromTreatments(xrayTreatmentTable.Rows);
            // The local RefDato takes the first row's BehDato column, and the local BehDato takes
            // its RefDato column (date only, or MinValue when null). They reach the T1 builder in
            // that order.
            DateTime RefDato = xrayTreatmentTable.Rows[0].Field<DateTime>("BehDato");
            DateTime BehDato = xrayTreatmentTable.Rows[0].Field<DateTime?>("RefDato").HasValue ? xrayTreatmentTable.Rows[0].Field<DateTime>("RefDato").Date : DateTime.MinValue;
            // AlternativeId is padded to six digits, so 123 becomes "000123". Without it, the
            // treating employee's ProviderID is used.
            string strNumber = xrayTreatmentTable.Rows[0].Field<int?>("AlternativeId").HasValue
                                   ? xrayTreatmentTable.Rows[0].Field<int?>("AlternativeId").Value.ToString().PadLeft(6, '0')
                                   : xrayTreatmentTable.Rows[0]["ProviderID"].ToString();
            // For Sv3 rows the first six characters of ExaminationProvider are parsed. For
            // example, "012345…" gives 12345, which is written without the leading zero; an
            // unparsable prefix keeps the earlier value. The dates become PrescriptionDate and
            // ExaminationDate.
            if (!xrayTreatmentTable.Rows[0].IsNull("Sv3TreatmentId"))
            {
                if (Int32.TryParse(((string)xrayTreatmentTable.Rows[0]["ExaminationProvider"]).Substring(0, 6), out examinationProviderNumber))
                {
                    strNumber = examinationProviderNumber.ToString();
                }
                RefDato = (DateTime)xrayTreatmentTable.Rows[0]["PrescriptionDate"];
                BehDato = (DateTime)xrayTreatmentTable.Rows[0]["ExaminationDate"];
            }
            rec.AddRecordContainingTheGeneralInfoAboutTheExaminationAndTreatment(unmodifiedAnstaltNumber, compensationOfX_Lab_Tests.ToString(), strNumber, string.Empty, RefDato, string.Empty, 0, BehDato, string.Empty);

            _kelaRows.Add(rec);
            Counter++;

            foreach (DataRow xrayTreatmentRow in xrayTreatmentTable.Rows)
            {
                // Amounts are converted to cents, so 45.5 becomes 4550.
                double fkHon = (double)xrayTreatmentRow["FkHon"] * 100;
                double hon = (double)xrayTreatmentRow["Hon"] * 100;

                // ignore 0 hasn't any compensation value... 
                if (fkHon < 1)
                    continue;

                // Looks up the facility by the patient invoice row's TVRID. This query runs again
                // for every T2 row even though the result depends only on that TVRID.
                string executedWhereRaw = GetExecutedWhere((int)patientInvoiceRow["TVRID"]);
                string executedWhere = string.IsNullOrEmpty(executedWhereRaw) ? "" : executedWhereRaw;

                // Defaults for a non-Sv3 row: the row's own code and BehDato, the executed-where
                // facility, the charged price and FkHon2 in cents, and empty other info.
                rec = new KelaExport(KelaRecordTypeEnum.T2, Counter)
                {
                    ExaminationTreatmentCode = xrayTreatmentRow["TakstIDText"].ToString(),
                    ExaminationTreatmentDate = (DateTime)xrayTreatmentRow["BehDato"],
                    FacilityNumber = executedWhere,
                    ChargedPrice = hon.ToString(),
                    ReasonForCompensation = ((double)xrayTreatmentRow["FkHon2"] * 100).ToString(),
                    OtherInfo = ""
                };

                // For Sv3 rows the visit date replaces BehDato when it is present. The facility
                // fields are then rebuilt from the analyzing unit, replacing the executed-where
                // value in every branch.
                if (!xrayTreatmentRow.IsNull("Sv3TreatmentId"))
                {
                    if (!xrayTreatmentRow.IsNull("VisitDate"))
                    {
                        rec.ExaminationTreatmentDate = (DateTime) xrayTreatmentRow["VisitDate"];
                    }
                    if ((!xrayTreatmentRow.IsNull("AnalyzingUnitName") && !String.IsNullOrWhiteSpace((string)xrayTreatmentRow["AnalyzingUnitName"])) && !xrayTreatmentRow.IsNull("AnalyzingUnitIsPublicProvider"))
                    {
                        // A public analyzing unit is reported with facility "99999" and its name
                        // cut to 20 characters. A private one is reported with its
                        // AnalyzingUnitSfNumber and empty other info.
                        if (((bool)xrayTreatmentRow["AnalyzingUnitIsPublicProvider"]))
                        {
                            rec.FacilityNumber = "99999";
                            var name = (string) xrayTreatmentRow["AnalyzingUnitName"];
                            if (name.Length > 20)
                            {
                                name = name.Substring(0, 20);
                            }
                            rec.OtherInfo = name;
                        }
                        else
                        {
                            rec.FacilityNumber = (string)xrayTreatmentRow["AnalyzingUnitSfNumber"];
                            rec.OtherInfo = "";
                        }
                    } 
                    else 
                    {
                        // When the unit name is missing or blank, or the public flag is null, both
                        // facility and other info are left empty.
                        rec.FacilityNumber = "";
                        rec.OtherInfo = "";
                    }
                }
                _kelaRows.Add(rec);
                Counter++;
            }
        }

        /// <summary>
        /// Uses BehDato when it is not DBNull and falls back to Dato otherwise. The value goes
        /// through ToString and DateTime.Parse, so the round trip depends on the current culture's
        /// date format.
        /// </summary>
        private static DateTime ExtractDateFromRow(DataRow item)
        {
            return DateTime.Parse(item["BehDato"].Equals(DBNull.Value) ? item["Dato"].ToString() : item["BehDato"].ToString());
        }

        /// <summary>
        /// Takes UsExecutedWhere from the first rptFiKela row of the TVRID and parses its first
        /// five characters. For example, "01234 …" returns "1234". A value shorter than five
        /// characters, or one whose prefix is not an integer, gives an empty string.
        /// </summary>
        private string GetExecutedWhere(int tvrID)
        {
            string usExecutedWhere = OpenKela(tvrID).Tables[0].Rows[0]["UsExecutedWhere"].ToString().Trim();
            if (usExecutedWhere.Length < 5)
                return string.Empty;

            int number;
            if (!int.TryParse(usExecutedWhere.Substring(0, 5), out number))
                return string.Empty;

            return number.ToString(CultureInfo.InvariantCulture);
        }



        /// <summary>
        /// Checks if there is any record for the specified date examiniatio performed for the examiniation 
        /// </summary>
        /// <param name="regularTreatmentList">List of rows that are to be checked if they have cost treatments</param>
        /// <returns></returns>
        bool HasTreamentWithCost(IEnumerable<DataRow> regularTreatmentList)
        {
            // True when any row charges more than one cent. Hon is parsed from its string form and
            // scaled to cents before the comparison.
            return regularTreatmentList.Any(dataRow => (double.Parse(dataRow["Hon"].ToString()) * 100) > 1.0);
        }

        /// <summary>
        /// Checks if there is any xray or lab test for the specified date examiniatio performed for the examiniation 
        /// </summary>
        /// <param name="xrayTreatmentList">List of rows that are to be checked if they have cost treatments</param>
        /// <returns></returns>
        bool HasXrayLabWithCost(DataTable xrayTreatmentList)
        {
            // DataTable.Select evaluates the filter expression against the FkHon column; any
            // matching row means the group has compensation to claim.
            var checkKelaCost = xrayTreatmentList.Select("FkHon > 0");
            return checkKelaCost.Length > 0;
        }

        /// <summary>
        /// Builds the N2 record from the IBANNr and BICCode of the business whose license is the
        /// RID of the first payment row. It uses the current Counter without incrementing it.
        /// </summary>
        private KelaExport CreateEndingRecord(DataSet paymentDS)
        {
            var rec = new KelaExport(KelaRecordTypeEnum.N2, Counter);

            var businessFetcher = new BusinessFetcher();
            var bdsl = new List<int>();
            bdsl.Add((int)paymentDS.Tables[0].Rows[0]["RID"]);
            var ds = businessFetcher.GetBusinessByID(new List<int>(), bdsl);

            string bankAccountNo = ds.Tables[0].Rows[0]["IBANNr"].ToString();
            string bicCode = ds.Tables[0].Rows[0]["BICCode"].ToString();

            rec.AddEndingRecordOfTheSettlement(bankAccountNo, bicCode);

            return rec;
        }

        /// <summary>
        /// Runs the treatment, visit and x-ray queries for the same id list and merges them into a
        /// clone of the treatment schema. Columns found only in later sets, such as the Sv3 fields,
        /// are added by Merge's default schema handling. The treatment and visit queries split rows
        /// by AdditionalCharge being zero or non-zero.
        /// </summary>
        private DataSet GetMergedDataSet(string tvrID)
        {
            DataSet treatmentDataSet = GetTreatmentsForKELA(tvrID);
            DataSet visitDataSet = GetVisitsForKELA(tvrID);
            DataSet xrayDataSet = GetXRayForKELA(tvrID);

            // Clone copies only the schema, so the following Merge calls bring in every row
            // exactly once, treatments first.
            DataSet mergedDS = treatmentDataSet.Clone();

            mergedDS.Merge(treatmentDataSet);
            mergedDS.Merge(visitDataSet);
            mergedDS.Merge(xrayDataSet);
            return mergedDS;
        }

        /// <summary>
        /// Builds the M1 record. The patient comes from the PID of the first merged row, and the
        /// payment date from the payment row's Dato.
        /// </summary>
        private KelaExport CreateStartingRecordOfThePayment(int count, int paymentNumber, DataSet mergedDS, DataSet paymentDS)
        {
            var pid = (int)mergedDS.Tables[0].Rows[0]["PID"];
            var patientDS = new PatientFetcherBase().GetPatientDynamicByID(PatientDataSelection.None, pid);

            var paymentDate = DateTime.Parse(paymentDS.Tables[0].Rows[0]["Dato"].ToString());

            _dsEmployee = BusinessLogic.Facade.EmployeeManagement.GetEmployeeByEmployeeLicenseID((int)paymentDS.Tables[0].Rows[0]["BID"]);
            string personalNumber = patientDS.Tables[0].Rows[0]["DisplayedPersonalNo"].ToString();
            // The payment date in ddMMyyyy is followed by the employee number padded to four
            // digits, so employee 42 adds "0042". The registration value uses today's date with
            // the same suffix.
            string paymentUnique = paymentDate.ToString("ddMMyyyy") + _dsEmployee.Tables[0].Rows[0]["EmployeeNo"].ToString().PadLeft(4, '0');
            string regPayment = DateTime.Now.ToString("ddMMyyyy") + _dsEmployee.Tables[0].Rows[0]["EmployeeNo"].ToString().PadLeft(4, '0');
            string paymentNr = "";

            //Add paymentNr if this is KELA InvoiceId ReskontroNr or Betaling.No
            if (!paymentDS.Tables[0].Rows[0].IsNull("KvittNr"))
            {
                // KvittNr takes precedence over Betaling.No; when both are null the payment number
                // stays empty.
                paymentNr = paymentDS.Tables[0].Rows[0]["KvittNr"].ToString();
            }
            else if (!paymentDS.Tables[0].Rows[0].IsNull("No"))
            {
                paymentNr = paymentDS.Tables[0].Rows[0]["No"].ToString();
            }

            //Invoice type: L: FaktID or K: BetID
            string invoiceType = "";
            if (!paymentDS.Tables[0].Rows[0].IsNull("FaktID"))
            {
                // "L" marks a payment row tied to a FaktID and "K" one tied to a BetID. When
                // neither is set, the type is left empty.
                invoiceType = "L";
            }
            else if (!paymentDS.Tables[0].Rows[0].IsNull("BetID"))
            {
                invoiceType = "K";
            }

            var rec = new KelaExport(KelaRecordTypeEnum.M1, count);
            // The personal number is upper-cased before it is stored in the record.
            rec.AddStartingRecordOfThePayment(paymentNumber.ToString(), personalNumber.ToUpper(), paymentUnique, regPayment, invoiceType, paymentNr, paymentDate);
            return rec;
        }


        /// <summary>
        /// Builds an H1 record for one visit date. Its compensation is the FKHon sum in cents of
        /// all of the date's rows, and its provider is the first row's ProviderID. The examination
        /// frequency is set only when a qualifying SAA row exists.
        /// </summary>
        private KelaExport CreateRecordContainingTheGeneralInfoAboutTheDentistCommission(string facilityNumber, int count, DataTable dt, DateTime datOfVisit)
        {
            var compensation = CalculateCompensationFromTreatments(dt.Rows);
            var providerID = dt.Rows[0]["ProviderID"].ToString();
            var rec = new KelaExport(KelaRecordTypeEnum.H1, count);

            rec.AddRecordContainingTheGeneralInfoAboutTheDentistCommission(facilityNumber, datOfVisit, compensation.ToString(), providerID, string.Empty);

            if (HasExaminationIn2015(dt))
            {
                rec.NeededExaminationFrequency = DetermineExaminationFrequency(dt);
            }

            return rec;
        }

        /// <summary>
        /// Picks the SAA row with the latest BehDato, regardless of the date cutoffs, and maps its
        /// interval. The caller runs this only after HasExaminationIn2015 found at least one SAA
        /// row, so Last has a match.
        /// </summary>
        private string DetermineExaminationFrequency(DataTable dt)
        {
            var row = dt.AsEnumerable().OrderBy(row2 => row2.Field<DateTime>("BehDato")).Last(
                row2 => (row2.Field<string>("TakstIDText").ToUpper().Equals("SAA01")) ||
                    (row2.Field<string>("TakstIDText").ToUpper().Equals("SAA02")) ||
                    (row2.Field<string>("TakstIDText").ToUpper().Equals("SAA03")));

            return DetermineExaminationFrequency(row);
        }

        /// <summary>
        /// DataTable version of the examination test, with the same SAA01, SAA02 and SAA03 date
        /// rules as the row-list overload.
        /// </summary>
        private bool HasExaminationIn2015(DataTable dt)
        {
            return dt.AsEnumerable()
                     .Any(row => (row.Field<string>("TakstIDText").ToUpper().Equals("SAA01")) ||
                                 (row.Field<string>("TakstIDText").ToUpper().Equals("SAA02") && ExtractDateFromRow(row) >= StartOf2015) ||
                                 (row["TakstIDText"].ToString().ToUpper().Equals("SAA03") && ExtractDateFromRow(row) >= StartOf2017));
        }

        /// <summary>
        /// Returns an H2 record for one treatment row, or null when the row has less than one cent
        /// of compensation and is not a qualifying examination. For example, an SAA01 row with
        /// FKHon 0 still yields a record with compensation "0".
        /// </summary>
        private KelaExport CreateRecordContainingTheActionProcedureOfTheExamination(int count, DataRow row)
        {
            var measurecode = row["TakstIDText"].ToString();

            var forhojdErs = (bool)row["ForhojdErs"];
            // ForhojdErs true maps to group "E"; false maps to "Y".
            var quartersGroup = forhojdErs ? "E" : "Y";
            var charge = (double.Parse(row["Hon"].ToString()) * 100).ToString();
            var comp = (double.Parse(row["FKHon"].ToString()) * 100);
            var dentist = row["Tann"].ToString();
            var additionalCharge = row["AdditionalCharge"].ToString();

            // Any additional charge other than empty or "0" is reported as the flag "2". Otherwise
            // the field stays empty.
            if (string.IsNullOrEmpty(additionalCharge) || additionalCharge.Equals("0"))
            { additionalCharge = ""; } else { additionalCharge = "2"; }

            if (comp < 1 && !RowHasExaminationWithExaminationInterval(row))
                return null;

            var rec2 = new KelaExport(KelaRecordTypeEnum.H2, count);
            rec2.AddRecordContainingTheActionProcedureOfTheExamination(measurecode, quartersGroup, additionalCharge, string.Empty, charge, comp.ToString(), dentist, string.Empty);
            return rec2;
        }

        /// <summary>
        /// Maps ExaminationInterval 12 to "E" and 24 to "K". A null interval throws
        /// SqlNullValueException, and any other value throws NotSupportedException. The cast to
        /// short requires the column to hold a smallint value.
        /// </summary>
        private string DetermineExaminationFrequency(DataRow row)
        {
            if (Convert.IsDBNull(row["ExaminationInterval"]))
            {
                throw new System.Data.SqlTypes.SqlNullValueException(string.Format("Examination Interval value Missing"));
            }

            var interval = (short)row["ExaminationInterval"];

            switch (interval)
            {
                case 12:
                    return "E";
                case 24:
                    return "K";
                default:
                    throw new NotSupportedException(string.Format("Currently the only allowed values for the examination interval is 12 and 24 months. The value {0} is not allowed.", interval));
            }
        }

        /// <summary>
        /// Checks whether any journal row of the invoice carries an AnBetID by comparing the
        /// query's scalar against DBNull.Value.
        /// </summary>
        private bool HasOtherPayer(int patientInvoiceId)
        {
            var parameters = new List<SqlParameter> {
                new SqlParameter("@patientInvoiceId", patientInvoiceId),
            };

            const string sql = 
@"SELECT DISTINCT AnBetID
FROM Journal
WHERE FaktID = @patientInvoiceId
  AND AnBetID IS NOT NULL;";

            return SqlClientDataAccess.ExecuteScalar(BusinessLogic.Facade.Connection.LoginInfo.ConnectionString, sql, parameters) != DBNull.Value;
        }

        /// <summary>
        /// Reads Betaling.No for the given id. N1 uses it as the Kela invoice number, and the
        /// direct int cast requires a non-null value.
        /// </summary>
        private int GetKelaInvoiceNumber(int invoiceId)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@invoiceId", invoiceId),
            };

            const string sql =
@"SELECT No
FROM Betaling
WHERE id = @invoiceId;";

            return (int) SqlClientDataAccess.ExecuteScalar(BusinessLogic.Facade.Connection.LoginInfo.ConnectionString, sql, parameters);
        }

        /// <summary>
        /// Builds the M2 record. The invoice id comes from FaktId, or BetId when FaktId is DBNull.
        /// The code is "M" with the majority payer's name when another payer exists and covers at
        /// least half. Otherwise it is "V" with no name.
        /// </summary>
        private KelaExport CreateEndingRecordOfThePayment(int count, DataSet mergedDS)
        {
            var identificationCode = "V";
            var otherPayerName = "";
            int patientInvoiceId;

            if (mergedDS.Tables[0].Rows[0]["FaktId"] != DBNull.Value)
            {
                patientInvoiceId = (int) mergedDS.Tables[0].Rows[0]["FaktId"];
            }
            else
            {
                patientInvoiceId = (int) mergedDS.Tables[0].Rows[0]["BetId"];
            }

            if (HasOtherPayer(patientInvoiceId) && HasMajorityPayer(patientInvoiceId))
            {
                identificationCode = "M";
                otherPayerName = DetermineMajorityPayerName(patientInvoiceId);
            }

            // The deductible is computed only over this TVRID's merged rows. It is the patient's
            // share on compensated rows, in cents.
            var dToPay = CalculateDeductibleToPay(mergedDS);

            var tvrID = (int)mergedDS.Tables[0].Rows[0]["TVRID"];

            var otherInformation = GetOtherInformation(tvrID);

            var rec = new KelaExport(KelaRecordTypeEnum.M2, count);
            rec.AddEndingRecordOfThePayment(dToPay.ToString(), identificationCode, otherPayerName, otherInformation);
            return rec;
        }

        /// <summary>
        /// Returns rptFiKela.OtherInformation for the TVRID, cut to 40 characters. It returns an
        /// empty string when there is no row or the value is DBNull.
        /// </summary>
        private string GetOtherInformation(int tvrID)
        {
            var otherInformation = string.Empty;

            //Retrieve record from rptFiKela
            System.Data.DataSet ds = OpenKela(tvrID);
            if (ds.Tables[0].Rows.Count > 0)
            {
                if (ds.Tables[0].Rows[0]["OtherInformation"] != DBNull.Value)
                {
                    otherInformation = ds.Tables[0].Rows[0]["OtherInformation"].ToString();
                }
            }

            //Truncate to 40 chars or less
            if (otherInformation.Length > 40)
            {
                otherInformation = otherInformation.Remove(40);
            }

            return otherInformation;
        }

        /// <summary>
        /// Resolves the invoice's AnBetID, then returns the CompanyName of the Customer whose
        /// ActorID is the pid on the Kode 32004 journal row for that AnBetID.
        /// </summary>
        private string DetermineMajorityPayerName(int patientInvoiceId)
        {
            var parameters = new List<SqlParameter> {
                new SqlParameter("@patientInvoiceId", patientInvoiceId),
            };

            const string sql = 
@"DECLARE @otherPaymentIdentificationId integer = ( SELECT AnBetID
                                                  FROM Journal
                                                  WHERE FaktID = @patientInvoiceId
                                                    AND AnBetID IS NOT NULL );
SELECT CompanyName
FROM Customer
WHERE ActorID IN( 
                  SELECT pid
                  FROM journal
                  WHERE AnBetID = @otherPaymentIdentificationId
                    AND kode = 32004 );";

            return (string) SqlClientDataAccess.ExecuteScalar(BusinessLogic.Facade.Connection.LoginInfo.ConnectionString, sql, parameters);
        }
        
        /// <summary>
        /// Compares the largest single other-payer amount with the amount left after Kela
        /// compensation. The other-payer amount is the negated Hon of Kode 32003 rows, maximised
        /// per AnBetID. For example, invoiced 200, Kela 80 and another payer 60 give 60 / 120 =
        /// 0.5, so the result is true. A NULL ratio returns false.
        /// </summary>
        private bool HasMajorityPayer(int patientInvoiceId)
        {
            var parameters = new List<SqlParameter> {
                new SqlParameter("@patientInvoiceId", patientInvoiceId),
            };

            const string sql = 
@"DECLARE @totalInvoiced decimal(18,2)= ( SELECT SUM( Hon )AS TotalAmount
                                   FROM journal
                                   WHERE FaktId = @patientInvoiceId
                                     AND hon > 0 );

DECLARE @otherPayerMax decimal(18,2)= ( SELECT MAX( -1 * hon )AS OtherPayerHon
                                   FROM Journal
                                   WHERE FaktId = @patientInvoiceId
                                     AND kode = 32003
                                   GROUP BY AnBetID );

DECLARE @kelaAmount decimal(18,2) = ( SELECT SUM( FkHon )AS OtherPayerHon
                                FROM Journal
                                WHERE FaktId = @patientInvoiceId
                                  AND FkHon > 0 );

SELECT @otherPayerMax / (@totalInvoiced - @kelaAmount); ";

            object result = SqlClientDataAccess.ExecuteScalar(BusinessLogic.Facade.Connection.LoginInfo.ConnectionString, sql, parameters);

            // A NULL ratio, as when no Kode 32003 rows exist, comes back as DBNull and counts as
            // no majority payer.
            return result != DBNull.Value && (decimal)result >= new decimal(0.5);
        }

        /// <summary>
        /// Builds the N1 record from totals over the whole settlement. The merged set includes
        /// x-ray rows, so subtracting the x-ray FKHon sum leaves the examination and treatment
        /// part. For example, 150 in total with 30 of x-ray gives 12000 and 3000 cents. The
        /// account, OCR and invoice number come from the payment's business and the invoice.
        /// </summary>
        private KelaExport CreateEndingRecordOfTheSettlement(int count, int settlementNumber, string providerID, int faktId, DataSet mergedDS, DataSet paymentDS, int numberOfPayments, string tvrID)
        {
            var dt = mergedDS.Tables[0];
            var compensationOfExaminationAndTreatment = CalculateCompensationFromTreatments(dt.Rows);

            var xrayRowsCompensation = GetXRayForKELA(tvrID).Tables[0];
            var compensationOfX_LabTests = CalculateCompensationFromTreatments(xrayRowsCompensation.Rows);

            var physiotherapyCompensation = CalculatePhysiotherapyCompensationSum();

            var businessFetcher = new BusinessFetcher();
            var bdsl = new List<int>();
            bdsl.Add((int)paymentDS.Tables[0].Rows[0]["RID"]);
            var ds = businessFetcher.GetBusinessByID(new List<int>(), bdsl);

            //Retrieve account number
            string accountNo = ds.Tables[0].Rows[0]["AccountNumber"].ToString();

            //Retrieve OCR from database
            var ec = new EconomyController();
            string ocrNo = ec.GetOCRForPaymentByID(faktId);

            var rec = new KelaExport(KelaRecordTypeEnum.N1, count);

            rec.AddEndingRecordOfTheSettlement(providerID, settlementNumber, DateTime.Now,
                numberOfPayments.ToString(), (compensationOfExaminationAndTreatment - compensationOfX_LabTests).ToString(),
                compensationOfX_LabTests.ToString(), physiotherapyCompensation.ToString(),
                accountNo,
                ocrNo,
                GetKelaInvoiceNumber(faktId).ToString());
            return rec;
        }

        private double CalculateExaminationAndTreatmentSum(DataSet ds)
        {
            double x = 0;
            foreach (DataRow item in ds.Tables[0].Rows)
            {
                x += double.Parse(item["Hon"].ToString());
            }

            return x * 100;
        }

        /// <summary>
        /// Sums FKHon from each row's string form and converts the total to cents. For example,
        /// 10.25 and 4.5 give 1475.
        /// </summary>
        private double CalculateCompensationFromTreatments(DataRowCollection compensationRows)
        {
            double x = 0;
            foreach (DataRow item in compensationRows)
            {
                x += double.Parse(item["FKHon"].ToString());
            }
            return x * 100;
        }

        /// <summary>
        /// Adds Hon minus FKHon only for rows with positive FKHon, then converts to cents rounded
        /// to two decimals. For example, one row with Hon 50 and FKHon 20 plus one row with FKHon 0
        /// gives 3000.
        /// </summary>
        private double CalculateDeductibleToPay(DataSet dataSet)
        {
            double x = 0;

            foreach (DataRow item in dataSet.Tables[0].Rows)
            {
                // Deductible to pay is the sum Hon - FkHon from rows where FkHon > 0, rows without compensation
                // is not counted otherwise the result will be negative when other paier pays the full amount. 
                if (double.Parse(item["FKHon"].ToString()) > 0)
                {
                    x += (double.Parse(item["Hon"].ToString()) - double.Parse(item["FKHon"].ToString()));
                }
            }

            return Math.Round((x * 100), 2);
        }

        private double CalculatePhysiotherapyCompensationSum()
        {
            double x = 0;
            return x;
        }

        /// <summary>
        /// Builds the name SHT.A{provider}.V{year}.T{count}.SHTIL and shows a modal SaveFileDialog,
        /// so it must run on a UI thread. Each record's ToString becomes one line, and then the
        /// handler address is opened. It returns true only when a file was written.
        /// </summary>
        public bool SendToKela(IEnumerable<KelaExport> list, string providerID, string year, string count)
        {
            var fileNameText = String.Format("SHT.A{0}.V{1}.T{2}.SHTIL", providerID, year, count);

            var sfd = new SaveFileDialog
            {
                Title = @"Save file.",
                Filter = @"|*.SHTIL",
                FileName = fileNameText
            };

            DialogResult result = sfd.ShowDialog();

            if (DialogResult.Cancel == result)
            {
                return false;
            }

            // The file is written only when the dialog returns a result other than Cancel and the
            // chosen name is not empty; otherwise it returns false.
            if (sfd.FileName != "")
            {
                using (TextWriter tw = new StreamWriter(sfd.FileName))
                {
                    foreach (var rec in list)
                    {
                        tw.WriteLine(rec.ToString());
                    }
                }
                // Show command 1 opens the address in a normal window; the returned value is not
                // checked.
                ShellExecute(0, null, KelaBruksAnvisningURL, null, null, 1);
                return true;
            }
            Console.WriteLine(@"FileName is empty, unable to save file.");
            return false;
        }

        /// <summary>
        /// Platform invoke of shell32's ShellExecute, used to open the address after saving.
        /// </summary>
        [DllImport("shell32.dll", EntryPoint = "ShellExecute")]
        public static extern int ShellExecute(int hwnd, string lpOperation,
                                    string lpFile, string lpParameters,
                                    string lpDirectory, int nShowCmd);

        /// <summary>
        /// Collects the license itself and, when it belongs to an enterprise, all licenses of that
        /// enterprise. It then takes the highest SettlementNumber stored in FiClaimMessage for the
        /// year across them and adds 1. For example, stored maxima of 4 and 6 return 7, and no
        /// stored number returns 1.
        /// </summary>
        private int GetSettlementNumber(int settlementYear, int businessLicenseId)
        {
            const string queryReadSettlementNumber = @"DECLARE @organizationNumber integer = ( SELECT Enterprise_ID
                                        FROM Business
                                        WHERE BusinessLicenseID = @RID );

--Find all business license ids belonging to the same organization, 
--or the license id itself if not part of an organization 
DECLARE @businessIds TABLE( rid integer );

INSERT INTO @businessIds( rid )
( SELECT BusinessLicenseID
  FROM Business
  WHERE BusinessLicenseID = @RID
     OR @organizationNumber IS NOT NULL
    AND Enterprise_ID = @organizationNumber );

DECLARE @settlementNumbers TABLE( SettlementNumber integer );

INSERT INTO @settlementNumbers
SELECT MAX( SettlementNumber )AS SettlementNumber
FROM FiClaimMessage LEFT JOIN Betaling ON Betaling.Id = FiClaimMessage.FaktID
WHERE SettlementYear = @Year
  AND RID IN( 
              SELECT *
              FROM @businessIds )
GROUP BY RID;

SELECT MAX( SettlementNumber ) AS SettlementNumber
FROM @settlementNumbers;";

            List<SqlParameter> sp = new List<SqlParameter>();
            sp.Add(new SqlParameter("Year", settlementYear));
            sp.Add(new SqlParameter("RID", businessLicenseId));
            var ds = DatabaseFactory.ExecuteDataSet(queryReadSettlementNumber, null, sp, null);

            //Check if there are any Fi records for the year and the provider if not kela numbering should start from number 1
            if (ds.Tables[0].Rows.Count == 0 || ds.Tables[0].Rows[0]["SettlementNumber"].ToString() == "")
            {
                //Create new settlement number
                return 1;
            }

            //Select the number for the record and increment with one
            return Int32.Parse(ds.Tables[0].Rows[0]["SettlementNumber"].ToString()) + 1;
        }

        /// <summary>
        /// Self-join on TVRID: returns the Kode 32000 journal row of every TVRID that has a row
        /// with this FaktID whose Kode is not 22000. A Kode 32000 row appears once for every
        /// matching row in its TVRID.
        /// </summary>
        private DataSet GetRecordsAssociatedWithFaktID(int faktID)
        {
            var query = "SELECT J.BID AS EmployeeLicenseID, J.RID AS BusinessLicenseID, J.TVRID AS TVRID FROM Journal AS J LEFT JOIN Journal as J2 ON J.TVRID = J2.TVRID WHERE J2.FaktID = @FaktID AND J2.KODE <> 22000 AND J.Kode = 32000";

            List<SqlParameter> sp = new List<SqlParameter>();
            sp.Add(new SqlParameter("@FaktID", faktID));

            var ds = DatabaseFactory.ExecuteDataSet(query, null, sp, null);

            return ds;
        }

        /// <summary>
        /// Returns the OrgNo of the enterprise that owns the license. It returns an empty string
        /// unless the query yields exactly one row.
        /// </summary>
        private string GetSfAnstaltsnrForEnterprise(string businessLicenseID)
        {
            var query = @"SELECT MainActor.OrgNo From MainActor INNER JOIN BusinessActor ON MainActor.ActorID = BusinessActor.Enterprise_ID WHERE BusinessActor.BusinessLicenseID =  @BusinessLicenseID";

            List<SqlParameter> sp = new List<SqlParameter>();
            sp.Add(new SqlParameter("@BusinessLicenseID", businessLicenseID));

            var ds = DatabaseFactory.ExecuteDataSet(query, null, sp, null);
            if (ds.Tables[0].Rows.Count != 1 || ds.Tables[0].Rows[0]["OrgNo"] == "")
            {
                return "";
            }

            return ds.Tables[0].Rows[0]["OrgNo"].ToString();
        }

        /// <summary>
        /// Reads the rptFiKela row whose id equals the TVRID, together with the RID and BID of that
        /// TVRID's Kode 32000 journal row.
        /// </summary>
        private DataSet OpenKela(int tvrID)
        {
            string selectStatement = "SELECT rptFIKela.*, Journal.RID, Journal.BID FROM rptFiKela LEFT JOIN Journal ON rptFiKela.rptFiKelaID = Journal.TVRID WHERE Journal.Kode = 32000 AND rptFiKela.rptFiKelaID  = @rptFiKelaID";

            List<SqlParameter> sp = new List<SqlParameter>();
            sp.Add(new SqlParameter("@rptFiKelaID", tvrID));
            return DatabaseFactory.ExecuteDataSet(selectStatement, null, sp, null);
        }

        /// <summary>
        /// Keeps only the comma-separated parts that parse as integers, rewritten in invariant
        /// form. For example, "12, x,7" becomes "12,7". A null or empty string is returned
        /// unchanged. The result is inserted into the IN lists of the KELA queries below.
        /// </summary>
        private static string SanitizeIdList(string ids)
        {
            if (string.IsNullOrEmpty(ids))
                return ids;

            return string.Join(",", ids.Split(',')
                .Select(part => { int value; return int.TryParse(part.Trim(), out value) ? value.ToString(CultureInfo.InvariantCulture) : null; })
                .Where(part => part != null));
        }

        /// <summary>
        /// Treatment rows of the given TVRIDs with neither debit nor additional charge. SAA rows
        /// need an ExaminationInterval. The code filter keeps codes whose third character is not
        /// numeric, or numeric codes starting with WX, which is the reverse of IsXrayLabb.
        /// </summary>
        private DataSet GetTreatmentsForKELA(string id)
        {
            string sql = String.Format(
@"SELECT FaktID , 
       BetID , 
       TVRID , 
       Hon , 
       FKHon2 , 
       FKHon , 
       Tekst , 
       UtskTekst , 
       TakstIDText , 
       RefDato , 
       Dato , 
       BehDato , 
       BID , 
       RID , 
       Tann , 
       PID , 
       Debitering , 
       AdditionalCharge , 
       ForhojdErs ,
	   ExaminationInterval, 
       ea.ProviderID
FROM Journal INNER JOIN EmployeeActor ea ON Journal.BID = ea.EmployeeLicenseID
WHERE TVRID IN( {0} )
  AND NOT TakstIDText IS NULL 
  AND (TakstIDText NOT IN ('SAA01', 'SAA02', 'SAA03') OR (ExaminationInterval IS NOT NULL AND TakstIDText IN ('SAA01', 'SAA02', 'SAA03'))) 
  AND (Fordeling > 1 OR (Fordeling = 0 AND (TakstIDText = 'SAA01' OR TakstIDText = 'SAA02' AND Dato >= '2015-01-01') OR (TakstIDText = 'SAA03' AND Dato >= '2017-01-01'))) 
  AND (ISNUMERIC( SUBSTRING( ISNULL( TakstIDText , '     ' ) , 3 , 1 )) <> 0
   AND UPPER( LEFT( ISNULL( TakstIDText , '     ' ) , 2 )) = 'WX'
    OR ISNUMERIC( SUBSTRING( ISNULL( TakstIDText , '     ' ) , 3 , 1 )) = 0)
  AND ISNULL( Debitering , 0 ) = 0
  AND ISNULL( AdditionalCharge , 0 ) = 0
ORDER BY Dato , ID;" , SanitizeIdList(id));
            return DatabaseFactory.ExecuteDataSet(sql, null, null, null);
        }

        /// <summary>
        /// Visit rows: the same code filter as treatments, but only Fordeling above 1, no debit and
        /// a non-zero AdditionalCharge.
        /// </summary>
        private DataSet GetVisitsForKELA(string id)
        {
            return DatabaseFactory.ExecuteDataSet("SELECT FaktID, BetID, TVRID, Hon, FKHon2, FKHon, Tekst, UtskTekst, TakstIDText, RefDato, Dato, BID, RID, Tann, PID, Debitering, AdditionalCharge, ForhojdErs, ExaminationInterval, BehDato, ea.ProviderID  " +
                                                    "FROM Journal INNER JOIN EmployeeActor ea ON Journal.BID = ea.EmployeeLicenseID WHERE TVRID IN (" + SanitizeIdList(id) + ") AND NOT TakstIDText IS NULL  " +
                                                    "  AND Fordeling > 1\n" +
                                                    "AND (ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) <> 0 " +
                                                    "AND UPPER(LEFT(ISNULL(TakstIDText, '     '), 2)) = 'WX'  OR ISNUMERIC(SUBSTRING(ISNULL(TakstIDText, '     '), 3, 1)) = 0)  " +
                                                    "AND (ISNULL(Debitering, 0) = 0)  AND (ISNULL(AdditionalCharge, 0) <> 0) " +
                                                    "ORDER BY Dato, ID");
        }

        /// <summary>
        /// X-ray and lab rows: the third character is numeric and the code does not start with WX,
        /// Fordeling is above 1, and Debitering is non-zero. Because of the LEFT JOINs, the Sv3
        /// treatment and form columns are null for rows without Sv3TreatmentId.
        /// </summary>
        private DataSet GetXRayForKELA(string id)
        {
            return DatabaseFactory.ExecuteDataSet(
@"SELECT FaktID , 
       BetID , 
       TVRID , 
       Hon , 
       FKHon2 , 
       FKHon , 
       Tekst , 
       UtskTekst , 
       TakstIDText , 
       RefDato , 
       Dato , 
       BID , 
       RID , 
       Tann , 
       PID , 
	   BehDato,
       Debitering , 
       AdditionalCharge , 
       ForhojdErs , 
       ea.ProviderID , 
       ExaminationInterval, 
       AlternativeId, 
       Sv3TreatmentId, 
       Sv3Ttmt.VisitDate, 
       Sv3Ttmt.AnalyzingUnitIsPublicProvider, 
       Sv3Ttmt.AnalyzingUnitName, 
       Sv3Ttmt.AnalyzingUnitSfNumber, 
       Sv3Ttmt.ExaminationDate, 
       Sv3Ttmt.ExaminationProvider, 
       Sv3Form.PrescriptionDate, 
       Sv3Form.PrescribingEmployeeIdNo 
FROM Journal INNER JOIN EmployeeActor ea ON Journal.BID = ea.EmployeeLicenseID 
  LEFT JOIN FiSv3Treatment Sv3Ttmt ON Sv3Ttmt.FiSv3TreatmentID = Sv3TreatmentId 
  LEFT JOIN FiSv3Form Sv3Form on Sv3Form.FiSv3FormID = Sv3Ttmt.FiSv3Form_ID 
WHERE TVRID IN( " + SanitizeIdList(id) + @" )
  AND NOT TakstIDText IS NULL
  AND Fordeling > 1
  AND ISNUMERIC( SUBSTRING( ISNULL( TakstIDText , '     ' ) , 3 , 1 )) <> 0
  AND UPPER( LEFT( ISNULL( TakstIDText , '     ' ) , 2 )) <> 'WX'
  AND ISNULL( Debitering , 0 ) <> 0
ORDER BY Dato , ID;");
        }

        /// <summary>
        /// Returns the journal rows of the invoice with the given Kode, plus the Betaling number
        /// joined on FaktID.
        /// </summary>
        private DataSet GetPayment(int id, int kode)
        {
            string selectStatement2 = "SELECT Journal.*, Betaling.No FROM Journal LEFT JOIN Betaling ON Betaling.ID = Journal.FaktID\n" +
                " WHERE FaktID = @ID AND Kode = @Kode";

            List<SqlParameter> sp2 = new List<SqlParameter>();
            sp2.Add(new SqlParameter("ID", id));
            sp2.Add(new SqlParameter("Kode", kode));

            var ds = DatabaseFactory.ExecuteDataSet(selectStatement2, null, sp2, null);

            return ds;
        }

        /// <summary>
        /// Matches Journal.ID against the given BetID, not a BetID column, and accepts Kode 2000 or
        /// 2100.
        /// </summary>
        private DataSet GetPaymentByBetID(int id)
        {
            string selectStatement2 = "SELECT Journal.*, Betaling.No\n" +
                    "FROM Journal LEFT JOIN Betaling ON Betaling.ID = Journal.FaktID\n" +
                    "WHERE Journal.ID = @ID\n" +
                    "  AND Kode IN( 2000 , 2100 );";

            List<SqlParameter> sp2 = new List<SqlParameter>();
            sp2.Add(new SqlParameter("ID", id));

            var ds = DatabaseFactory.ExecuteDataSet(selectStatement2, null, sp2, null);

            return ds;
        }

        /// <summary>
        /// Joins the TVRIDs in row order without removing repeats. For example, rows 5, 9, 5 give
        /// "5,9,5", and no rows give an empty string.
        /// </summary>
        private string CreateListOfIdAsString(DataSet ds)
        {
            //This methods creates a list of unique FiKelaID's and adds a "," between all id's
            var query = "";

            foreach (DataRow item in ds.Tables[0].Rows)
            {
                if (query != "") { query += ","; }

                query += item["TVRID"].ToString();
            }
            return query;
        }

        #region Basic Database operations
        /// <summary>
        /// Returns the mapped message only when exactly one FiClaimMessage row matches the FaktID;
        /// none or several return null.
        /// </summary>
        public FiClaimMessage GetFiClaimMessageByFaktID(int faktID)
        {
            var sp = new List<SqlParameter> {
                new SqlParameter("FaktID", faktID)
            };

            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT * FROM FiClaimMessage WHERE FaktID = @FaktID", null, sp, null);

            return ds.Tables[0].Rows.Count > 0 && ds.Tables[0].Rows.Count <= 1 ? DataSetToObject(ds) : null;
        }

        /// <summary>
        /// Maps the first row. SubmittedDate is set only when it is not DBNull, and the
        /// SettlementYear cast requires a smallint column value.
        /// </summary>
        private FiClaimMessage DataSetToObject(DataSet ds)
        {
            var reader = ds.Tables[0].Rows[0];
            var message = new FiClaimMessage
            {
                CreatedDate = DateTime.Parse(reader["CreatedDate"].ToString()),
                FaktID = (int)reader["FaktID"],
                FiClaimMessageID = (int)reader["FiClaimMessageID"],
                OrgNr = reader["OrgNr"].ToString(),
                ProviderID = reader["ProviderID"].ToString(),
                SettlementNumber = int.Parse(reader["SettlementNumber"].ToString()),
                Submitted = Convert.ToBoolean(reader["Submitted"])
            };

            if (!(reader["SubmittedDate"] is DBNull))
                message.SubmittedDate = DateTime.Parse(reader["SubmittedDate"].ToString());

            var settlementYear = (short)reader["SettlementYear"];

            message.SettlementYear = settlementYear;

            return message;
        }

        /// <summary>
        /// Creates the message in memory only, with Submitted false and the current time.
        /// SettlementYear is left at its default until CreateKELAFile sets it.
        /// </summary>
        public FiClaimMessage CreateFiClaimMessage(string providerID, string orgNo, int faktID, int settlementNumber)
        {
            return new FiClaimMessage
            {
                CreatedDate = DateTime.Now,
                FaktID = faktID,
                OrgNr = orgNo,
                ProviderID = providerID,
                SettlementNumber = settlementNumber,
                Submitted = false
            };
        }

        /// <summary>
        /// Collects the journal ID of every row in the TVRIDs that have a Kode 32001 row for the
        /// claim's FaktID. It matches treatment, x-ray or visit codes by the same code, debit and
        /// additional-charge tests as the KELA queries. The links are returned unsaved, with an
        /// empty list when nothing matches.
        /// </summary>
        public List<FiClaimMessageTreatments> CretareFiClaimMessageTreatments(FiClaimMessage claim)
        {
            var arrayClaims = new List<FiClaimMessageTreatments>();

            var queryGetFiClaimTreatments = new System.Text.StringBuilder();
            queryGetFiClaimTreatments.Append("SELECT ID \n");
            queryGetFiClaimTreatments.Append("FROM   Journal \n");
            queryGetFiClaimTreatments.Append("WHERE  TVRID IN (SELECT TVRID \n");
            queryGetFiClaimTreatments.Append("                 FROM   Journal \n");
            queryGetFiClaimTreatments.Append("                 WHERE  FaktID = @FaktID \n");
            queryGetFiClaimTreatments.Append("                        AND Kode = 32001) \n");
            queryGetFiClaimTreatments.Append("       AND ( ( NOT TakstIDText IS NULL \n");
            queryGetFiClaimTreatments.Append("               AND ( Isnumeric(Substring(Isnull(TakstIDText, '     '), 3, 1)) <> 0 \n");
            queryGetFiClaimTreatments.Append("                     AND Upper(LEFT(Isnull(TakstIDText, '     '), 2)) = 'WX' \n");
            queryGetFiClaimTreatments.Append("                      OR Isnumeric(Substring(Isnull(TakstIDText, '     '), 3, 1)) = 0 ) \n");
            queryGetFiClaimTreatments.Append("               AND ( Isnull(Debitering, 0) = 0 ) \n");
            queryGetFiClaimTreatments.Append("               AND ( Isnull(AdditionalCharge, 0) = 0 ) ) \n");
            queryGetFiClaimTreatments.Append("              OR ( NOT TakstIDText IS NULL \n");
            queryGetFiClaimTreatments.Append("                   AND Isnumeric(Substring(Isnull(TakstIDText, '     '), 3, 1)) <> 0 \n");
            queryGetFiClaimTreatments.Append("                   AND Upper(LEFT(Isnull(TakstIDText, '     '), 2)) <> 'WX' \n");
            queryGetFiClaimTreatments.Append("                   AND ( Isnull(Debitering, 0) <> 0 ) ) \n");
            queryGetFiClaimTreatments.Append("              OR ( NOT TakstIDText IS NULL \n");
            queryGetFiClaimTreatments.Append("                   AND ( Isnumeric(Substring(Isnull(TakstIDText, '     '), 3, 1)) <> 0 \n");
            queryGetFiClaimTreatments.Append("                         AND Upper(LEFT(Isnull(TakstIDText, '     '), 2)) = 'WX' \n");
            queryGetFiClaimTreatments.Append("                          OR Isnumeric(Substring(Isnull(TakstIDText, '     '), 3, 1)) = 0 ) \n");
            queryGetFiClaimTreatments.Append("                   AND ( Isnull(Debitering, 0) = 0 ) \n");
            queryGetFiClaimTreatments.Append("                   AND ( Isnull(AdditionalCharge, 0) <> 0 ) ) ) \n");
            queryGetFiClaimTreatments.Append("ORDER  BY Dato, \n");
            queryGetFiClaimTreatments.Append("          ID ");

            var sp = new List<SqlParameter> {
                new SqlParameter("FaktID", claim.FaktID)
            };

            var ds = DatabaseFactory.ExecuteDataSet(queryGetFiClaimTreatments.ToString(), null, sp, null);
            if (ds.Tables[0].Rows.Count == 0)
            {
                return arrayClaims;
            }

            foreach (DataRow row in ds.Tables[0].Rows)
            {
                arrayClaims.Add(new FiClaimMessageTreatments
                {
                    FiClaimMessage_ID = claim.FiClaimMessageID,
                    Record_ID = (int)row["ID"]
                });
            }

            return arrayClaims;
        }

        public int InsertFiClaimMessage(FiClaimMessage message)
        {
            string query = @"INSERT INTO FiClaimMessage (Submitted, CreatedDate, ProviderID, SettlementNumber, OrgNr, FaktID, SettlementYear)" +
                            "VALUES (@Submitted, @CreatedDate, @ProviderID, @SettlementNumber, @OrgNr, @FaktID, @SettlementYear)" +
                            "SELECT @@IDENTITY AS 'Identity';";

            var sp = new List<SqlParameter> {
                new SqlParameter("Submitted", message.Submitted),
                new SqlParameter("CreatedDate", message.CreatedDate),
                new SqlParameter("ProviderID", message.ProviderID),
                new SqlParameter("SettlementNumber", message.SettlementNumber),
                new SqlParameter("OrgNr", message.OrgNr.Replace("-", "")),
                new SqlParameter("FaktID", message.FaktID),
                new SqlParameter("@SettlementYear", (short)message.SettlementYear)
            };

            return DatabaseFactory.ExecuteScalar(query, null, sp);
        }

        /// <summary>
        /// Stores one link between a claim message and a journal record; FiClaimMessage_ID should
        /// be the key returned by InsertFiClaimMessage.
        /// </summary>
        public void InsertFiClaimMessageTreatment(FiClaimMessageTreatments message)
        {
            string query = @"INSERT INTO FiClaimMessageTreatments (FiClaimMessage_ID, Record_ID)" +
                            " VALUES (@FiClaimMessage_ID, @Record_ID)";

            var sp = new List<SqlParameter> {
                new SqlParameter("FiClaimMessage_ID", message.FiClaimMessage_ID),
                new SqlParameter("Record_ID", message.Record_ID)
            };

            DatabaseFactory.ExecuteNonQuery(query, null, sp, 30);
        }

        /// <summary>
        /// Deletes the treatment links before their parent messages in one batch, so no link row is
        /// left pointing at a removed message.
        /// </summary>
        public void DeleteFiClaimMessage(int faktID)
        {
            var query = @"DELETE FiClaimMessageTreatments FROM FiClaimMessageTreatments a INNER JOIN FiClaimMessage b on b.FiClaimMessageID = a.FiClaimMessage_ID AND b.FaktID = @FaktID;" +
                         "DELETE FROM FiClaimMessage WHERE FaktID = @FaktID;";

            var sp = new List<SqlParameter> {
                new SqlParameter("FaktID", faktID)
            };

            DatabaseFactory.ExecuteNonQuery(query, null, sp, 30);
        }

        /// <summary>
        /// Writes the submission state, settlement number and year for the message identified by
        /// FiClaimMessageID.
        /// </summary>
        public void UpdateFiClaimMessage(FiClaimMessage message)
        {
            var sp = new List<SqlParameter> {
                new SqlParameter("@Submitted", message.Submitted),
                new SqlParameter("@SubmittedDate", message.SubmittedDate),
                new SqlParameter("@SettlementNumber", message.SettlementNumber),
                new SqlParameter("@FiClaimMessageID", message.FiClaimMessageID),
                new SqlParameter("@SettlementYear", message.SettlementYear)
            };

            DatabaseFactory.ExecuteNonQuery("UPDATE FiClaimMessage SET SubmittedDate=@SubmittedDate, Submitted=@Submitted, SettlementNumber=@SettlementNumber, SettlementYear = @SettlementYear WHERE FiClaimMessageID=@FiClaimMessageID", null, sp, 30);
        }
        #endregion

        /// <summary>
        /// Determine if the treatment is xray or laboratory
        /// Logic is based on following rules
        /// 1. Not null or empty
        /// 2. The code must be more than 2 chars
        /// 3. The third letter must be a number
        /// 4. The two first letters must NOT be WX
        /// </summary>
        /// <param name="measureCode">The code for the measure/treatment</param>
        /// <returns>True if the code is xray or lab, otherwise false</returns>
        private bool IsXrayLabb(string measureCode)
        {
            // Codes shorter than three characters are not x-ray or lab, so "AB" returns false.
            if (measureCode.Length < 3)
            {
                return false; 
            }

            int val;
            // The third character must parse as a digit. For example, "ABC" returns false, while
            // "AB1" continues to the prefix test.
            if (!int.TryParse(measureCode.Substring(2, 1), out val))
            {
                return false;
            }

            // The WX prefix is checked case-insensitively, so "wx1" returns false and "AB1"
            // returns true.
            return measureCode.Substring(0,2).ToUpper() != "WX";
        }
    }
}

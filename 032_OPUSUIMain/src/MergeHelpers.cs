/*
 * Supports a patient-merge wizard by formatting patient labels, registering the merge table
 * definitions, detecting address protection, finding the enclosing wizard form, and flattening
 * merge detail DataSets into one report table. The static constructor fills MergeTables.All before
 * any member is first used. BuildMergeReportDataSet relies on that registry to decide which tables
 * appear in the report and how they are titled. Every report row carries a RowType string that
 * tells the layout how to read the other six columns. Journal rows are sorted, status-translated
 * and summed into country-specific balance lines, while other tables contribute only a list of
 * dates.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using OPUS.BusinessLogic.Entities.MergePatients;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General.Properties;
using OPUS.UI.General.Wizard;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Helper methods for merge: patient display, address protection, wizard access, table population, report.
    /// </summary>
    internal static class MergeHelpers
    {
        /// <summary>
        /// Orange shade with RGB values 255, 153, 0, exposed as a shared constant to other code.
        /// </summary>
        internal static readonly Color ADDRESS_PROTECTION = Color.FromArgb(255, 153, 0);

        /// <summary>
        /// The runtime runs this once, before the first access to any static member, so
        /// MergeTables.All is already filled when the report builder looks tables up. Calling
        /// InitializeMergeTables again replaces the whole collection with a fresh one.
        /// </summary>
        static MergeHelpers()
        {
            InitializeMergeTables();
        }

        /// <summary>
        /// Builds a display string for a patient row: CustomerNo, LastName, FirstName, PersonalNo.
        /// </summary>
        internal static string BuildPatientLabel(DataRow patient)
        {
            // Each value is read by column name, so a row lacking any of these four columns throws
            // from the DataRow indexer. A DBNull value turns into an empty string and is then
            // dropped by the IsNullOrEmpty checks. Example: CustomerNo "1042", LastName "Hansen",
            // FirstName DBNull and an empty personal number give "1042 Hansen", with no doubled
            // spaces.
            string customerNo = patient["CustomerNo"]?.ToString() ?? "";
            string lastName = patient["LastName"]?.ToString() ?? "";
            string firstName = patient["FirstName"]?.ToString() ?? "";
            string personalNo = patient["DisplayedPersonalNo"]?.ToString() ?? "";
            var parts = new List<string>();
            if (!string.IsNullOrEmpty(customerNo)) parts.Add(customerNo);
            if (!string.IsNullOrEmpty(lastName)) parts.Add(lastName);
            if (!string.IsNullOrEmpty(firstName)) parts.Add(firstName);
            if (!string.IsNullOrEmpty(personalNo)) parts.Add(personalNo);
            return string.Join(" ", parts);
        }

        /// <summary>
        /// Same joining rule as BuildPatientLabel, but it reads the Sec-prefixed columns of a merge
        /// header row. The report uses this label for the "merging from" side and the unprefixed
        /// columns for the "merging to" side.
        /// </summary>
        private static string BuildSecondaryPatientLabel(DataRow header)
        {
            string customerNo = header["SecCustomerNo"]?.ToString() ?? "";
            string lastName = header["SecLastName"]?.ToString() ?? "";
            string firstName = header["SecFirstName"]?.ToString() ?? "";
            string personalNo = header["SecDisplayedPersonalNo"]?.ToString() ?? "";
            var parts = new List<string>();
            if (!string.IsNullOrEmpty(customerNo)) parts.Add(customerNo);
            if (!string.IsNullOrEmpty(lastName)) parts.Add(lastName);
            if (!string.IsNullOrEmpty(firstName)) parts.Add(firstName);
            if (!string.IsNullOrEmpty(personalNo)) parts.Add(personalNo);
            return string.Join(" ", parts);
        }

        /// <summary>
        /// Initializes the merge table definitions with translated display names.
        /// </summary>
        internal static void InitializeMergeTables()
        {
            // The second argument varies by table (PID, Patient_ID, Customer_ID, Actor_ID,
            // RecieverActor_ID), and the third is the display name. The placeholder
            // "AsJournalGroup" is replaced in the report by the journal title plus the table name,
            // and those tables are sorted together with Journal. The filter strings begin with
            // AND, so they are meant to follow an existing condition. kjoPTekster, TSkjema and
            // CostEstimate set no DateColumnName, so the report skips them. The Health SET clause
            // formats to "Merged = CASE WHEN Merged = 2 THEN Merged ELSE 1 END", which keeps 2 and
            // turns any other value into 1.
            var all = new MergeTableCollection
            {
                new MergeTable("Journal", "PID", OPUS.UI.General.Properties.Resources.ResText_Journal, true, "AND (Status IN ('D', 'T', 'F', 'U', 'P') OR Status like 'PS%' OR Status like 'ST%')") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato", ToothColumnName = "Tann", TextColumnName = "Tekst", AmountColumnName = "Hon" },
                new MergeTable("TraumeD", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("TraumeU", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("PeriodontalEx", "Customer_ID", "AsJournalGroup") { PrimaryKeyColumnName = "PeriodontalExID", DateColumnName = "PDate" },
                new MergeTable("kjoBehAvtale", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoBilder", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoDiverse", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoEval", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoFunksjon", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoKasus", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoKlinisk", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoKlinisk1", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoModell", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoPTekster", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID" },
                new MergeTable("kjoProfil", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("kjoRontgen", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("Betaling", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("Henvisning", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("rptEndo", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "FraDato" },
                new MergeTable("Perio", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("ExaminationForm", "Patient_ID", "AsJournalGroup") { PrimaryKeyColumnName = "ExaminationFormID", DateColumnName = "ExaminationDate" },
                new MergeTable("NoNAV0807", "Patient_ID", "AsJournalGroup") { PrimaryKeyColumnName = "NoNAV0807ID", DateColumnName = "RegDate" },
                new MergeTable("NoNAV08072019", "Patient_ID", "AsJournalGroup") { PrimaryKeyColumnName = "NoNAV08072019ID", DateColumnName = "RegDate" },
                new MergeTable("TSkjema", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID" },
                new MergeTable("CostEstimate", "RecieverActor_ID", "AsJournalGroup") { PrimaryKeyColumnName = "CostEstimateID" },
                new MergeTable("CAT", "PID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "Dato" },
                new MergeTable("HL7Message", "Actor_ID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "CreatedDate" },
                new MergeTable("RadiographicRequest", "Actor_ID", "AsJournalGroup") { PrimaryKeyColumnName = "ID", DateColumnName = "CreatedDate" },
                new MergeTable("Health", "Patient_ID", OPUS.UI.General.Properties.Resources.ResText_Health) { PrimaryKeyColumnName = "HealthID", DateColumnName = "RegDate", ExtraSetClause = string.Format("Merged = CASE WHEN Merged = {0} THEN Merged ELSE {1} END", 2, 1) },
                new MergeTable("Recall", "Patient_ID", OPUS.UI.General.Properties.Resources.ResText_Recalls) { PrimaryKeyColumnName = "RecallGUID", DateColumnName = "NextRecall" },
                new MergeTable("BookingObject", "Actor_ID", OPUS.UI.General.Properties.Resources.ResText_Appointments) { PrimaryKeyColumnName = "BookingID", DateColumnName = "Start" },
                new MergeTable("SMS", "Customer_ID", "SMS", true, "AND Status NOT IN (1, 32)") { PrimaryKeyColumnName = "SMSID", DateColumnName = "Created" },
                new MergeTable("SMSReply", "Customer_ID", "SMS") { PrimaryKeyColumnName = "SMSReplyID", DateColumnName = "Reg" },
            };

            // Publishes the collection in the shared static registry. Every lookup by table name
            // in BuildMergeReportDataSet goes through it.
            MergeTables.All = all;
        }

        /// <summary>
        /// Returns true only when the value parses as a byte equal to 2 or 3. A null row, a missing
        /// column, DBNull, non-numeric text or a number above 255 all give false. Example: "3"
        /// gives true; "1" or "300" give false.
        /// </summary>
        internal static bool IsAddressProtection(DataRow row)
        {
            if (row == null || !row.Table.Columns.Contains("AddressProtection"))
                return false;
            object val = row["AddressProtection"];
            if (val == null || val == DBNull.Value) return false;
            byte protection;
            return byte.TryParse(val.ToString(), out protection) && (protection == 2 || protection == 3);
        }

        /// <summary>
        /// Finds the WizardFormSizable by walking up the control parent chain.
        /// Returns null if not found.
        /// </summary>
        internal static WizardFormSizable GetWizardSizable(Control parent)
        {
            // The search begins with the passed control itself, then climbs through Parent until
            // it reaches the top. A null argument returns null at once.
            Control current = parent;
            while (current != null)
            {
                if (current is WizardFormSizable wiz)
                    return wiz;
                current = current.Parent;
            }
            return null;
        }

        /// <summary>
        /// Builds the report DataSet from the merge details collection.
        /// </summary>
        internal static DataSet BuildMergeReportDataSet(List<DataSet> mergeDetails)
        {
            // Seven string columns in a fixed order. Every Rows.Add below passes exactly seven
            // values positionally, so adding or reordering a column means updating every call.
            var rptTable = new DataTable("MergeReport");
            rptTable.Columns.Add("RowType", typeof(string));
            rptTable.Columns.Add("Date", typeof(string));
            rptTable.Columns.Add("Tooth", typeof(string));
            rptTable.Columns.Add("Text", typeof(string));
            rptTable.Columns.Add("Amount", typeof(string));
            rptTable.Columns.Add("FullText", typeof(string));
            rptTable.Columns.Add("Status", typeof(string));

            // Both values fall back when the global instance, app or business is missing. A null
            // country matches neither Norway nor Sweden, so the generic balance branch is used. A
            // clinic of 0 turns off the per-clinic balance.
            OpusCountry? country = OpusGlobal.Instance()?.App?.Country;
            int currentClinic = OpusGlobal.Instance()?.ActiveBusiness?.BLID ?? 0;

            // Each DataSet describes one merge: table 0 holds the header row and table 1 holds the
            // merged data rows. Null entries and sets with fewer than two tables are skipped
            // without adding any report rows.
            for (int i = 0; i < mergeDetails.Count; i++)
            {
                var detail = mergeDetails[i];
                if (detail == null || detail.Tables.Count < 2) continue;

                // If the header table is empty, both labels and clinic names stay blank, but the
                // patient block is still written.
                var header = detail.Tables[0].Rows.Count > 0 ? detail.Tables[0].Rows[0] : null;
                string toLabel = header != null ? BuildPatientLabel(header) : "";
                string toClinic = header?["ClinicName"]?.ToString() ?? "";
                string fromLabel = header != null ? BuildSecondaryPatientLabel(header) : "";
                string fromClinic = header?["SecClinicName"]?.ToString() ?? "";

                // Patient: info block (label + two columns: from / to)
                rptTable.Rows.Add("patientSection", "", "", "", "", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Patient, "");
                // The "from" row takes the Sec-prefixed header columns and the "to" row takes the
                // primary ones. The label sits in Date, the patient label in Text and the clinic
                // in Amount.
                rptTable.Rows.Add("patientInfo", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_MergingFrom + ":", "", fromLabel, fromClinic, "", "");
                rptTable.Rows.Add("patientInfo", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_MergingTo + ":", "", toLabel, toClinic, "", "");
                rptTable.Rows.Add("spacer", "", "", "", "", "", "");
                var data = detail.Tables[1];
                // Rows are grouped by their TableName value. Groups whose registry entry is titled
                // as Journal or "AsJournalGroup" get sort key 0 and all others get 1. OrderBy is
                // stable, so groups with the same key keep the order in which they first appear.
                // Unregistered names get key 1 and are dropped in the loop below.
                var grouped = data.Rows.Cast<DataRow>()
                    .GroupBy(r => r["TableName"]?.ToString() ?? "")
                    .OrderBy(g => { var t = MergeTables.All.Contains(g.Key) ? MergeTables.All[g.Key] : null; return t != null && (t.TableNameTranslated == OPUS.UI.General.Properties.Resources.ResText_Journal || t.TableNameTranslated == "AsJournalGroup") ? 0 : 1; });
                foreach (var group in grouped)
                {
                    string tblName = group.Key;
                    MergeTable tbl = MergeTables.All.Contains(tblName) ? MergeTables.All[tblName] : null;
                    // Tables missing from the registry, or flagged MutedForReport, are left out.
                    // So are tables without a DateColumnName, unless the table is Journal.
                    if (tbl == null || tbl.MutedForReport) continue;
                    if (tbl.DateColumnName == null && tblName != "Journal") continue;
                    string groupTranslated = tbl.TableNameTranslated;
                    // Example: for table "kjoBilder", the title becomes the translated journal
                    // text followed by " (kjoBilder)".
                    if (groupTranslated == "AsJournalGroup")
                        groupTranslated = OPUS.UI.General.Properties.Resources.ResText_Journal + " (" + tblName + ")";
                    rptTable.Rows.Add("sectionLabel", "", "", "", "", groupTranslated, "");
                    rptTable.Rows.Add("spacer", "", "", "", "", "", "");

                    if (tblName == "Journal")
                    {
                        // The column header row reuses the Date, Tooth, Text, Amount and Status
                        // columns to hold their titles.
                        rptTable.Rows.Add("journalColHeader",
                            OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Date,
                            OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_ColTooth,
                            OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_ColText,
                            OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Amount, "",
                            OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_ColStatus);
                        rptTable.Rows.Add("separator", "", "", "", "", "", "");
                        // journalSaldo sums Hon over counted rows, and journalFkHonSaldo sums
                        // their FkHon. journalBalanceForClinic sums Hon only for counted rows
                        // whose RID matches the active clinic. RID, Debitering and Skjult are
                        // optional and are checked once per group. Kode, Dato, Tann, Tekst, Hon,
                        // FkHon and Status must exist in the data table.
                        double journalSaldo = 0, journalFkHonSaldo = 0, journalBalanceForClinic = 0;
                        bool hasRID = data.Columns.Contains("RID");
                        bool hasDebitering = data.Columns.Contains("Debitering");
                        bool hasSkjult = data.Columns.Contains("Skjult");
                        // Rows with Kode 10100 come first, then all others. Within each set, rows
                        // are ordered by date ascending, and rows without a date sort last.
                        var sortedRows = group
                            .OrderBy(row => row["Kode"] != DBNull.Value && Convert.ToInt32(row["Kode"]) == 10100 ? 0 : 1)
                            .ThenBy(row => row["Dato"] != DBNull.Value ? Convert.ToDateTime(row["Dato"]) : DateTime.MaxValue);
                        foreach (var row in sortedRows)
                        {
                            // The date uses the current culture's short date pattern. A tooth of 0
                            // is shown blank, as is an amount of 0 further down.
                            string date = row["Dato"] != DBNull.Value ? Convert.ToDateTime(row["Dato"]).ToString("d") : "";
                            string tooth = row["Tann"] != DBNull.Value && Convert.ToInt32(row["Tann"]) != 0 ? row["Tann"].ToString() : "";
                            string text = row["Tekst"] != DBNull.Value ? row["Tekst"].ToString() : "";
                            double amount = row["Hon"] != DBNull.Value ? Convert.ToDouble(row["Hon"]) : 0;
                            double fkHon = row["FkHon"] != DBNull.Value ? Convert.ToDouble(row["FkHon"]) : 0;
                            string status = row["Status"] != DBNull.Value ? row["Status"].ToString().ToUpperInvariant() : "";
                            // Status is upper-cased first, so "stu" is counted just like "STU".
                            // Only status "U", or a status starting with "STU" or "PSU", takes
                            // part in the balances. Statuses such as "P" or "D" are listed but not
                            // summed.
                            bool isUnpostedForSaldo = status == "U" || status.StartsWith("STU") || status.StartsWith("PSU");
                            // When a Skjult column exists, only rows with Skjult exactly 0 are
                            // counted, and DBNull counts as excluded. Without that column, every
                            // row passes this test.
                            if (!(hasSkjult && (row["Skjult"] == DBNull.Value || Convert.ToInt32(row["Skjult"]) != 0)) && isUnpostedForSaldo)
                            {
                                journalSaldo += amount;
                                bool hasDebiteringValue = hasDebitering && row["Debitering"] != DBNull.Value && row["Debitering"].ToString().Length > 0;
                                // Outside Norway, including when the country is unknown, FkHon is
                                // always added. In Norway it is added only when the row has a
                                // non-empty Debitering value.
                                if (country != OpusCountry.Norway || hasDebiteringValue)
                                    journalFkHonSaldo += fkHon;
                                // Adds to the per-clinic sum only when the RID column exists, an
                                // active clinic is known and the row's RID equals it.
                                if (hasRID && currentClinic != 0 && row["RID"] != DBNull.Value && Convert.ToInt32(row["RID"]) == currentClinic)
                                    journalBalanceForClinic += amount;
                            }
                            // Every row is listed whether or not it was counted. The amount is
                            // shown with N2 formatting, and the status is shown as translated
                            // text.
                            rptTable.Rows.Add("journalRow", date, tooth, text, amount == 0 ? "" : amount.ToString("N2"), "", TranslateJournalStatus(status));
                        }
                        string balanceLine;
                        // Norway shows four figures: in (FkHon sum), out (clinic balance minus
                        // FkHon), balance (clinic balance) and change (total). Example: a clinic
                        // balance of 500 and FkHon of 200 give an out figure of 300.00. Sweden
                        // shows a fixed label, the provider figure and the total. Other countries
                        // show only the change, and only when it is non-zero.
                        if (country == OpusCountry.Norway)
                            balanceLine = string.Join("   ", new[] {
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_BalanceIn, journalFkHonSaldo),
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_BalanceOut, journalBalanceForClinic - journalFkHonSaldo),
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Balance, journalBalanceForClinic),
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Change, journalSaldo) });
                        else if (country == OpusCountry.Sweden)
                            balanceLine = string.Join("   ", new[] {
                                OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_BalanceKarens,
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_BalanceProvider, journalBalanceForClinic),
                                string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_BalanceTotalsaldo, journalSaldo) });
                        else
                            balanceLine = journalSaldo != 0 ? string.Format("{0} {1:N2}", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Change, journalSaldo) : null;
                        // A null balance line, which happens only in the generic branch when the
                        // total is zero, adds no balance row.
                        if (balanceLine != null)
                            rptTable.Rows.Add("journalBalance", "", "", "", "", balanceLine, "");
                    }
                    else
                    {
                        // Tables other than Journal get only a date header and one date line per
                        // row, in the data's own order. Each date is read from the Dato column of
                        // the shared data table.
                        rptTable.Rows.Add("dateColHeader", OPUS.UI.General.Properties.Resources.frmMergePatientsWizard_Date, "", "", "", "", "");
                        rptTable.Rows.Add("separator", "", "", "", "", "", "");
                        foreach (var row in group)
                        {
                            string date = row["Dato"] != DBNull.Value ? Convert.ToDateTime(row["Dato"]).ToString("d") : "";
                            rptTable.Rows.Add("dateRow", date, "", "", "", "", "");
                        }
                    }
                    // One spacer ends each table section, and the one after the loop ends each
                    // merge detail. A merge with two tables therefore ends with three spacers.
                    rptTable.Rows.Add("sectionSpacer", "", "", "", "", "", "");
                }
                rptTable.Rows.Add("sectionSpacer", "", "", "", "", "", "");
            }
            // Wraps the single report table in a new DataSet for the report to bind to.
            return new DataSet { Tables = { rptTable } };
        }

        /// <summary>
        /// Translates a journal status code (U, STU, PSU, etc.) to human-readable text.
        /// </summary>
        internal static string TranslateJournalStatus(string status)
        {
            // Matching ignores case because the code is upper-cased first. A null status throws,
            // although the report always passes at least an empty string. Unknown codes, including
            // the empty string, are returned unchanged in their original casing.
            switch (status.ToUpperInvariant())
            {
                case "U":   return OPUS.UI.General.Properties.Resources.JournalStatus_U;
                case "P":   return OPUS.UI.General.Properties.Resources.JournalStatus_P;
                case "D":   return OPUS.UI.General.Properties.Resources.JournalStatus_D;
                case "F":   return OPUS.UI.General.Properties.Resources.JournalStatus_F;
                case "T":   return OPUS.UI.General.Properties.Resources.JournalStatus_T;
                case "STU": return OPUS.UI.General.Properties.Resources.JournalStatus_STU;
                case "STP": return OPUS.UI.General.Properties.Resources.JournalStatus_STP;
                case "STD": return OPUS.UI.General.Properties.Resources.JournalStatus_STD;
                case "STF": return OPUS.UI.General.Properties.Resources.JournalStatus_STF;
                case "STT": return OPUS.UI.General.Properties.Resources.JournalStatus_STT;
                case "PSU": return OPUS.UI.General.Properties.Resources.JournalStatus_PSU;
                case "PSP": return OPUS.UI.General.Properties.Resources.JournalStatus_PSP;
                case "PSD": return OPUS.UI.General.Properties.Resources.JournalStatus_PSD;
                case "PSF": return OPUS.UI.General.Properties.Resources.JournalStatus_PSF;
                case "PST": return OPUS.UI.General.Properties.Resources.JournalStatus_PST;
                default:    return status;
            }
        }
    }
}

/*
 * Computes an accumulated high-cost amount from journal rows held in a DataTable, and supplies a
 * fixed list of valid STB treatment codes. CalculateAccumulatedHighCost first builds, for the
 * requested RID, a total of FKHon2 per TVRID claim. It then walks the rows in table order,
 * resetting, adding to or subtracting from the sum according to Kode, and ConsumedSubsidy caps
 * each claim's deduction with that total. All column reads go through Value, so a missing column
 * or a DBNull yields 0 or an empty string rather than an exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace OPUS.BusinessLogic.Helpers
{
    public class SeClaimHelper
    {
        private const int KodeTreatmentPeriodStart = 1300;
        private const int KodeIncomingHighCost = 1402;
        private const int KodeClaim = 32001;

        private const int KodeContractSubsidy = 32005;
        private const int KodeCorrection = 32010;
        private const int CodeXArtificialClaim = -2;

        public string GetValidSTBTreatmentCodesString()
        {
            return "101, 103, 111, 112, 113, 114, 161, 162, 201, 204, 205, 206, 207, 208, 209, 213, 214, 250, 251, 252, 311, 312, 313, 314, 321, 340, 341, 342, 343, 350, 351, 352";
        }

        public List<string> GetValidSTBTreatmentCodesStringList()
        {
            // Splits on commas and trims each part, so " 103" becomes "103"; the list keeps the
            // order of the string.
            return GetValidSTBTreatmentCodesString().Split(',').Select(p => p.Trim()).ToList();
        }

        /// <summary> Sums the accumulated high cost of the journal rows with the given RID. A 1300 treatment
        /// period start resets the sum, a 1402 incoming high cost adds its reference prices, claims (32001/32005)
        /// and 32010 corrections with CodeX -2 subtract the consumed subsidy, other 32010 rows are skipped and
        /// every other row adds FKHon2. Rows marked "S" in Fordeling and rows whose ID is in the excluded
        /// collection do not count. A negative result gives zero. </summary>
        /// <param name="journal">The journal.</param>
        /// <param name="blid">The RID to sum.</param>
        /// <param name="excludedRecordIDs">IDs of rows to leave out, or null.</param>
        public static decimal CalculateAccumulatedHighCost(DataTable journal, int blid, ICollection<int> excludedRecordIDs)
        {
            // A null table yields zero rather than an exception.
            if (journal == null) return 0;

            // Built in a separate pass first because a claim row may need the FKHon2 total of rows
            // that appear after it in the table.
            Dictionary<int, decimal> referencePriceByClaim = SumReferencePriceByClaim(journal, blid);
            decimal accumulated = 0;
            // Rows are processed in table order, so a 1300 row only clears what came before it and
            // later rows start a new sum.
            foreach (DataRow row in journal.Rows)
            {
                if (IsSteRow(row) || Number(row, "RID") != blid) continue;
                if (excludedRecordIDs != null && excludedRecordIDs.Contains(Number(row, "ID"))) continue;
                // Example: a 1300 row, then a row of another code with FKHon2 500, then a 1402 row
                // with RefHon 200 and RefTB 0, then a 32001 row consuming 250 move the sum through
                // 0, 500, 700 and finally 450.
                switch (Number(row, "Kode"))
                {
                    case KodeTreatmentPeriodStart:
                        accumulated = 0;
                        break;
                    case KodeIncomingHighCost:
                        accumulated += Amount(row, "RefHon") + Amount(row, "RefTB");
                        break;
                    case KodeClaim:
                    case KodeContractSubsidy:
                        accumulated -= ConsumedSubsidy(row, referencePriceByClaim);
                        break;
                    case KodeCorrection:
                        if (Number(row, "CodeX") == CodeXArtificialClaim) accumulated -= ConsumedSubsidy(row, referencePriceByClaim);
                        break;
                    default:
                        accumulated += Amount(row, "FKHon2");
                        break;
                }
            }
            return accumulated < 0 ? 0 : accumulated;
        }

        /// <summary>
        /// Returns the subsidy a claim row uses up: its own RefHon plus RefTB, capped by the claim
        /// price. The claim price comes from the row's ClaimReferencePrice when that column has a
        /// value, and otherwise from the per-TVRID totals. With no TVRID above zero, or no total
        /// for it, the uncapped reference price is returned. Example: RefHon 300 and RefTB 100
        /// against a total of 250 give 250.
        /// </summary>
        private static decimal ConsumedSubsidy(DataRow row, Dictionary<int, decimal> referencePriceByClaim)
        {
            decimal referencePrice = Amount(row, "RefHon") + Amount(row, "RefTB");
            int claimID = Number(row, "TVRID");
            if (claimID <= 0) return referencePrice;

            decimal claimPrice;
            if (Value(row, "ClaimReferencePrice") != null)
            {
                claimPrice = Amount(row, "ClaimReferencePrice");
            }
            else if (!referencePriceByClaim.TryGetValue(claimID, out claimPrice))
            {
                return referencePrice;
            }

            return claimPrice < referencePrice ? claimPrice : referencePrice;
        }

        /// <summary>
        /// Sums FKHon2 per TVRID over every non-S row with the given RID, whatever its Kode. Rows
        /// whose TVRID is missing, zero or below are left out. The excluded IDs passed to
        /// CalculateAccumulatedHighCost are not applied here.
        /// </summary>
        private static Dictionary<int, decimal> SumReferencePriceByClaim(DataTable journal, int blid)
        {
            Dictionary<int, decimal> referencePriceByClaim = new Dictionary<int, decimal>();
            foreach (DataRow row in journal.Rows)
            {
                if (IsSteRow(row) || Number(row, "RID") != blid) continue;
                int claimID = Number(row, "TVRID");
                if (claimID <= 0) continue;

                decimal accumulatedPrice;
                // The first time a TVRID is seen, TryGetValue leaves accumulatedPrice at 0, so the
                // entry starts from that row's FKHon2.
                referencePriceByClaim.TryGetValue(claimID, out accumulatedPrice);
                referencePriceByClaim[claimID] = accumulatedPrice + Amount(row, "FKHon2");
            }
            return referencePriceByClaim;
        }

        private static bool IsSteRow(DataRow row)
        {
            // Text trims and the comparison ignores case, so " s" also counts as S; a missing
            // column or DBNull gives an empty string and never matches.
            return string.Equals(Text(row, "Fordeling"), "S", StringComparison.OrdinalIgnoreCase);
        }

        private static decimal Amount(DataRow row, string column)
        {
            object value = Value(row, column);
            // Convert.ToDecimal throws if the cell holds text that does not parse as a number.
            return value == null ? 0 : Convert.ToDecimal(value);
        }

        private static int Number(DataRow row, string column)
        {
            object value = Value(row, column);
            return value == null ? 0 : Convert.ToInt32(value);
        }

        private static string Text(DataRow row, string column)
        {
            object value = Value(row, column);
            return value == null ? string.Empty : Convert.ToString(value).Trim();
        }

        private static object Value(DataRow row, string column)
        {
            // Checks that the column exists before indexing, because DataRow throws on an unknown
            // column name; null stands for both a missing column and DBNull.
            return row.Table.Columns.Contains(column) && row[column] != DBNull.Value ? row[column] : null;
        }
    }
}

/*
 * Loads a patient's cost estimates and their line items with one joined query, which can be
 * limited to one business. CreateQuery picks the SQL text. Each public method runs it with
 * multi-mapping, so every result row yields one estimate object and one item object. A per-call
 * dictionary then folds the repeated estimate rows into one CostEstimate per Id. The item table is
 * joined with INNER JOIN, so estimates with no linked item row are never returned.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model;


namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class CostEstimateRepository : RepositoryBase<CostEstimate, int>, ICostEstimateRepository
    {
        const string Select = @"SELECT CostEstimateID AS Id,
       cost.DentalRecord_ID AS EstimateJournalEntryId,
       Notes,
       PrintOutHeader AS PrintoutHeader,
       PrintOutText AS PrintoutText,
       Insurance1StartValue,
       Insurance2StartValue,
       RecieverActor_ID AS RecipientCustomerId,
       TotalAmount,
       EstimatedCost,
       TotalInsurance1,
       TotalInsurance2,
       ATB AS GeneralToothSubsidy,
       TotalVAT,
       origin.Dato AS CreatedDate,

       --Items
       item.DentalRecord_ID AS JournalEntryId,
       CostEstimate_ID AS CostEstimateId,
       Tooth AS ToothNumber,
       item.Surface,
       item.PriceCode,
       item.PriceType,
       Minutes AS Duration,
       --No,
       Description,
       Amount,
       Insurance1,
       Insurance2,
       PatPayAmount AS PatientShare
FROM CostEstimate AS cost
     INNER JOIN lnkCostEstimateDentalRecord AS item ON cost.CostEstimateID = item.CostEstimate_ID
     INNER JOIN Journal AS origin ON cost.DentalRecord_ID = origin.ID";

        const string BusinessLicenseQuery = @"DECLARE @businessLicenseId INT=
(
 SELECT BusinessLicenseID
 FROM BusinessActor
 WHERE ActorID = @businessId
);";

        public CostEstimateRepository(IDbContext context) : base(context)
        {
        }

        public IEnumerable<CostEstimate> GetPatientCostEstimate(int patientId)
        {
            // Unfiltered variant, which matches only RecieverActor_ID = @patientId. The patientId
            // property of the parameter object below supplies that value.
            var sql = CreateQuery(false);
            // Each row is split into an estimate and an item. The item part begins at the
            // JournalEntryId column, so that column must stay the first item column in the SELECT.
            const string splitOn = "Id, " + nameof(CostEstimateItem.JournalEntryId);
            // The dictionary is keyed by estimate Id and lives only for this call. It is what the
            // method returns; the value returned by Query itself is discarded.
            var estimateLookup = new Dictionary<int, CostEstimate>();
            _context.Query<CostEstimate, CostEstimateItem, CostEstimate>(
                sql,
                (estimate, invoiceItem) =>
                {
                    // Every joined row repeats the estimate columns, so a fresh CostEstimate
                    // arrives with each row and only the first one seen for an Id is kept.
                    // Example: estimate 12 with three items gives three rows, one stored instance
                    // and three entries in its EstimatedItems.
                    if (!estimateLookup.TryGetValue(estimate.Id, out var selectedEstimate))
                    {
                        estimateLookup.Add(estimate.Id, selectedEstimate = estimate);
                    }

                    // Items are appended in row order. This needs the kept estimate to already
                    // have a non-null EstimatedItems collection.
                    selectedEstimate.EstimatedItems.Add(invoiceItem);
                    return selectedEstimate;
                },
                new
                {
                    patientId
                },
                splitOn,
                null,
                null
            );

            return estimateLookup
                .Select(x => x.Value)
                .ToList();
        }

        private string CreateQuery(bool filterOnBusiness)
        {
            if (filterOnBusiness)
            {
                return BusinessLicenseQuery + @"
SELECT CostEstimateID AS Id,
       cost.DentalRecord_ID AS EstimateJournalEntryId,
       Notes,
       PrintOutHeader AS PrintoutHeader,
       PrintOutText AS PrintoutText,
       Insurance1StartValue,
       Insurance2StartValue,
       RecieverActor_ID AS RecipientCustomerId,
       TotalAmount,
       EstimatedCost,
       TotalInsurance1,
       TotalInsurance2,
       ATB AS GeneralToothSubsidy,
       TotalVAT,
       origin.Dato AS CreatedDate,

       --Items
       item.DentalRecord_ID AS JournalEntryId,
       CostEstimate_ID AS CostEstimateId,
       Tooth AS ToothNumber,
       item.Surface,
       item.PriceCode,
       item.PriceType,
       Minutes AS Duration,
       --No,
       Description,
       Amount,
       Insurance1,
       Insurance2,
       PatPayAmount AS PatientShare
FROM CostEstimate AS cost
     INNER JOIN lnkCostEstimateDentalRecord AS item ON cost.CostEstimateID = item.CostEstimate_ID
     INNER JOIN Journal AS origin ON cost.DentalRecord_ID = origin.ID
WHERE cost.RecieverActor_ID = @patientId
      AND RID = @businessLicenseId;";
            }

            return @"SELECT CostEstimateID AS Id,
       cost.DentalRecord_ID AS EstimateJournalEntryId,
       Notes,
       PrintOutHeader AS PrintoutHeader,
       PrintOutText AS PrintoutText,
       Insurance1StartValue,
       Insurance2StartValue,
       RecieverActor_ID AS RecipientCustomerId,
       TotalAmount,
       EstimatedCost,
       TotalInsurance1,
       TotalInsurance2,
       ATB AS GeneralToothSubsidy,
       TotalVAT,
       origin.Dato AS CreatedDate,

       --Items
       item.DentalRecord_ID AS JournalEntryId,
       CostEstimate_ID AS CostEstimateId,
       Tooth AS ToothNumber,
       item.Surface,
       item.PriceCode,
       item.PriceType,
       Minutes AS Duration,
       --No,
       Description,
       Amount,
       Insurance1,
       Insurance2,
       PatPayAmount AS PatientShare
FROM CostEstimate AS cost
     INNER JOIN lnkCostEstimateDentalRecord AS item ON cost.CostEstimateID = item.CostEstimate_ID
     INNER JOIN Journal AS origin ON cost.DentalRecord_ID = origin.ID
WHERE cost.RecieverActor_ID = @patientId;";
        }

        /// <summary>
        /// Folds rows the same way as the one-argument overload, but keeps only estimates whose RID
        /// equals the license resolved from businessId. Both patientId and businessId must be
        /// passed, because the batch refers to both names.
        /// </summary>
        public IEnumerable<CostEstimate> GetPatientCostEstimate(int patientId, int businessId)
        {
            var sql = CreateQuery(true);
            const string splitOn = nameof(CostEstimate.Id) + ", " + nameof(CostEstimateItem.JournalEntryId);
            var estimateLookup = new Dictionary<int, CostEstimate>();
            _context.Query<CostEstimate, CostEstimateItem, CostEstimate>(
                sql,
                (estimate, invoiceItem) =>
                {
                    if (!estimateLookup.TryGetValue(estimate.Id, out var selectedEstimate))
                    {
                        estimateLookup.Add(estimate.Id, selectedEstimate = estimate);
                    }

                    selectedEstimate.EstimatedItems.Add(invoiceItem);
                    return selectedEstimate;
                },
                new
                {
                    patientId,businessId
                },
                splitOn,
                null,
                null
            );

            return estimateLookup
                .Select(x => x.Value)
                .ToList();
        }
    }
}

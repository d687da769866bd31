/*
 * Builds and runs the SELECT statements that list treatment price rows for a journal button group,
 * choosing one of four query shapes from the search criteria. GetPriceList sends button code 24600
 * to the day-note query, insurance-connected searches to one of two insurance queries, and
 * everything else to the default list. Each path assembles SQL in a StringBuilder and adds joins
 * and filters only for the criteria values that are set. It then passes the matching SqlParameters
 * to DatabaseFactory.ExecuteDataSet. A treatment list id adds a join to lnkTreatmentList in every
 * path, and when it does, the day-note and default lists switch to priority order.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA.SearchCriteria;
using OPUS.Main;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class PriceListAccessor
    {
        public DataSet GetPriceList(PriceListSearchCriteria criteria)
        {
            // The order of the tests matters: button code 24600 goes to the day-note list even
            // when SearchInsuranceConnected is set.
            if (criteria.JournalButtonCode == 24600)
            {
                return GetDayNoteList(criteria);
            }

            if (criteria.SearchInsuranceConnected)
            {
                return GetInsuranceConnectedList(criteria);
            }

            return GetDefaultList(criteria);
        }

        /// <summary>
        /// Lists RecordTextView rows for the group code. With a treatment list id, it joins
        /// lnkTreatmentList, keeps only that list's entries and sorts by Priority; otherwise it
        /// sorts by InternalCode and then Text.
        /// </summary>
        private DataSet GetDayNoteList(PriceListSearchCriteria criteria)
        {
            string listFilter = String.Empty;

            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@GroupCode", criteria.JournalButtonCode)
            };

            if (criteria.TreatementListId.HasValue)
            {
                parameters.Add(new SqlParameter("@TreatmentListGuid", criteria.TreatementListId.Value));
                // The filter on TreatmentLIST_GUID only resolves through the lnkTreatmentList join
                // added below, so both depend on the same HasValue test.
                listFilter = "AND TreatmentLIST_GUID = @TreatmentListGuid ";
            }

            StringBuilder query = new StringBuilder();

            query.Append("SELECT * FROM RecordTextView ");

            if (criteria.TreatementListId.HasValue)
            {
                query.Append(" INNER JOIN lnkTreatmentList ON TreatmentGUID = Treatment_GUID ");
            }

            query.Append(" WHERE TreatmentCode_ID = @GroupCode " + listFilter);

            string sortOrder = " ORDER BY InternalCode, [Text]";
            if (criteria.TreatementListId.HasValue)
            {
                sortOrder = " ORDER BY [Priority] ASC";
            }

            query.Append(sortOrder);

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Works like GetDayNoteList but can also narrow by price list. A row passes when its
        /// PriceListGUID is the requested one or NULL, so general rows appear alongside
        /// list-specific ones.
        /// </summary>
        private DataSet GetDefaultList(PriceListSearchCriteria criteria)
        {
            string listFilter = String.Empty;

            List<SqlParameter> parameters = new List<SqlParameter>
                                            {
                                                new SqlParameter("@GroupCode", criteria.JournalButtonCode)
                                            };

            if (criteria.TreatementListId.HasValue)
            {
                parameters.Add(new SqlParameter("@TreatmentListGuid", criteria.TreatementListId.Value));
                listFilter = "AND TreatmentLIST_GUID = @TreatmentListGuid ";
            }

            if (criteria.PriceListId.HasValue)
            {
                parameters.Add(new SqlParameter("@PriceListGuid", criteria.PriceListId.Value));
                // Uses += so that the price list condition is added after any treatment list
                // condition rather than replacing it.
                listFilter += "AND (PriceListGUID IS NULL OR PriceListGUID = @PriceListGuid) ";
            }

            StringBuilder query = new StringBuilder();

            query.Append("SELECT * FROM RecordTextView ");

            if (criteria.TreatementListId.HasValue)
            {
                query.Append(" INNER JOIN lnkTreatmentList ON TreatmentGUID = Treatment_GUID ");
            }

            query.Append(" WHERE TreatmentCode_ID = @GroupCode " + listFilter);
      
            if (criteria.TreatementListId.HasValue)
            {
                query.Append(" ORDER BY PRIORITY");
            }
            else
            {
                query.Append(" ORDER BY InternalCode");
            }

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);

        }

        private DataSet GetInsuranceConnectedList(PriceListSearchCriteria criteria)
        {
            /*   Treatment list connected price list should only be used by Sverige   */
            if (criteria.TreatementListId.HasValue && criteria.DatabaseCountry == OpusCountry.Sweden)
            {
                return GetTreatmentListConnectedList(criteria);
            }

            return GetDefaultInsuranceConnectedList(criteria);
        }

        /// <summary>
        /// Each list holds the SurfaceIndex values from 1 to 15 that have one particular bit set:
        /// count 1 tests bit 1, count 2 tests bit 2, count 3 tests bit 4, and counts 4 and 5 test
        /// bit 8. Index 0 passes for any count, and any other count adds no filter. For example,
        /// SurfaceIndex 5 (bits 1 and 4) passes for counts 1 and 3 but not for count 2.
        /// </summary>
        private string GetSurfaceSelectionCriteria(short selectedSurfaceCount)
        {
            switch (selectedSurfaceCount)
            {
                case 1:
                    return " AND (SurfaceIndex IN(1,3,5,7,9,11,13,15) OR SurfaceIndex = 0)";
                case 2:
                    return " AND (SurfaceIndex IN(2,3,6,7,10,11,14,15) OR SurfaceIndex = 0)";
                case 3:
                    return " AND (SurfaceIndex IN(4,5,6,7,12,13,14,15) OR SurfaceIndex = 0)";
                case 4:
                case 5:
                    return " AND (SurfaceIndex IN(8,9,10,11,12,13,14,15) OR SurfaceIndex = 0)";
                default:
                    return string.Empty;
            }
        }

        /// <summary>
        /// Lists insurance-connected treatment rows from TreatmentInsuranceView, or from
        /// TreatmentInsuranceView2 when InsuranceSystem is 200807. Rows are narrowed by group code
        /// and, where given, by treatment list, price list, insurance list, treatment and surface
        /// count.
        /// </summary>
        private DataSet GetDefaultInsuranceConnectedList(PriceListSearchCriteria criteria)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@GroupCode", criteria.JournalButtonCode),
                new SqlParameter("@PriceListGuid", criteria.PriceListId),
                new SqlParameter("@InsuranceListGuid", (object)criteria.InsuranceListId ?? DBNull.Value),
                new SqlParameter("@TreatmentDate", criteria.TreatmentDate)
            };

            if (criteria.TreatementListId.HasValue)
            {
                parameters.Add(new SqlParameter("@TreatmentListId", criteria.TreatementListId));
            }

            StringBuilder criteriaClause = new StringBuilder();
            String connectedView = "TreatmentInsuranceView";
            String insuranceGuidName = "Insurance_GUID";
            string listFilter = String.Empty;

            // The view name and its insurance GUID column change together, because the insurance
            // list subquery below compares that column by name in the chosen view.
            if (criteria.InsuranceSystem == 200807)
            {
                connectedView = "TreatmentInsuranceView2";
                insuranceGuidName = "Insurance2_GUID";
            }

            if (criteria.TreatementListId.HasValue)
            {
                criteriaClause.Append(" AND TreatmentLIST_GUID = @TreatmentListId ");
                listFilter = " INNER JOIN lnkTreatmentList ON TV.TreatmentGUID = Treatment_GUID ";
            }

            if (criteria.PriceListId.HasValue)
            {
                // A row with a NULL PriceListGUID is kept only if no row in the view with the same
                // Price_GUID belongs to the requested price list. For example, if a price has both
                // a general row and a row for the requested list, only the list row survives,
                // while a price with only a general row keeps that row.
                criteriaClause.Append(" AND (PriceListGUID = @PriceListGuid OR (TV.PriceListGUID IS NULL AND 0 IN (SELECT COUNT(*) FROM ");
                criteriaClause.Append(connectedView);
                criteriaClause.Append(" TV1 WHERE TV.Price_GUID = TV1.Price_GUID AND TV1.PriceListGUID = @PriceListGuid))) ");
            }

            if (criteria.InsuranceListId.HasValue)
            {
                // Applies the same fallback to insurance lists, matching rows on the view's
                // insurance GUID column instead of Price_GUID.
                criteriaClause.Append(" AND (insPriceListGUID = @InsuranceListGuid OR (TV.insPriceListGUID IS NULL AND 0 IN (SELECT COUNT(*) FROM ");
                criteriaClause.Append(connectedView);
                criteriaClause.Append(" TV2 WHERE TV.");
                criteriaClause.Append(insuranceGuidName);
                criteriaClause.Append(" = TV2.");
                criteriaClause.Append(insuranceGuidName);
                criteriaClause.Append(" AND TV2.insPriceListGUID = @InsuranceListGuid"); 
                criteriaClause.Append("))) ");                       
            }

            if (criteria.TreatmentId.HasValue)
            {
                criteriaClause.Append(" AND TreatmentGUID = @TreatmentGuid ");
                parameters.Add(new SqlParameter("@TreatmentGuid", criteria.TreatmentId));
            }

            StringBuilder query = new StringBuilder();

            // Only the listed countries build a query. The General case selects a fixed column set
            // from RecordTextView instead of the insurance view, while keeping the same filters.
            switch (criteria.DatabaseCountry)
            {
                case OpusCountry.Norway:
                case OpusCountry.Sweden:
                case OpusCountry.Denmark:
                case OpusCountry.Finland:
                case OpusCountry.Iceland:
                    query.AppendFormat("SELECT * FROM {0} TV ", connectedView);
                    query.Append(listFilter);
                    query.Append(" WHERE TV.TreatmentCode_ID = @GroupCode ");
                    query.Append(criteriaClause.ToString());
                    query.Append(GetSurfaceSelectionCriteria(criteria.SelectedSurfaceCount));

                    // For Norway, outside the internal application and with InsuranceSystem 201501
                    // or later, a row's InsuranceRatesNoGUID must be NULL or equal to the rate set
                    // with the latest FraDato on or before the treatment date for the same
                    // insurance and insurance list.
                    if (criteria.DatabaseCountry == OpusCountry.Norway
                       && !criteria.IsInternalApplication
                       && criteria.InsuranceSystem >= 201501)
                    {
                        StringBuilder insuranceReteNoClause = new StringBuilder();
                        insuranceReteNoClause.Append(" AND ((TV.InsuranceRatesNoGUID IN (SELECT TOP (1) InsuranceRatesNoGUID FROM InsuranceRatesNo AS InsuranceRatesNo_1 WHERE (FraDato <= @TreatmentDate) ");
                        insuranceReteNoClause.Append("AND (PriceList_GUID = @InsuranceListGuid) AND (Insurance_GUID = TV.Insurance_GUID) ORDER BY FraDato DESC) OR TV.InsuranceRatesNoGUID IS NULL) ");
                        insuranceReteNoClause.Append("OR TV.InsuranceRatesNoGUID IS NULL)");

                        query.Append(insuranceReteNoClause.ToString());
                    }
                    break;
                case OpusCountry.General:
                    query.Append("SELECT TV.TreatmentGUID, TV.Text, TV.InternalCode, TV.Rate1, TV.Rate2, TV.Rate3, TV.Rate4, TV.VAT_ID FROM RecordTextView TV ");
                    query.Append(listFilter);
                    query.Append(" WHERE TV.TreatmentCode_ID = @GroupCode ");
                    query.Append(criteriaClause.ToString());
                    query.Append(GetSurfaceSelectionCriteria(criteria.SelectedSurfaceCount));
                     break;
            }

            // Here the sort follows FilterOnTreatmentList rather than whether a treatment list id
            // was given.
            if (criteria.FilterOnTreatmentList)
            {
                query.Append(" ORDER BY PRIORITY");
            }
            else
            {
                query.Append(" ORDER BY InternalCode");
            }

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);
        }

        /// <summary>
        /// Builds the Swedish treatment-list query over TreatmentInsuranceView3. It is always
        /// joined to lnkTreatmentList and ordered by PRIORITY, and it uses the same NULL-fallback
        /// rules for price and insurance lists, with insurance rows matched on Insurance2_GUID.
        /// </summary>
        private DataSet GetTreatmentListConnectedList(PriceListSearchCriteria criteria)
        {
            List<SqlParameter> parameters = new List<SqlParameter>
            {
                new SqlParameter("@GroupCode", criteria.JournalButtonCode),
                new SqlParameter("@PriceListId", (object)criteria.PriceListId ?? DBNull.Value),
                new SqlParameter("@InsuranceListId", (object)criteria.InsuranceListId ?? DBNull.Value),
                new SqlParameter("@TreatmentListId", criteria.TreatementListId)
            };

            if (criteria.TreatmentId.HasValue)
            {
                parameters.Add(new SqlParameter("@TreatmentId", criteria.TreatmentId));
            }

            StringBuilder query = new StringBuilder();

            query.Append("SELECT *\n");
            query.Append("FROM dbo.TreatmentInsuranceView3 TV\n");
            query.Append("    INNER JOIN lnkTreatmentList TL ON TV.TreatmentGUID = TL.Treatment_GUID\n");
            query.Append("WHERE TV.TreatmentCode_ID = @GroupCode\n");
            query.Append("      AND TL.TreatmentList_GUID = @TreatmentListId\n");

            // The text from GetSurfaceSelectionCriteria already starts with " AND", so it joins
            // the WHERE clause directly; counts of zero or less add nothing.
            if (criteria.SelectedSurfaceCount > 0)
            {
                query.AppendFormat("      {0}\n", GetSurfaceSelectionCriteria(criteria.SelectedSurfaceCount));
            }
            query.Append("     AND (TV.PriceListGUID = @PriceListId\n");
            query.Append("          OR (TV.PriceListGUID IS NULL\n");
            query.Append("              AND 0 IN\n");
            query.Append("(\n");
            query.Append("    SELECT COUNT(*)\n");
            query.Append("    FROM dbo.TreatmentInsuranceView3 TV1\n");
            query.Append("    WHERE TV.Price_GUID = TV1.Price_GUID\n");
            query.Append("          AND TV1.PriceListGUID = @PriceListId\n");
            query.Append(")))\n");
            query.Append("     AND (TV.insPriceListGUID = @InsuranceListId\n");
            query.Append("          OR (TV.insPriceListGUID IS NULL\n");
            query.Append("              AND 0 IN\n");
            query.Append("(\n");
            query.Append("    SELECT COUNT(*)\n");
            query.Append("    FROM dbo.TreatmentInsuranceView3 TV2\n");
            query.Append("    WHERE TV.Insurance2_GUID = TV2.Insurance2_GUID\n");
            query.Append("          AND TV2.insPriceListGUID = @InsuranceListId\n");
            query.Append("))) ORDER BY PRIORITY;");

            return DatabaseFactory.ExecuteDataSet(query.ToString(), null, parameters, null, 30, CommandType.Text);
        }
    }
}

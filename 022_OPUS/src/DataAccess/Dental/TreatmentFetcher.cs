/*
 * Loads dental treatment codes, treatments, price lists and reference prices into ADO.NET DataSets
 * or single values. Every public method follows one pattern on state inherited from OPUSFetcher:
 * create a fresh DataSetToUse, set the SQL text or stored procedure name, the command type and the
 * result-set-to-table mappings, call GetData, and for the multi-table loads add keys and relations
 * afterwards. The query, parameters and mappings live in shared instance fields, so each call
 * overwrites what the previous call set. Each SetTableMapArray variant must list tables in the
 * same order as the result sets of the query it is paired with, and the matching
 * SetDataSetRelations variant relies on those table names.
 */
using System;
using System.Collections;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Dental
{
    public class TreatmentFetcher : OPUSFetcher
    {

        public TreatmentFetcher()
        {
        }

        #region SetTableMapArray Dental
        /// <summary>
        /// Maps the two result sets of SelectTreatmentSchedularDynamic: the first becomes
        /// TreatmentCode and the second becomes Treatment.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "TreatmentCode"));
            // Count is read before Add, so this builds "Table1" (Count is 1 here). Later variants
            // get Table2, Table3 and so on in the same way, matching the default names ADO.NET
            // gives to successive result sets.
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Treatment"));
        }
        #endregion

        /// <summary>
        /// Result-set order for GetTreatmentSchedularPriceList: PriceList, then TreatmentCode, then
        /// Price. This follows the three SELECT statements built there.
        /// </summary>
        protected virtual void SetTableMapArrayPrice()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "PriceList"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TreatmentCode"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Price"));
        }

        /// <summary>
        /// Maps the six result sets of SelectTreatmentListSetup, in order, to Table through Table5.
        /// </summary>
        protected virtual void SetTableMapArrayTreatmentList()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "TreatmentList"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "TreatmentCode"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Treatment"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkTreatmentList"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Employee"));
            tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkTreatmentEmployeeList"));
        }

        #region SetDataSetRelations Dental
        /// <summary>
        /// Requires GetData to have filled TreatmentList, Treatment, lnkTreatmentList and
        /// TreatmentCode first. Indexing a table name that is not in the DataSet returns null and
        /// the ChildRelations call then fails.
        /// </summary>
        protected virtual void SetDataSetRelationsTreatmentList()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "TreatmentList", "TreatmentListGUID", true, -1, -1);
            SetForeignKeyConstraint(DataSetToUse, "Treatment", "lnkTreatmentList", "TreatmentGUID", "Treatment_GUID");
            SetForeignKeyConstraint(DataSetToUse, "TreatmentCode", "Treatment", "TreatmentCodeID", "TreatmentCode_ID");
            // The relation is named "Treatment", so TreatmentCode rows can reach their Treatment
            // rows through GetChildRows("Treatment").
            DataSetToUse.Tables["TreatmentCode"].ChildRelations.Add("Treatment",
                DataSetToUse.Tables["TreatmentCode"].Columns["TreatmentCodeID"],
                DataSetToUse.Tables["Treatment"].Columns["TreatmentCode_ID"]);
            // Set last, after keys and relations exist, so later edits to the loaded DataSet are
            // not checked against these constraints.
            DataSetToUse.EnforceConstraints = false;
        }


        /// <summary>
        /// Keys and relations for GetTreatmentDynamic: TreatmentCode is keyed on TreatmentCodeID,
        /// Treatment on TreatmentGUID, and each Treatment points to its code through
        /// TreatmentCode_ID.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "TreatmentCode", "TreatmentCodeID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "Treatment", "TreatmentGUID", false);
            SetForeignKeyConstraint(DataSetToUse, "TreatmentCode", "Treatment", "TreatmentCodeID", "TreatmentCode_ID");
            DataSetToUse.Tables["TreatmentCode"].ChildRelations.Add("Treatment",
                DataSetToUse.Tables["TreatmentCode"].Columns["TreatmentCodeID"],
                DataSetToUse.Tables["Treatment"].Columns["TreatmentCode_ID"]);
            DataSetToUse.EnforceConstraints = false;
        }



        /// <summary>
        /// Links each Price row both to its PriceList (relation "Price") and to its TreatmentCode
        /// (relation "TreatmentCodePrice"). The names differ so both relations can live in one
        /// DataSet.
        /// </summary>
        protected virtual void SetDataSetRelationsPrice()
        {
            SetPrimaryKeyConstraint(DataSetToUse, "PriceList", "PriceListGUID", false);
            SetForeignKeyConstraint(DataSetToUse, "PriceList", "Price", "PriceListGUID", "PriceListGUID");
            DataSetToUse.Tables["PriceList"].ChildRelations.Add("Price",
                DataSetToUse.Tables["PriceList"].Columns["PriceListGUID"],
                DataSetToUse.Tables["Price"].Columns["PriceListGUID"]);

            // The extra "TreatmentCodePrice" argument names this constraint separately from the
            // "Treatment" relation used by the other relation setups.
            SetForeignKeyConstraint(DataSetToUse, "TreatmentCode", "Price", "TreatmentCodeID", "TreatmentCode_ID", "TreatmentCodePrice");
            DataSetToUse.Tables["TreatmentCode"].ChildRelations.Add("TreatmentCodePrice",
                DataSetToUse.Tables["TreatmentCode"].Columns["TreatmentCodeID"],
                DataSetToUse.Tables["Price"].Columns["TreatmentCode_ID"]);
            DataSetToUse.EnforceConstraints = false;
        }




        #endregion

        /// <summary>
        /// Runs the SelectTreatmentSchedularDynamic stored procedure. Relations are added only
        /// after GetData, because they need the filled tables and their columns.
        /// </summary>
        public virtual DataSet GetTreatmentDynamic()
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SelectTreatmentSchedularDynamic";
            this.SetTableMapArray();

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.StoredProcedure;
            this.GetData();
            SetDataSetRelations();
            return DataSetToUse;
        }

        /// <summary>
        /// When ortho is true, the orthodontic code set and Type 5 price lists are used; otherwise
        /// the general code set and Type 1 lists. The first SELECT returns active lists of that
        /// same type.
        /// </summary>
        public virtual DataSet GetTreatmentSchedularPriceList(bool ortho)
        {
            // Builds a three-statement batch. Its result sets arrive in the order PriceList,
            // TreatmentCode, Price, which SetTableMapArrayPrice maps by position.
            DataSetToUse = new DataSet();
            string fetchString = "";

            fetchString += "SELECT PriceListGUID, TS_PriceList, Business_ID, Enterprise_ID, [Name], StartDate, Active\n";
            fetchString += "\tFROM PriceList\n";
            fetchString += "\tWHERE Active = 1 AND Type = " + (ortho ? "5" : "1") + "\n";
            fetchString += "\n";
            fetchString += "SELECT [TreatmentCodeID], TreatmentCode.FullName, TreatmentCode.ShortName \n";
            fetchString += "\tFROM [TreatmentCode]\n";
            fetchString += "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID  \n";
            if (ortho)
            {
                // Both code lists appear twice, here and in the Price query, so the TreatmentCode
                // rows and the Price rows cover the same set of codes. The key from Price to
                // TreatmentCode depends on that match.
                fetchString += "\t WHERE ItemCodeID IN (29300, 29310, 29320, 29350, 29330, 29396, 29395, 29393, 29394)\n";
            }
            else
            {
                fetchString += "\t WHERE ItemCodeID IN (24000, 24100, 25000, 25500, 26200)\n";
            }
            fetchString += "\n";
            fetchString += "\tSELECT PriceListGUID, TreatmentGUID, InsuranceCode, SurfaceIndex, Price_GUID, IsPerHour, Rate1, Rate2, Rate3, Rate4,  TreatmentCode_ID, \n";
            // A blank Name is replaced by the first 20 characters of Text. When Text is NULL,
            // twenty spaces are used instead, so Name is never NULL for a blank name.
            fetchString += "\tCASE [Name] WHEN '' THEN SUBSTRING(ISNULL([Text], '                    '), 1, 20) ELSE [Name] END AS [Name], \n";
            fetchString += "\t[Text], InternalCode, PrintoutText, PriceCode,  ItemCodeGroup_ID\n";
            fetchString += "\tFROM TreatmentView \n";
            fetchString += "\tLEFT JOIN ItemCode ON ItemCode.ItemcodeID = TreatmentCode_ID \n";
            fetchString += "\tWHERE UseInSchedular = 1\n";
            if (ortho)
            {
                fetchString += "\tAND TreatmentCode_ID IN (29300, 29310, 29320, 29350, 29330, 29396, 29395, 29393, 29394)\n";
            }
            else
            {
                fetchString += "\tAND TreatmentCode_ID IN (24000, 24100, 25000, 25500, 26200)\n";
            }
            // Keeps only whole-tooth prices, rows with no surface or surface 0, so each treatment
            // contributes at most one row per price list and insurance match.
            fetchString += "\tAND (SurfaceIndex IS NULL OR SurfaceIndex = 0)\n";
            fetchString += "\tAND NOT PriceListGUID IS NULL\n";
            if (ortho)
            {
                fetchString += "\tAND PriceListActive = 1 AND Type = 5\n";
            }
            else
            {
                fetchString += "\tAND PriceListActive = 1 AND Type = 1\n";
            }

			// Keeps rows tied to the first Type 2 list flagged DefaultList, plus rows with no
			// insurance list. If no such list exists, the subquery yields NULL and only rows whose
			// insPriceListGuid is null remain.
			fetchString += " and (insPriceListGuid = (Select TOP 1 PriceListGuid from pricelist WHERE Type = 2 AND DefaultList = 1) \n";
            fetchString += " or insPriceListGuid is null) \n";
            fetchString += "\tORDER BY PriceListGUID, TreatmentGUID, SurfaceIndex\n";

            this.SelectString = fetchString;

            SetTableMapArrayPrice();

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            // Text rather than StoredProcedure, because SelectString holds the batch built above
            // instead of a procedure name.
            this.CmdType = CommandType.Text;
            this.GetData();
            SetDataSetRelationsPrice();
            return DataSetToUse;
        }

        /// <summary>
        /// Runs SelectTreatmentListSetup and returns its six tables. Only the keys and relations in
        /// SetDataSetRelationsTreatmentList are added.
        /// </summary>
        public virtual DataSet GetTreatmentListSetup()
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SelectTreatmentListSetup";
            this.SetTableMapArrayTreatmentList();

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.StoredProcedure;
            this.GetData();
            SetDataSetRelationsTreatmentList();
            return DataSetToUse;
        }

        public DataSet GetTreatmentByTreatmentPriceInsuranceID(Guid treatmentGUID, Guid priceListGUID,
          Guid insuranceListGUID)
        {
            DataSetToUse = new DataSet();
            // Matches rows for the given insurance list and also rows with a NULL
            // insPriceListGUID, so the result can hold more than one row per treatment.
            this.SelectString =
                "SELECT * FROM TreatmentView WHERE TreatmentGUID = '" + treatmentGUID.ToString() + "' AND PriceListGUID = '" + priceListGUID.ToString() + "' AND (insPriceListGUID = '" + insuranceListGUID.ToString() + "' or insPriceListGUID IS NULL)";
            // Replaced with an empty list so that parameters left by an earlier call on this
            // instance (for example from GetReferencePrice) are not sent with this query.
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "Treatment"));

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            this.GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Picks the Type 2 active list with the latest StartDate strictly before the server's
        /// current time.
        /// </summary>
        public Guid GetActiveInsurancePriceListGuid()
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SELECT Top 1 PriceListGUID FROM Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < GetDate() ORDER BY StartDate desc";
            this.selectParamsArrList = new ArrayList();
            // With no mappings the result keeps its default name, so it is read below by position,
            // as Tables[0].
            this.tableMapArray = new ArrayList();
 
            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            this.GetData();

            if (DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0)
            {
                // The value is turned into text and parsed back into a Guid. If no row qualifies,
                // Guid.Empty is returned, and callers must treat that as "no list".
                return new Guid(DataSetToUse.Tables[0].Rows[0]["PriceListGUID"].ToString());
            }
            else
            {
                return Guid.Empty;
            }
        }

        public Guid GetActiveInsurancePriceListGuid(DateTime treatmentDate)
        {
            DataSetToUse = new DataSet();

            // The bound is the last second of the treatment day in "yyyy-MM-dd 23:59:59" form, so
            // a list starting at any time on the treatment day itself still qualifies.
            string date = treatmentDate.ToString("yyyy") + "-" + treatmentDate.ToString("MM") + "-" + treatmentDate.ToString("dd") + " 23:59:59";
            this.SelectString = "SELECT Top 1 PriceListGUID FROM Pricelist where Type = 2 AND ACTIVE = 1 and StartDate < '" + date + "' ORDER BY StartDate desc";
            this.selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();
 
            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            this.GetData();

            if (DataSetToUse.Tables.Count > 0 && DataSetToUse.Tables[0].Rows.Count > 0)
            {
                return new Guid(DataSetToUse.Tables[0].Rows[0]["PriceListGUID"].ToString());
            }
            else
            {
                return Guid.Empty;
            }
        }

        public virtual DataSet GetReferencePriceList(System.Guid priceListGUID)
        {
            DataSetToUse = new DataSet();
            // Rows with code 0 for treatment or diagnosis are left out. The Displayed columns join
            // code and name with a space, and ISNULL keeps the result non-null when the name is
            // missing.
            this.SelectString = "SELECT *, TreatmentCode + ' ' + ISNULL(TreatmentName, '') AS DisplayedTreatmentCodeTreatmentName, DiagnosisCode + ' ' + ISNULL(DiagnosisName, '') AS DisplayedDiagnosisCodeDiagnosisName " +
                "FROM SeReferencePricelist WHERE TreatmentCode <> 0 AND DiagnosisCode <> 0 AND PriceList_GUID = @PriceListGUID; ";

            // Active is 1 when a matching InsuranceRatesSe row was joined and 0 otherwise. Rate1
            // and Rate2 are renamed to Price and Price2.
            this.SelectString += 
                "SELECT Rate1 AS Price, Rate2 AS Price2, InsuranceCode + ' ' + ISNULL(InsuranceName, '') AS DisplayedTreatmentCodeTreatmentName, InsuranceCode AS TreatmentCode, InsuranceName AS TreatmentName, CASE WHEN InsuranceRatesSe.Insurance_GUID IS NULL THEN 0 ELSE 1 END AS Active " +
                "FROM Insurance " +
                "LEFT JOIN InsuranceRatesSe ON InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID " +
                "WHERE PriceList_GUID = @PriceListGUID";

            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PriceListGUID", priceListGUID));
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new DataTableMapping("Table", "SeReferencePricelist"));
            // "Table1" is written literally here, because this method fills tableMapArray directly
            // instead of using the Count-based helpers.
            this.tableMapArray.Add(new DataTableMapping("Table1", "Insurance"));

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the reference price for a single price list, diagnosis and treatment
        /// combination, or zero when none matches.
        /// </summary>
        public decimal GetReferencePrice(Guid priceListGUID, string treatmentCode, string diagnosisCode, bool elevatedPrice)
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SELECT * FROM SeReferencePriceList WHERE PriceList_GUID = @PriceListGUID" +
                " AND DiagnosisCode = @DiagnosisCode AND TreatmentCode = @TreatmentCode ";

            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PriceListGUID", priceListGUID));
            // A null code is sent as an empty string, so the lookup then finds no row and the
            // method returns zero instead of passing a null parameter.
            this.selectParamsArrList.Add(new SqlParameter("@DiagnosisCode", diagnosisCode ?? ""));
            this.selectParamsArrList.Add(new SqlParameter("@TreatmentCode", treatmentCode ?? ""));
            this.tableMapArray = new ArrayList();

            this.UpdRowSource = System.Data.UpdateRowSource.FirstReturnedRecord;
            this.CmdType = CommandType.Text;
            this.GetData();
            if (DataSetToUse.Tables.Count > 0)
            {
                if (DataSetToUse.Tables[0].Rows.Count > 0)
                {
                    if (elevatedPrice)
                    {
                        // A NULL ReferencePrice2 converts to an empty string, and the method then
                        // falls back to ReferencePrice. So an elevated request on a row with no
                        // elevated price returns the normal price.
                        string price2 = DataSetToUse.Tables[0].Rows[0]["ReferencePrice2"].ToString();
                        if (price2 != "") { return decimal.Parse(price2); }
                        else { return decimal.Parse(DataSetToUse.Tables[0].Rows[0]["ReferencePrice"].ToString()); }
                    }
                    else
                    {
                        return decimal.Parse(DataSetToUse.Tables[0].Rows[0]["ReferencePrice"].ToString());
                    }
                }
            }

            // Reached when the query returns no table or no rows. Zero therefore means "no
            // reference price" as well as a real zero price.
            return decimal.Zero;
        }
    }
}

/*
 * Saves price lists, prices, per-list rates, price groups and links between prices and treatment
 * codes from DataSets to the database, and runs a few direct clean-up statements. The save methods
 * fill the inherited parameter arrays they need, the insert, update and delete command strings,
 * SourceTable and CmdType, and then call the inherited SaveData. The command settings therefore
 * travel through shared instance fields rather than arguments. Each call overwrites what the
 * previous one left, so those fields must be set before SaveData runs, and one instance must not
 * run two saves at once. Most methods name stored procedures; UpdatePriceViewDynamic and
 * DeletePriceByGUID build T-SQL text, and DeleteEmptyPrices sends a fixed statement.
 */
#region Using Directives

using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;

#endregion //Using Directives

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Responsible for all interactions with the price tables
	/// </summary>
	public class PriceModifier : OPUSModifier
	{
        #region Override Parent Members

        /// <summary>
        /// Creates the modifier with no setup of its own; every command setting is assigned by the
        /// method that performs a save.
        /// </summary>
        public PriceModifier()
        {
        }

        #region UpdatePriceListToSource

        /// <summary>
        /// Inserts and updates PriceList rows through the InsertPriceList and UpdatePriceList
        /// procedures and returns the same DataSet object it was given. Each parameter is bound by
        /// source column, so for every changed row its value is read from the row's column of that
        /// name. The insert sends PriceListGUID from the row, so the caller supplies the key.
        /// </summary>
        public virtual DataSet UpdatePriceListToSource(DataSet updatedDataSet)
        {
            // Seven insert parameters; the update set below has the same columns plus
            // TS_PriceList, sent right after the key.
            insertParams = new SqlParameter[7];
            insertParams[0] = new SqlParameter("@PriceListGUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[2] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            insertParams[3] = new SqlParameter("@Name", SqlDbType.NVarChar, 20, "Name");
            insertParams[4] = new SqlParameter("@StartDate", SqlDbType.DateTime, 4, "StartDate");
            insertParams[5] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[6] = new SqlParameter("@DefaultList", SqlDbType.Bit, 1, "DefaultList");

            updateParams = new SqlParameter[8];
            updateParams[0] = new SqlParameter("@PriceListGUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            // SQL Server assigns timestamp (rowversion) values itself on insert, so only the
            // update has a stored row version to send.
            updateParams[1] = new SqlParameter("@TS_PriceList", SqlDbType.Timestamp, 8, "TS_PriceList");
            updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[3] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[4] = new SqlParameter("@Name", SqlDbType.NVarChar, 20, "Name");
            updateParams[5] = new SqlParameter("@StartDate", SqlDbType.DateTime, 4, "StartDate");
            updateParams[6] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            updateParams[7] = new SqlParameter("@DefaultList", SqlDbType.Bit, 1, "DefaultList");

            // Bracketed names are passed as command text; with CmdType set to StoredProcedure they
            // are run as procedure names.
            InsertString = "[InsertPriceList]";
            UpdateString = "[UpdatePriceList]";
            // No delete procedure is named here; PriceList deletions are set up separately by
            // DeletePriceListToSource.
            DeleteString = "";
            SourceTable = "PriceList";
            CmdType = CommandType.StoredProcedure;
            try
            {
                // With UpdateRowSource.FirstReturnedRecord, ADO.NET copies the first row a command
                // returns back into the saved DataRow, which is how values produced by a procedure
                // can reach the caller's DataSet; the last value passed is None.
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                // A SqlException from the save is passed on to the caller; nothing in the DataSet
                // is undone by this method.
                throw SQLexcep;
            }
        }

        #endregion //UpdatePriceListToSource

        #region UpdatelnkPriceTreatmentCodeToSource
        /// <summary>
        /// The insert and update calls both send the full key pair (the update also the pair it
        /// replaces). No delete command is set here, so removals go through DeletelnkPriceTreatmentCode.
        /// </summary>
        public virtual DataSet UpdatelnkPriceTreatmentCodeToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 4, "Price_GUID");
            insertParams[1] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, "TreatmentCode_ID");

            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 4, "Price_GUID");
            updateParams[1] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, "TreatmentCode_ID");
            // DataRowVersion.Original reads the value the row held when it was loaded or last
            // accepted, not the edited one; e.g. changing TreatmentCode_ID from 3 to 7 sends 7 as
            // @TreatmentCode_ID and 3 as @Original_TreatmentCode_ID.
            updateParams[2] = new SqlParameter("@Original_Price_GUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "Price_GUID", DataRowVersion.Original, "");
            updateParams[3] = new SqlParameter("@Original_TreatmentCode_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 0, 0, "TreatmentCode_ID", DataRowVersion.Original, "");

            InsertString = "[InsertlnkPriceTreatmentCode]";
            UpdateString = "[UpdatelnkPriceTreatmentCode]";
            DeleteString = "";
            SourceTable = "lnkPriceTreatmentCode";
            CmdType = CommandType.StoredProcedure;
            try
            {
                // Uses the one-argument SaveData overload, so no UpdateRowSource choice is passed
                // from here, unlike the other save methods.
                this.SaveData(updatedDataSet);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion //UpdatelnkPriceTreatmentCodeToSource
        #region UpdatePriceToSource

        /// <summary>
        /// Inserts and updates Price rows through InsertPrice and UpdatePrice; the column set
        /// matches the Price part of the view saves below, without ActivePrice, and the update adds
        /// TS_Price after the key.
        /// </summary>
        public virtual DataSet UpdatePriceToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[10];
            insertParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[2] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            insertParams[3] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, "VAT_ID");
            insertParams[4] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, "PriceGroup_ID");
            // Size 1: each of these two fields carries a single character.
            insertParams[5] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            insertParams[6] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            insertParams[7] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            insertParams[8] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            // Description is VarChar, not NVarChar like the name and code fields, with a size of
            // 200.
            insertParams[9] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");

            updateParams = new SqlParameter[11];
            updateParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            updateParams[1] = new SqlParameter("@TS_Price", SqlDbType.Timestamp, 8, "TS_Price");
            updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[3] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[4] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, "VAT_ID");
            updateParams[5] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, "PriceGroup_ID");
            updateParams[6] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            updateParams[7] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            updateParams[8] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            updateParams[9] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            updateParams[10] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");

            InsertString = "[InsertPrice]";
            UpdateString = "[UpdatePrice]";
            DeleteString = "";
            SourceTable = "Price";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //UpdatePriceToSource

        #region UpdatePriceViewToSource

        /// <summary>
        /// Saves rows of the MyPricesView table, which carry both the Price columns and the Prices
        /// columns (PricesGUID, PriceListGUID, Rate1 to Rate4, IsPerHour), through the
        /// InsertPriceListView and UpdatePriceListView procedures, and returns the same DataSet.
        /// </summary>
        public virtual DataSet UpdatePriceViewToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[18];
            // The long constructor form spells out direction, nullability, precision, scale and
            // row version; all of these read the Current value, the edited one.
            insertParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, (byte)0, (byte)0, "PriceGUID", DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "Business_ID", DataRowVersion.Current, "");
            insertParams[2] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "Enterprise_ID", DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "VAT_ID", DataRowVersion.Current, "");
            insertParams[4] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "PriceGroup_GUID", DataRowVersion.Current, "");
            insertParams[5] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            insertParams[6] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            insertParams[7] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            insertParams[8] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            insertParams[9] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");
            insertParams[10] = new SqlParameter("@ActivePrice", SqlDbType.Bit, 1, "ActivePrice");

            // Parameters from index 11 onward describe the Prices part of the row; @PriceList_GUID
            // reads the PriceListGUID column, so the parameter and column names differ by the
            // underscore.
            insertParams[11] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, "PricesGUID");
            insertParams[12] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            // Insert rates state precision 18 and scale 2 explicitly, while the update's rate
            // parameters give only the size 9.
            insertParams[13] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate1", DataRowVersion.Current, "");
            insertParams[14] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate2", DataRowVersion.Current, "");
            insertParams[15] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate3", DataRowVersion.Current, "");
            insertParams[16] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate4", DataRowVersion.Current, "");
            insertParams[17] = new SqlParameter("@IsPerHour", SqlDbType.Bit, 4, ParameterDirection.Input, true, 0, 0, "IsPerHour", DataRowVersion.Current, "");

            updateParams = new SqlParameter[21];
            updateParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            updateParams[1] = new SqlParameter("@TS_Price", SqlDbType.Timestamp, 8, "TS_Price");
            updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[3] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[4] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, "VAT_ID");
            updateParams[5] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, "PriceGroup_ID");
            updateParams[6] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            updateParams[7] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            updateParams[8] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            updateParams[9] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            updateParams[10] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");
            updateParams[11] = new SqlParameter("@ActivePrice", SqlDbType.Bit, 1, "ActivePrice");

            updateParams[12] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, "PricesGUID");
            // InputOutput means the value goes in and, with OutputParameters chosen for this save,
            // whatever the procedure leaves in @PricesGUID is copied back into the PricesGUID
            // column of the row being updated.
            updateParams[12].Direction = ParameterDirection.InputOutput;
            // TS_Price and TS_Prices are the timestamps of the two rows, each sent along with its
            // own key.
            updateParams[13] = new SqlParameter("@TS_Prices", SqlDbType.Timestamp, 8, "TS_Prices");
            updateParams[14] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            // @Price_GUID is fed from the same PriceGUID column as @PriceGUID, so both parameters
            // always carry the same value.
            updateParams[15] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            updateParams[16] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, "Rate1");
            updateParams[17] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, "Rate2");
            updateParams[18] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, "Rate3");
            updateParams[19] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, "Rate4");
            updateParams[20] = new SqlParameter("@IsPerHour", SqlDbType.Bit, 1, "IsPerHour");
            // IsPerHour is also InputOutput, so a value set by the procedure returns to the row
            // the same way.
            updateParams[20].Direction = ParameterDirection.InputOutput;

            InsertString = "[InsertPriceListView]";
            UpdateString = "[UpdatePriceListView]";
            DeleteString = "";
            SourceTable = "MyPricesView";
            CmdType = CommandType.StoredProcedure;




            try
            {
                // OutputParameters is passed instead of FirstReturnedRecord, so for this save
                // values return through the InputOutput parameters rather than through a returned
                // row.
                this.SaveData(updatedDataSet, UpdateRowSource.OutputParameters,
                    UpdateRowSource.OutputParameters, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //UpdatePriceViewToSource

        #region UpdatePriceViewDynamic

        /// <summary>
        /// Saves MyPricesView rows with T-SQL text built here instead of stored procedures,
        /// covering inserts, updates and deletes, and returns nothing; the caller keeps its own
        /// DataSet.
        /// </summary>
        public virtual void UpdatePriceViewDynamic(DataSet updatedDataSet)
        {
            StringBuilder sbAdd = new StringBuilder();
            StringBuilder sbUpdate = new StringBuilder();
            StringBuilder sbDelete = new StringBuilder();

            DataSet tmpDataSet = updatedDataSet.Clone();

            insertParams = new SqlParameter[18];
            insertParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, (byte)0, (byte)0, "PriceGUID", DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "Business_ID", DataRowVersion.Current, "");
            insertParams[2] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "Enterprise_ID", DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "VAT_ID", DataRowVersion.Current, "");
            insertParams[4] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, (byte)0, (byte)0, "PriceGroup_ID", DataRowVersion.Current, "");
            insertParams[5] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            insertParams[6] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            insertParams[7] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            insertParams[8] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            insertParams[9] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");
            insertParams[10] = new SqlParameter("@ActivePrice", SqlDbType.Bit, 1, "ActivePrice");

            insertParams[11] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, "PricesGUID");
            insertParams[12] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            insertParams[13] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate1", DataRowVersion.Current, "");
            insertParams[14] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate2", DataRowVersion.Current, "");
            insertParams[15] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate3", DataRowVersion.Current, "");
            insertParams[16] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, ParameterDirection.Input, false, 18, 2, "Rate4", DataRowVersion.Current, "");
            insertParams[17] = new SqlParameter("@IsPerHour", SqlDbType.Bit, 4, ParameterDirection.Input, true, 0, 0, "IsPerHour", DataRowVersion.Current, "");

            updateParams = new SqlParameter[21];
            updateParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            updateParams[1] = new SqlParameter("@TS_Price", SqlDbType.Timestamp, 8, "TS_Price");
            updateParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[3] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[4] = new SqlParameter("@VAT_ID", SqlDbType.Int, 4, "VAT_ID");
            updateParams[5] = new SqlParameter("@PriceGroup_ID", SqlDbType.Int, 4, "PriceGroup_ID");
            updateParams[6] = new SqlParameter("@ValidSurfaces", SqlDbType.NChar, 1, "ValidSurfaces");
            updateParams[7] = new SqlParameter("@ValidQuantities", SqlDbType.NChar, 1, "ValidQuantities");
            updateParams[8] = new SqlParameter("@PriceName", SqlDbType.NVarChar, 20, "PriceName");
            updateParams[9] = new SqlParameter("@PriceCode", SqlDbType.NVarChar, 10, "PriceCode");
            updateParams[10] = new SqlParameter("@Description", SqlDbType.VarChar, 200, "Description");
            updateParams[11] = new SqlParameter("@ActivePrice", SqlDbType.Bit, 1, "ActivePrice");
            updateParams[12] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, "PricesGUID");
            updateParams[13] = new SqlParameter("@TS_Prices", SqlDbType.Timestamp, 8, "TS_Prices");
            updateParams[14] = new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            updateParams[15] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");
            updateParams[16] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, "Rate1");
            updateParams[17] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, "Rate2");
            updateParams[18] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, "Rate3");
            updateParams[19] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, "Rate4");
            updateParams[20] = new SqlParameter("@IsPerHour", SqlDbType.Bit, 1, "IsPerHour");


            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, "PricesGUID");
            deleteParams[1] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "PriceGUID");


            // The insert text is an upsert for each of the two tables: if no Price row has
            // @PriceGUID it inserts one, otherwise it updates that row, and then it does the same
            // for Prices by @PricesGUID. Example: a new rate row for a price that already exists
            // finds Price present (UPDATE branch) and Prices absent (INSERT branch), so one
            // command serves both cases.
            sbAdd.Append("BEGIN TRAN \n");
            //Add Price
            sbAdd.Append("IF NOT EXISTS(SELECT PriceGUID FROM Price WHERE PriceGUID = @PriceGUID) \n");
            sbAdd.Append("BEGIN \n");
            sbAdd.Append("INSERT INTO Price(PriceGUID,Business_ID, Enterprise_ID, VAT_ID, PriceGroup_ID, ValidSurfaces, ValidQuantities, PriceName, PriceCode, [Description], ActivePrice) \n");
            sbAdd.Append("VALUES (@PriceGUID,@Business_ID, @Enterprise_ID, @VAT_ID, @PriceGroup_ID, @ValidSurfaces, @ValidQuantities, @PriceName, @PriceCode, @Description, @ActivePrice) \n");
            sbAdd.Append("END \n");
            sbAdd.Append("ELSE \n");
            sbAdd.Append("BEGIN\n");
            sbAdd.Append("UPDATE Price \n");
            sbAdd.Append("SET Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, VAT_ID =  @VAT_ID, PriceGroup_ID = @PriceGroup_ID, ValidSurfaces = @ValidSurfaces, ");
            sbAdd.Append("ValidQuantities = @ValidQuantities, PriceName = @PriceName, PriceCode = @PriceCode, Description = @Description, ActivePrice = @ActivePrice \n");
            sbAdd.Append("WHERE PriceGUID = @PriceGUID \n");
            sbAdd.Append("END \n");
            //Add Prices
            sbAdd.Append("IF NOT EXISTS(SELECT PricesGUID FROM Prices WHERE PricesGUID = @PricesGUID) \n");
            sbAdd.Append("BEGIN \n");
            // The Prices insert takes @PriceGUID for its Price_GUID column, tying the new rates to
            // the Price row handled just above.
            sbAdd.Append("INSERT INTO Prices(PricesGUID, PriceList_GUID, Price_GUID, Rate1, Rate2, Rate3, Rate4, IsPerHour) \n");
            sbAdd.Append("VALUES (@PricesGUID, @PriceList_GUID, @PriceGUID, @Rate1, @Rate2, @Rate3, @Rate4, @IsPerHour) \n");
            sbAdd.Append("END \n");
            sbAdd.Append("ELSE \n");
            sbAdd.Append("BEGIN\n");
            sbAdd.Append("UPDATE Prices \n");
            sbAdd.Append("SET PriceList_GUID = @PriceList_GUID, Price_GUID = @PriceGUID, Rate1 = @Rate1, Rate2 = @Rate2, Rate3 = @Rate3, Rate4 = @Rate4, IsPerHour = @IsPerHour \n");
            sbAdd.Append("WHERE PricesGUID = @PricesGUID \n");
            sbAdd.Append("END \n");
            sbAdd.Append("COMMIT TRAN \n");

            //Update CommandString
            sbUpdate.Append("BEGIN TRAN \n");
            //Update Price
            sbUpdate.Append("UPDATE Price \n");
            // The update text runs plain UPDATEs, so it assumes both rows exist; a view row whose
            // Prices record is missing changes the Price row and touches no Prices row.
            sbUpdate.Append("SET Business_ID = @Business_ID, Enterprise_ID = @Enterprise_ID, VAT_ID =  @VAT_ID, PriceGroup_ID = @PriceGroup_ID, ValidSurfaces = @ValidSurfaces, ");
            sbUpdate.Append("ValidQuantities = @ValidQuantities, PriceName = @PriceName, PriceCode = @PriceCode, Description = @Description, ActivePrice = @ActivePrice \n");
            sbUpdate.Append("WHERE PriceGUID = @PriceGUID \n");
            //Update Prices
            sbUpdate.Append("UPDATE Prices \n");
            sbUpdate.Append("SET PriceList_GUID = @PriceList_GUID, Price_GUID = @PriceGUID, Rate1 = @Rate1, Rate2 = @Rate2, Rate3 = @Rate3, Rate4 = @Rate4, IsPerHour = @IsPerHour \n");
            sbUpdate.Append("WHERE PricesGUID = @PricesGUID \n");
            sbUpdate.Append("COMMIT TRAN \n");

            // Deleting a view row removes only its Prices record by PricesGUID; the Price row and
            // any other Prices rows for that price stay.
            sbDelete.Append("DELETE FROM Prices WHERE PricesGUID = @PricesGUID\n");

            InsertString = sbAdd.ToString();
            UpdateString = sbUpdate.ToString();
            DeleteString = sbDelete.ToString();
            // SourceTable is the view's DataTable name, while the SQL text writes the Price and
            // Prices tables directly.
            SourceTable = "MyPricesView";
            // CommandType.Text makes the three strings run as SQL batches rather than as procedure
            // names.
            CmdType = CommandType.Text;


            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.OutputParameters,
                    UpdateRowSource.None, UpdateRowSource.None);
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //UpdatePriceViewDynamic

        #region UpdatePricesToSource

        /// <summary>
        /// Inserts and updates Prices rows keyed by the integers PricesID, PriceList_ID and
        /// Price_ID through InsertPrices and UpdatePrices, unlike the GUID keys used by the view
        /// saves.
        /// </summary>
        public virtual DataSet UpdatePricesToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[7];
            // @PricesID is an output with an empty source column, so no row value is sent for it;
            // the row-mapped values travel in the other six parameters.
            insertParams[0] = new SqlParameter("@PricesID", SqlDbType.Int, 4, ParameterDirection.Output, false, 10, 0, "", DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@PriceList_ID", SqlDbType.Int, 4, "PriceList_ID");
            insertParams[2] = new SqlParameter("@Price_ID", SqlDbType.Int, 4, "Price_ID");
            insertParams[3] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, "Rate1");
            insertParams[4] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, "Rate2");
            insertParams[5] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, "Rate3");
            insertParams[6] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, "Rate4");

            updateParams = new SqlParameter[8];
            // Updates identify the row by PricesID and send TS_Prices with it.
            updateParams[0] = new SqlParameter("@PricesID", SqlDbType.Int, 4, "PricesID");
            updateParams[1] = new SqlParameter("@TS_Prices", SqlDbType.Timestamp, 8, "TS_Prices");
            updateParams[2] = new SqlParameter("@PriceList_ID", SqlDbType.Int, 4, "PriceList_ID");
            updateParams[3] = new SqlParameter("@Price_ID", SqlDbType.Int, 4, "Price_ID");
            updateParams[4] = new SqlParameter("@Rate1", SqlDbType.Decimal, 9, "Rate1");
            updateParams[5] = new SqlParameter("@Rate2", SqlDbType.Decimal, 9, "Rate2");
            updateParams[6] = new SqlParameter("@Rate3", SqlDbType.Decimal, 9, "Rate3");
            updateParams[7] = new SqlParameter("@Rate4", SqlDbType.Decimal, 9, "Rate4");

            InsertString = "[InsertPrices]";
            UpdateString = "[UpdatePrices]";
            DeleteString = "";
            SourceTable = "Prices";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //UpdatePricesToSource

        #region DeletelnkPriceTreatmentCode
  
        /// <summary>
        /// Deletes lnkPriceTreatmentCode rows through DeletelnkPriceTreatmentCode, reading both key
        /// columns from the Original version. A row marked Deleted keeps only its Original values
        /// in ADO.NET, so its Current values cannot be read; Original also gives the pair as loaded
        /// even if it was edited before deletion.
        /// </summary>
        public virtual DataSet DeletelnkPriceTreatmentCode(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@Price_GUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "Price_GUID", DataRowVersion.Original, "");
            deleteParams[1] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 0, 0, "TreatmentCode_ID", DataRowVersion.Original, "");


            InsertString = "";
            UpdateString = "";
            DeleteString = "[DeletelnkPriceTreatmentCode]";
            SourceTable = "lnkPriceTreatmentCode";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion //DeletelnkPriceTreatmentCode
        #region DeletePriceListToSource

        /// <summary>
        /// Deletes PriceList rows through DeletePriceList, sending the key and the row's
        /// TS_PriceList timestamp, and returns the same DataSet. The parameters are built inside
        /// the try, but any failure there other than a SqlException passes through the catch
        /// unchanged.
        /// </summary>
        public virtual DataSet DeletePriceListToSource(DataSet updatedDataSet)
        {
            try
            {
                deleteParams = new SqlParameter[2];
                deleteParams[0] = new SqlParameter("@PriceListGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "PriceListGUID", DataRowVersion.Current, "");
                deleteParams[1] = new SqlParameter("@TS_PriceList", SqlDbType.Timestamp, 8, ParameterDirection.Input, false, 10, 0, "TS_PriceList", DataRowVersion.Current, "");

                InsertString = "";
                UpdateString = "";
                // The procedure name is given without brackets here; with
                // CommandType.StoredProcedure both forms name the same procedure.
                DeleteString = "DeletePriceList";
                SourceTable = "PriceList";
                CmdType = CommandType.StoredProcedure;

                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion // DeletePriceListToSource
        #region DeletePriceToSource

        /// <summary>
        /// Deletes Price rows through DeletePrice with the key and TS_Price timestamp from each
        /// row, and returns the same DataSet.
        /// </summary>
        public virtual DataSet DeletePriceToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "PriceGUID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_Price", SqlDbType.Timestamp, 8, ParameterDirection.Input, false, 10, 0, "TS_Price", DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePrice";
            SourceTable = "Price";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion //DeletePriceToSource
        #region DeletePricesToSource

        /// <summary>
        /// Deletes Prices rows by their integer PricesID alone; no timestamp is sent for these
        /// rows.
        /// </summary>
        public virtual DataSet DeletePricesToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@PricesID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "PricesID", DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePrices";
            SourceTable = "Prices";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return updatedDataSet;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion // DeletePricesToSource
        #region DeletePriceViewToSource
        
        /// <summary>
        /// Deletes view rows through DeletePriceListView, sending both the Price and the Prices
        /// keys with both timestamps. The inner catch rethrows with a bare throw, keeping the stack
        /// trace, and since it sits inside the outer try, a SqlException then reaches the outer
        /// catch.
        /// </summary>
        public virtual DataSet DeletePriceViewToSource(DataSet updatedDataSet)
        {
            try
            {
                deleteParams = new SqlParameter[4];
                deleteParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "PriceGUID", DataRowVersion.Current, "");
                deleteParams[1] = new SqlParameter("@TS_Price", SqlDbType.Timestamp, 8, ParameterDirection.Input, false, 10, 0, "TS_Price", DataRowVersion.Current, "");
                deleteParams[2] = new SqlParameter("@PricesGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "PricesGUID", DataRowVersion.Current, "");
                deleteParams[3] = new SqlParameter("@TS_Prices", SqlDbType.Timestamp, 8, ParameterDirection.Input, false, 10, 0, "TS_Prices", DataRowVersion.Current, "");

                InsertString = "";
                UpdateString = "";
                DeleteString = "DeletePriceListView";
                SourceTable = "MyPricesView";
                CmdType = CommandType.StoredProcedure;
                try
                {
                    this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord,
                        UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                    return updatedDataSet;
                }
                catch (Exception)
                {
                    throw;
                }
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }
        #endregion //DeletePriceViewToSource

        #endregion //Override Parent Members

        #region Public Members

        #region Increase Prices

        public void IncreasePrices(DataSet pricesToIncrease, double percentIncrease)
        {
            // Tables[0] must exist: a DataSet with no tables throws IndexOutOfRangeException here,
            // while an empty table simply marks nothing.
            foreach (DataRow row in pricesToIncrease.Tables[0].Rows)
            {
                // SetAdded is allowed only on Unchanged rows; a row that is already Added,
                // Modified or Deleted makes it throw InvalidOperationException, so the rows passed
                // in must be freshly loaded or accepted.
                row.SetAdded();
            }

            insertParams = new SqlParameter[2];
            // The source column is Price_GUID, so the rows must carry that column name rather than
            // PriceGUID.
            insertParams[0] = new SqlParameter("@PriceGUID", SqlDbType.UniqueIdentifier, 4, "Price_GUID");
            // The (name, value) constructor infers the type from the double, so @PercentIncrease
            // goes as a float, with the same value for every row, e.g. 5.0 for each price.
            insertParams[1] = new SqlParameter("@PercentIncrease", percentIncrease);

            SelectString = "IncreasePrices";
            InsertString = "";
            UpdateString = "";
            DeleteString = "";
            SourceTable = "";
            CmdType = CommandType.StoredProcedure;
            try
            {
                // No DataSet or UpdateRowSource is passed here, unlike the other saves.
                this.SaveData();
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //Increase Prices

        #region CreateNewPricelist

        /// <summary>
        /// Saves the PriceList rows of dsToUpdate with CreateNewPriceList as the insert command. It
        /// passes a source list, a percentage and a rounding value that are the same for every row,
        /// and returns dsToUpdate.
        /// </summary>
        public DataSet CreateNewPricelist(DataSet dsToUpdate, Guid sourceListGuid, double percentIncrease, double rounding)
        {
            insertParams = new SqlParameter[8];
            // The row's PriceListGUID is passed, so the caller assigns the new list's key.
            insertParams[0] = new SqlParameter("PriceListGUID", SqlDbType.UniqueIdentifier, 4, "PriceListGUID");
            insertParams[1] = new SqlParameter("@Name", SqlDbType.NVarChar, 20, "Name");
            insertParams[2] = new SqlParameter("@StartDate", SqlDbType.DateTime, 4, "StartDate");
            insertParams[3] = new SqlParameter("@SourceListGUID", sourceListGuid);
            if (sourceListGuid == Guid.Empty)
                insertParams[3].Value = DBNull.Value;	/// Value non existent source price list is '' (empty string) and should Enter DBNull instead
            insertParams[4] = new SqlParameter("@PercentIncrease", percentIncrease);
            insertParams[5] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
            insertParams[6] = new SqlParameter("@DefaultList", SqlDbType.Bit, 1, "DefaultList");
            // percentIncrease and rounding are doubles sent as float parameters with the value
            // given; e.g. CreateNewPricelist(ds, Guid.Empty, 10, 0.05) sends NULL, 10 and 0.05.
            insertParams[7] = new SqlParameter("@Rounding", rounding);


            InsertString = "CreateNewPriceList";
            UpdateString = "";
            DeleteString = "";
            SourceTable = "PriceList";
            CmdType = CommandType.StoredProcedure;
            try
            {
                // DataSetToUse is an inherited field, cleared before saving so a dataset left
                // there by an earlier call on this instance is not kept.
                DataSetToUse = null;
                this.SaveData(dsToUpdate, UpdateRowSource.OutputParameters,
                    UpdateRowSource.None, UpdateRowSource.None);

                return dsToUpdate;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //CreateNewPricelist

        #region DeletePriceGroup

        /// <summary>
        /// Deletes PriceGroup rows through DeletePriceGroupByID with the integer key and
        /// TS_PriceGroup timestamp, rethrowing any failure with its original stack trace.
        /// </summary>
        public DataSet DeletePriceGroup(DataSet dsToDelete)
        {
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@PriceGroupID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "PriceGroupID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_PriceGroup", SqlDbType.Timestamp, 8, ParameterDirection.Input, false, 10, 0, "TS_PriceGroup", DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePriceGroupByID";
            SourceTable = "PriceGroup";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return dsToDelete;
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion //DeletePriceGroup
        #region UpdatePriceGroup

        /// <summary>
        /// Inserts and updates PriceGroup rows. The insert sends only the name and description,
        /// with no PriceGroupID, while the update also sends the key and TS_PriceGroup. With
        /// FirstReturnedRecord, a row returned by a procedure can write its columns back into the
        /// DataRow.
        /// </summary>
        public DataSet UpdatePriceGroup(DataSet dsToUpdate)
        {
            insertParams = new SqlParameter[2];
            // SqlParameter sends at most Size characters for variable-length types, so a
            // 7-character group name such as ABCDEFG goes as ABCDE; the description is capped at
            // 100.
            insertParams[0] = new SqlParameter("@PriceGroupName", SqlDbType.NVarChar, 5, "PriceGroupName");
            insertParams[1] = new SqlParameter("@PriceGroupDescription", SqlDbType.NVarChar, 100, "PriceGroupDescription");

            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@PriceGroupID", SqlDbType.Int, 4, "PriceGroupID");
            updateParams[1] = new SqlParameter("@TS_PriceGroup", SqlDbType.Timestamp, 8, "TS_PriceGroup");
            updateParams[2] = new SqlParameter("@PriceGroupName", SqlDbType.NVarChar, 5, "PriceGroupName");
            updateParams[3] = new SqlParameter("@PriceGroupDescription", SqlDbType.NVarChar, 100, "PriceGroupDescription");

            InsertString = "[InsertPriceGroup]";
            UpdateString = "[UpdatePriceGroup]";
            DeleteString = "";
            SourceTable = "PriceGroup";
            CmdType = CommandType.StoredProcedure;
            try
            {
                this.SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord,
                    UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

                return dsToUpdate;
            }
            catch (SqlException SQLexcep)
            {
                throw SQLexcep;
            }
        }

        #endregion //UpdatePriceGroup

        #region DeletePriceByGUID
        /// <summary>
        /// Deletes a price and the rows referring to it by GUID in one text batch. Link rows to
        /// treatment codes go first, Treatment rows are detached by setting their Price_GUID to
        /// null, then Prices rows are deleted and finally the Price row itself. Children are
        /// cleared before the parent, so nothing refers to the GUID when the Price row goes.
        /// </summary>
        public void DeletePriceByGUID(Guid priceGUID)
        {
            try
            {
                ///NOTE: Use this one instead of calling DeletePrice, because price from ComboBox doesn't contain TimeStamp, thus failing to delete that record
                StringBuilder sb = new StringBuilder();
                sb.Append("BEGIN TRAN ");
                sb.Append("\n");
                // Guid.ToString() gives the 36-character hyphenated form, placed inside quotes so
                // SQL Server converts the literal to a uniqueidentifier.
                sb.Append("DELETE FROM lnkPriceTreatmentCode WHERE Price_GUID = '" + priceGUID.ToString() + "' ");
                sb.Append("\n");
                // Treatment rows are kept and only lose their price reference, unlike the link and
                // Prices rows, which are deleted.
                sb.Append("UPDATE Treatment SET Price_GUID = null WHERE Price_GUID = '" + priceGUID.ToString() + "' ");
                sb.Append("\n");
                sb.Append("DELETE FROM Prices WHERE Price_GUID = '" + priceGUID.ToString() + "' ");
                sb.Append("\n");
                sb.Append("DELETE FROM Price WHERE PriceGUID = '" + priceGUID.ToString() + "' ");
                sb.Append("\n");
                sb.Append("COMMIT TRAN ");

                // The batch runs through the inherited ExecuteNonQuery with 30 as its second
                // argument; no DataSet is involved.
                this.ExecuteNonQuery(sb.ToString(), 30);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion //DeletePriceByGUID
        #region DeleteEmptyPrices

        ///Used to delete records from Prices that have no rates at all
        public void DeleteEmptyPrices()
        {
            // Only rows where all four rates are NULL are removed; e.g. a row with Rate1 NULL and
            // Rate2 0 stays, since 0 is a value, not NULL.
            string sql = @"DELETE FROM Prices WHERE Rate1 IS NULL AND Rate2 IS NULL AND Rate3 IS NULL AND Rate4 IS NULL;";	//All the Rates is null, meaning there's no price
            this.ExecuteNonQuery(sql, 30);
        }

        #endregion //DeleteEmptyPrices

        #endregion //Public Members
    }
}

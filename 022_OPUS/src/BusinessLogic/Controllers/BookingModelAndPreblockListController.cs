/*
 * Loads and saves four kinds of named lists: booking model lists, preblock model lists,
 * prescription lists and lists of price lists. Each kind is stored as a list table, a link table
 * holding memberships with a Priority, and a table of the items that can be members. Each Get
 * method runs three SELECTs in one batch, names the resulting tables and joins them with two
 * DataRelations, so a list row leads to its link rows and each link row leads to its item. The
 * Save methods write edited DataSet rows back through DatabaseFactory.SaveDataSet, with parameters
 * bound to column names. The Delete methods remove one list and its link rows in a single
 * parameterised batch.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Data.SqlTypes;
using OPUS.BusinessLogic.DA;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Has no fields: each method builds its own SQL text and parameter lists on every call, so no
    /// state carries over between calls or instances.
    /// </summary>
    public class BookingModelAndPreblockListController
    {
        /// <summary>
        /// Returns three tables: BookingmodelList with one row per list, lnkBookingmodelList with
        /// one row per membership and its Priority, and BookingModelObject with the ID and name of
        /// every booking model. No ORDER BY is used, so rows arrive in whatever order the server
        /// returns them, and a caller that needs memberships in priority order must sort on
        /// Priority itself.
        /// </summary>
        public DataSet GetBookingModelData()
        {
            StringBuilder sql = new StringBuilder();

            // The three statements go to the server as one batch, and the table indexes 0, 1 and 2
            // used below depend on the statements staying in this order.
            sql.Append("SELECT BookingmodelListID, \n");
            sql.Append("       Enterprise_ID, \n");
            sql.Append("       Business_ID, \n");
            sql.Append("       Employee_ID, \n");
            sql.Append("       ListName \n");
            sql.Append("FROM   BookingmodelList;");
            sql.Append(" \n");

            // A link row has no ID of its own; it is identified by its pair of list ID and model
            // ID, which SaveLnkBookingModelData also uses to match rows.
            sql.Append("SELECT BookingmodelList_ID, \n");
            sql.Append("       Bookingmodel_ID, \n");
            sql.Append("       Priority \n");
            sql.Append("FROM   lnkBookingmodelList;");
            sql.Append(" \n");

            sql.Append("SELECT BookingModelID, \n");
            sql.Append("       BookingModelName \n");
            sql.Append("FROM   BookingModelObject; ");

            DataSet data = DatabaseFactory.ExecuteDataSet(sql.ToString());

            // The result tables are renamed here so the relation code below, and callers, can find
            // them by name instead of by position.
            data.Tables[0].TableName = "BookingmodelList";
            data.Tables[1].TableName = "lnkBookingmodelList";
            data.Tables[2].TableName = "BookingModelObject";
            // The list is the parent and the link row is the child. For example, a list 5 with
            // link rows (5, 12, 1) and (5, 7, 2) returns both of them from GetChildRows on this
            // relation. Relations.Add with two columns also creates a unique constraint on the
            // parent column and a foreign key on the child column, so a link row whose list ID has
            // no loaded list row makes this call throw.
            data.Relations.Add(data.Tables["BookingmodelList"].Columns["BookingmodelListID"], data.Tables["lnkBookingmodelList"].Columns["BookingmodelList_ID"]);
            // This relation makes the booking model the parent of each link row, so GetParentRow
            // on a link row with Bookingmodel_ID 12 returns model 12 and its BookingModelName.
            // Neither relation is given a name, so each gets a generated one; reach them through
            // ChildRelations, ParentRelations or by index, not by a chosen name.
            data.Relations.Add(data.Tables["BookingModelObject"].Columns["BookingModelID"], data.Tables["lnkBookingmodelList"].Columns["Bookingmodel_ID"]);

            return data;
        }

        /// <summary>
        /// Same three-table shape as GetBookingModelData, for preblock models: PreblockmodelList,
        /// lnkPreblockmodelList with Priority, and PreblockModel with its Name column.
        /// </summary>
        public DataSet GetPreblockModelData()
        {
            StringBuilder sql = new StringBuilder();

            sql.Append("SELECT PreblockmodelListID, \n");
            sql.Append("       Enterprise_ID, \n");
            sql.Append("       Business_ID, \n");
            sql.Append("       Employee_ID, \n");
            sql.Append("       ListName \n");
            sql.Append("FROM   PreblockmodelList");
            // These statements have no closing semicolons, so this space and newline are the only
            // separator between the table name and the next SELECT. Without them the two would
            // join into one identifier and the batch would fail.
            sql.Append(" \n");

            sql.Append("SELECT PreblockmodelList_ID, \n");
            sql.Append("       Preblockmodel_ID, \n");
            sql.Append("       Priority \n");
            sql.Append("FROM   lnkPreblockmodelList");
            sql.Append(" \n");

            sql.Append("SELECT PreblockModelID, \n");
            sql.Append("       Name \n");
            sql.Append("FROM   PreblockModel");

            DataSet data = DatabaseFactory.ExecuteDataSet(sql.ToString());

            data.Tables[0].TableName = "PreblockmodelList";
            data.Tables[1].TableName = "lnkPreblockmodelList";
            data.Tables[2].TableName = "PreblockModel";
            // The same constraints apply as in GetBookingModelData. Each PreblockmodelListID must
            // be unique, and each link row's PreblockmodelList_ID must match a loaded list row, or
            // Relations.Add throws.
            data.Relations.Add(data.Tables["PreblockmodelList"].Columns["PreblockmodelListID"], data.Tables["lnkPreblockmodelList"].Columns["PreblockmodelList_ID"]);
            data.Relations.Add(data.Tables["PreblockModel"].Columns["PreblockModelID"], data.Tables["lnkPreblockmodelList"].Columns["Preblockmodel_ID"]);

            return data;
        }

        /// <summary>
        /// Prescription lists follow the same shape, but the list key is a plain ID column and the
        /// item table is Utskrifter, shown through its IndeksTekst column.
        /// </summary>
        public DataSet GetPrescriptionListModelData()
        {
            StringBuilder sql = new StringBuilder();

            sql.Append("SELECT ID, \n");
            sql.Append("       Enterprise_ID, \n");
            sql.Append("       Business_ID, \n");
            sql.Append("       Employee_ID, \n");
            sql.Append("       ListName \n");
            sql.Append("FROM   PrescriptionList");
            sql.Append(" \n");

            sql.Append("SELECT PrescriptionList_ID, \n");
            sql.Append("       Utskrifter_ID, \n");
            sql.Append("       Priority \n");
            sql.Append("FROM   lnkPrescriptionList");
            sql.Append(" \n");

            // Utskrifter's key is also selected as ID, the same column name as the list key above.
            // The relations below tell the two apart by table.
            sql.Append("SELECT ID, \n");
            sql.Append("       IndeksTekst \n");
            sql.Append("FROM   Utskrifter \n");
            // Only Utskrifter rows whose TekstKode is 'Resept' are loaded, so the item table holds
            // just that subset of Utskrifter.
            sql.Append("WHERE  TekstKode = 'Resept'");

            DataSet data = DatabaseFactory.ExecuteDataSet(sql.ToString());

            data.Tables[0].TableName = "PrescriptionList";
            data.Tables[1].TableName = "lnkPrescriptionList";
            data.Tables[2].TableName = "Utskrifter";
            data.Relations.Add(data.Tables["PrescriptionList"].Columns["ID"], data.Tables["lnkPrescriptionList"].Columns["PrescriptionList_ID"]);
            // This relation enforces a foreign key, so every Utskrifter_ID in lnkPrescriptionList
            // must be among the rows the TekstKode filter kept. A link row that points at any
            // other Utskrifter row makes Relations.Add throw.
            data.Relations.Add(data.Tables["Utskrifter"].Columns["ID"], data.Tables["lnkPrescriptionList"].Columns["Utskrifter_ID"]);

            return data;
        }

        /// <summary>
        /// Lists of price lists use the same shape, except that members are linked by a Guid
        /// (PriceList_GUID) instead of an integer ID.
        /// </summary>
        public DataSet GetPriceListModelData()
        {
            StringBuilder sql = new StringBuilder();

            sql.Append("SELECT ListOfPriceListsID, \n");
            sql.Append("       Enterprise_ID, \n");
            sql.Append("       Business_ID, \n");
            sql.Append("       Employee_ID, \n");
            sql.Append("       ListName \n");
            sql.Append("FROM   ListOfPriceLists");
            sql.Append(" \n");

            sql.Append("SELECT ListOfPriceLists_ID, \n");
            sql.Append("       PriceList_GUID, \n");
            sql.Append("       Priority \n");
            sql.Append("FROM   lnkListOfPriceLists");
            sql.Append(" \n");

            sql.Append("SELECT PriceListGUID, \n");
            sql.Append("       Name \n");
            sql.Append("FROM   PriceList \n");
            // Only PriceList rows with [Type] = 1 are loaded. As with the prescription filter, a
            // link row whose PriceList_GUID falls outside that subset makes the relation added
            // below throw.
            sql.Append("WHERE  [Type] = 1");

            DataSet data = DatabaseFactory.ExecuteDataSet(sql.ToString());

            data.Tables[0].TableName = "ListOfPriceLists";
            data.Tables[1].TableName = "lnkListOfPriceLists";
            data.Tables[2].TableName = "PriceList";
            data.Relations.Add(data.Tables["ListOfPriceLists"].Columns["ListOfPriceListsID"], data.Tables["lnkListOfPriceLists"].Columns["ListOfPriceLists_ID"]);
            // The relation compares Guid columns, so GetParentRow finds a link row's price list
            // only when its PriceList_GUID equals a loaded PriceListGUID exactly.
            data.Relations.Add(data.Tables["PriceList"].Columns["PriceListGUID"], data.Tables["lnkListOfPriceLists"].Columns["PriceList_GUID"]);

            return data;
        }

        public void DeleteBookingModelData(int id)
        {
            StringBuilder sql = new StringBuilder();
            // Link rows are deleted before the list row. Deleting them afterwards, or not at all,
            // would leave memberships that name a missing list, and the foreign-key relation in
            // GetBookingModelData would then reject them on the next load.
            sql.Append("DELETE lnkBookingmodelList \n");
            sql.Append("WHERE BookingmodelList_ID = @id \n");
            sql.Append(" \n");

            sql.Append("DELETE BookingmodelList \n");
            sql.Append("WHERE BookingmodelListID = @id \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            // One parameter serves both statements because a SQL parameter is scoped to the whole
            // batch, not to a single statement.
            parameters.Add(new SqlParameter("@id", id));

            DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters);
        }

        /// <summary>
        /// Preblock counterpart of DeleteBookingModelData: it first removes the link rows keyed by
        /// PreblockmodelList_ID, then the PreblockmodelList row.
        /// </summary>
        public void DeletePreblockModelData(int id)
        {
            StringBuilder sql = new StringBuilder();
            sql.Append("DELETE lnkPreblockmodelList \n");
            sql.Append("WHERE PreblockmodelList_ID = @id \n");
            sql.Append(" \n");

            sql.Append("DELETE PreblockmodelList \n");
            sql.Append("WHERE PreblockmodelListID = @id \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@id", id));

            DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters);
        }

        /// <summary>
        /// Same two-step delete for prescription lists. The list key here is the ID column, which
        /// link rows reference through PrescriptionList_ID; Utskrifter rows are left in place.
        /// </summary>
        public void DeletePrescriptionListData(int id)
        {
            StringBuilder sql = new StringBuilder();
            sql.Append("DELETE lnkPrescriptionList \n");
            sql.Append("WHERE PrescriptionList_ID = @id \n");
            sql.Append(" \n");
            sql.Append("DELETE PrescriptionList \n");
            sql.Append("WHERE ID = @id \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@id", id));

            DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters);
        }

        public void DeleteListOfPriceListsData(int listOfPriceListsID)
        {
            StringBuilder sql = new StringBuilder();
            sql.Append("DELETE lnkListOfPriceLists \n");
            sql.Append("WHERE ListOfPriceLists_ID = @id \n");
            sql.Append(" \n");
            sql.Append("DELETE ListOfPriceLists \n");
            sql.Append("WHERE ListOfPriceListsID = @id \n");

            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@id", listOfPriceListsID));

            DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters);
        }

        /// <summary>
        /// Writes the BookingModelList rows in data back to the database. Each parameter is built
        /// with a source column name, so its value is read from that column of the row being saved,
        /// not set here. A source column that is missing from the table leaves its parameter with
        /// nothing to read.
        /// </summary>
        public void SaveBookingModelData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            // The list key is not among the inserted columns, so whatever ID a new DataSet row
            // holds is never sent by the INSERT.
            insertSql.Append("INSERT INTO [dbo].[BookingModelList] \n");
            insertSql.Append("            ([Enterprise_ID], \n");
            insertSql.Append("             [Business_ID], \n");
            insertSql.Append("             [Employee_ID], \n");
            insertSql.Append("             [ListName]) \n");
            insertSql.Append("VALUES      (@Enterprise_ID, \n");
            insertSql.Append("             @Business_ID, \n");
            insertSql.Append("             @Employee_ID, \n");
            insertSql.Append("             @ListName)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[BookingModelList] \n");
            updateSql.Append("SET    [Enterprise_ID] = @Enterprise_ID, \n");
            updateSql.Append("       [Business_ID] = @Business_ID, \n");
            updateSql.Append("       [Employee_ID] = @Employee_ID, \n");
            updateSql.Append("       [ListName] = @ListName \n");
            // The row's BookingModelListID appears only in the WHERE clause, never in SET. All
            // four SET columns are rewritten even if unchanged, and no original values are
            // compared, so the last save of a list overwrites any earlier one.
            updateSql.Append("WHERE  BookingModelListID = @BookingModelListID");

            // Insert and update get separate SqlParameter objects because ADO.NET allows a
            // parameter to belong to only one parameter collection at a time.
            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();

            insertParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            updateParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            insertParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            updateParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            insertParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            updateParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            // An NVarChar parameter with Size 30 sends at most 30 characters, so a longer ListName
            // is cut to 30 characters when it is sent.
            insertParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            // Only the update needs the key parameter. SqlClient matches parameters by name, so
            // its position at the end of the list doesn't matter.
            updateParams.Add(new SqlParameter("@BookingModelListID", SqlDbType.Int, 4, "BookingModelListID"));

            // An empty delete statement and null delete parameters are passed. Deleting a list is
            // done through DeleteBookingModelData instead, which also clears its link rows. The
            // last argument names the DataSet table to save.
            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, "", null, 30, CommandType.Text, "BookingModelList");
        }

        /// <summary>
        /// Preblock counterpart of SaveBookingModelData: it writes the same four columns, and
        /// PreblockModelListID is used only to find the row on update.
        /// </summary>
        public void SavePreblockModelData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[PreblockModelList] \n");
            insertSql.Append("            ([Enterprise_ID], \n");
            insertSql.Append("             [Business_ID], \n");
            insertSql.Append("             [Employee_ID], \n");
            insertSql.Append("             [ListName]) \n");
            insertSql.Append("VALUES      (@Enterprise_ID, \n");
            insertSql.Append("             @Business_ID, \n");
            insertSql.Append("             @Employee_ID, \n");
            insertSql.Append("             @ListName)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[PreblockModelList] \n");
            updateSql.Append("SET    [Enterprise_ID] = @Enterprise_ID, \n");
            updateSql.Append("       [Business_ID] = @Business_ID, \n");
            updateSql.Append("       [Employee_ID] = @Employee_ID, \n");
            updateSql.Append("       [ListName] = @ListName \n");
            updateSql.Append("WHERE  PreblockModelListID = @PreblockModelListID");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();

            insertParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            updateParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            insertParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            updateParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            insertParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            updateParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            insertParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@PreblockModelListID", SqlDbType.Int, 4, "PreblockModelListID"));

            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, "", null, 30, CommandType.Text, "PreblockModelList");
        }

        /// <summary>
        /// Prescription counterpart. Here both the key column and its parameter are a plain ID,
        /// matching the ID column that GetPrescriptionListModelData loads.
        /// </summary>
        public void SavePrescriptionListData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[PrescriptionList] \n");
            insertSql.Append("            ([Enterprise_ID], \n");
            insertSql.Append("             [Business_ID], \n");
            insertSql.Append("             [Employee_ID], \n");
            insertSql.Append("             [ListName]) \n");
            insertSql.Append("VALUES      (@Enterprise_ID, \n");
            insertSql.Append("             @Business_ID, \n");
            insertSql.Append("             @Employee_ID, \n");
            insertSql.Append("             @ListName)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[PrescriptionList] \n");
            updateSql.Append("SET    [Enterprise_ID] = @Enterprise_ID, \n");
            updateSql.Append("       [Business_ID] = @Business_ID, \n");
            updateSql.Append("       [Employee_ID] = @Employee_ID, \n");
            updateSql.Append("       [ListName] = @ListName \n");
            updateSql.Append("WHERE  ID = @ID");


            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();

            insertParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            updateParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            insertParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            updateParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            insertParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            updateParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            insertParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ID", SqlDbType.Int, 4, "ID"));

            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, "", null, 30, CommandType.Text, "PrescriptionList");
        }

        /// <summary>
        /// Counterpart for lists of price lists, keyed by ListOfPriceListsID. The argument is named
        /// dataSet but is used the same way as data in the other Save methods.
        /// </summary>
        public void SaveListOfPriceListsData(DataSet dataSet)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[ListOfPriceLists] \n");
            insertSql.Append("            ([Enterprise_ID], \n");
            insertSql.Append("             [Business_ID], \n");
            insertSql.Append("             [Employee_ID], \n");
            insertSql.Append("             [ListName]) \n");
            insertSql.Append("VALUES      (@Enterprise_ID, \n");
            insertSql.Append("             @Business_ID, \n");
            insertSql.Append("             @Employee_ID, \n");
            insertSql.Append("             @ListName)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[ListOfPriceLists] \n");
            updateSql.Append("SET    [Enterprise_ID] = @Enterprise_ID, \n");
            updateSql.Append("       [Business_ID] = @Business_ID, \n");
            updateSql.Append("       [Employee_ID] = @Employee_ID, \n");
            updateSql.Append("       [ListName] = @ListName \n");
            updateSql.Append("WHERE  ListOfPriceListsID = @ListOfPriceListsID");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();

            insertParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            updateParams.Add(new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID"));
            insertParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            updateParams.Add(new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"));
            insertParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            updateParams.Add(new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"));
            insertParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ListName", SqlDbType.NVarChar, 30, "ListName"));
            updateParams.Add(new SqlParameter("@ListOfPriceListsID", SqlDbType.Int, 4, "ListOfPriceListsID"));

            DatabaseFactory.SaveDataSet(dataSet, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, "", null, 30, CommandType.Text, "ListOfPriceLists");
        }

        /// <summary>
        /// Saves memberships of the lnkBookingModelList table: new link rows, priority changes and
        /// deletions. A membership has no ID of its own and is identified by the pair of list ID
        /// and booking model ID, so if the same pair appeared twice, one UPDATE or DELETE would hit
        /// both rows.
        /// </summary>
        public void SaveLnkBookingModelData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[lnkBookingModelList] \n");
            insertSql.Append("            ([BookingModelList_ID], \n");
            insertSql.Append("             [BookingModel_ID], \n");
            insertSql.Append("             [Priority]) \n");
            insertSql.Append("VALUES      (@BookingModelList_ID, \n");
            insertSql.Append("             @BookingModel_ID, \n");
            insertSql.Append("             @Priority)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[lnkBookingModelList] \n");
            // Only Priority is updated. As built here, the parameters read each row's default
            // Current version, so a row whose list ID or model ID was edited in the DataSet
            // matches no database row. Moving a model to another list means deleting its link row
            // and adding a new one.
            updateSql.Append("SET    [Priority] = @Priority \n");
            updateSql.Append("WHERE  BookingModelList_ID = @BookingModelList_ID \n");
            updateSql.Append("       AND BookingModel_ID = @BookingModel_ID");
            StringBuilder deleteSql = new StringBuilder();
            // The delete matches on the same pair, so removing one membership leaves the list's
            // other link rows in place.
            deleteSql.Append("DELETE FROM [dbo].[lnkBookingModelList] \n");
            deleteSql.Append("WHERE  BookingModelList_ID = @BookingModelList_ID \n");
            deleteSql.Append("       AND BookingModel_ID = @BookingModel_ID ");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();
            List<SqlParameter> deleteParams = new List<SqlParameter>();


            // Both key columns go into all three parameter lists, while Priority is left out of
            // the delete list because the DELETE never references it.
            insertParams.Add(new SqlParameter("@BookingModelList_ID", SqlDbType.Int, 4, "BookingModelList_ID"));
            updateParams.Add(new SqlParameter("@BookingModelList_ID", SqlDbType.Int, 4, "BookingModelList_ID"));
            deleteParams.Add(new SqlParameter("@BookingModelList_ID", SqlDbType.Int, 4, "BookingModelList_ID"));
            insertParams.Add(new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID"));
            updateParams.Add(new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID"));
            deleteParams.Add(new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID"));
            insertParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));
            updateParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));

            // Unlike the list saves, a real delete statement and its parameters are passed here,
            // so memberships can be removed through this call.
            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, deleteSql.ToString(), deleteParams, 30, CommandType.Text, "lnkBookingModelList");
        }

        /// <summary>
        /// Preblock counterpart of SaveLnkBookingModelData: memberships are keyed by
        /// PreblockModelList_ID plus PreblockModel_ID, and Priority is the only column an update
        /// changes.
        /// </summary>
        public void SaveLnkPreblockModelData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[lnkPreblockModelList] \n");
            insertSql.Append("            ([PreblockModelList_ID], \n");
            insertSql.Append("             [PreblockModel_ID], \n");
            insertSql.Append("             [Priority]) \n");
            insertSql.Append("VALUES      (@PreblockModelList_ID, \n");
            insertSql.Append("             @PreblockModel_ID, \n");
            insertSql.Append("             @Priority)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[lnkPreblockModelList] \n");
            updateSql.Append("SET    [Priority] = @Priority \n");
            updateSql.Append("WHERE  PreblockModelList_ID = @PreblockModelList_ID \n");
            updateSql.Append("       AND PreblockModel_ID = @PreblockModel_ID");
            StringBuilder deleteSql = new StringBuilder();
            deleteSql.Append("DELETE FROM [dbo].[lnkPreblockModelList] \n");
            deleteSql.Append("WHERE  PreblockModelList_ID = @PreblockModelList_ID \n");
            deleteSql.Append("       AND PreblockModel_ID = @PreblockModel_ID ");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();
            List<SqlParameter> deleteParams = new List<SqlParameter>();


            insertParams.Add(new SqlParameter("@PreblockModelList_ID", SqlDbType.Int, 4, "PreblockModelList_ID"));
            updateParams.Add(new SqlParameter("@PreblockModelList_ID", SqlDbType.Int, 4, "PreblockModelList_ID"));
            deleteParams.Add(new SqlParameter("@PreblockModelList_ID", SqlDbType.Int, 4, "PreblockModelList_ID"));
            insertParams.Add(new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID"));
            updateParams.Add(new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID"));
            deleteParams.Add(new SqlParameter("@PreblockModel_ID", SqlDbType.Int, 4, "PreblockModel_ID"));
            insertParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));
            updateParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));

            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, deleteSql.ToString(), deleteParams, 30, CommandType.Text, "lnkPreblockModelList");
        }

        /// <summary>
        /// Prescription counterpart: the item side of the key is Utskrifter_ID, so a membership is
        /// a list ID plus an Utskrifter row ID.
        /// </summary>
        public void SaveLnkPrescriptionListData(DataSet data)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[lnkPrescriptionList] \n");
            insertSql.Append("            ([PrescriptionList_ID], \n");
            insertSql.Append("             [Utskrifter_ID], \n");
            insertSql.Append("             [Priority]) \n");
            insertSql.Append("VALUES      (@PrescriptionList_ID, \n");
            insertSql.Append("             @Utskrifter_ID, \n");
            insertSql.Append("             @Priority)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[lnkPrescriptionList] \n");
            updateSql.Append("SET    [Priority] = @Priority \n");
            updateSql.Append("WHERE  PrescriptionList_ID = @PrescriptionList_ID \n");
            updateSql.Append("       AND Utskrifter_ID = @Utskrifter_ID");
            StringBuilder deleteSql = new StringBuilder();
            deleteSql.Append("DELETE FROM [dbo].[lnkPrescriptionList] \n");
            deleteSql.Append("WHERE  PrescriptionList_ID = @PrescriptionList_ID \n");
            deleteSql.Append("       AND Utskrifter_ID = @Utskrifter_ID ");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();
            List<SqlParameter> deleteParams = new List<SqlParameter>();


            insertParams.Add(new SqlParameter("@PrescriptionList_ID", SqlDbType.Int, 4, "PrescriptionList_ID"));
            updateParams.Add(new SqlParameter("@PrescriptionList_ID", SqlDbType.Int, 4, "PrescriptionList_ID"));
            deleteParams.Add(new SqlParameter("@PrescriptionList_ID", SqlDbType.Int, 4, "PrescriptionList_ID"));
            insertParams.Add(new SqlParameter("@Utskrifter_ID", SqlDbType.Int, 4, "Utskrifter_ID"));
            updateParams.Add(new SqlParameter("@Utskrifter_ID", SqlDbType.Int, 4, "Utskrifter_ID"));
            deleteParams.Add(new SqlParameter("@Utskrifter_ID", SqlDbType.Int, 4, "Utskrifter_ID"));
            insertParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));
            updateParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));

            DatabaseFactory.SaveDataSet(data, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, deleteSql.ToString(), deleteParams, 30, CommandType.Text, "lnkPrescriptionList");
        }

        /// <summary>
        /// Counterpart for lists of price lists: the item side of the key is PriceList_GUID, so
        /// update and delete match on a list ID together with a Guid.
        /// </summary>
        public void SaveLnkListOfPriceListsData(DataSet dataSet)
        {
            StringBuilder insertSql = new StringBuilder();
            insertSql.Append("INSERT INTO [dbo].[lnkListOfPriceLists] \n");
            insertSql.Append("            ([ListOfPriceLists_ID], \n");
            insertSql.Append("             [PriceList_GUID], \n");
            insertSql.Append("             [Priority]) \n");
            insertSql.Append("VALUES      (@ListOfPriceLists_ID, \n");
            insertSql.Append("             @PriceList_GUID, \n");
            insertSql.Append("             @Priority)");

            StringBuilder updateSql = new StringBuilder();
            updateSql.Append("UPDATE [dbo].[lnkListOfPriceLists] \n");
            updateSql.Append("SET    [Priority] = @Priority \n");
            updateSql.Append("WHERE  ListOfPriceLists_ID = @ListOfPriceLists_ID \n");
            updateSql.Append("       AND PriceList_GUID = @PriceList_GUID");
            StringBuilder deleteSql = new StringBuilder();
            deleteSql.Append("DELETE FROM [dbo].[lnkListOfPriceLists] \n");
            deleteSql.Append("WHERE  ListOfPriceLists_ID = @ListOfPriceLists_ID \n");
            deleteSql.Append("       AND PriceList_GUID = @PriceList_GUID ");

            List<SqlParameter> insertParams = new List<SqlParameter>();
            List<SqlParameter> updateParams = new List<SqlParameter>();
            List<SqlParameter> deleteParams = new List<SqlParameter>();


            insertParams.Add(new SqlParameter("@ListOfPriceLists_ID", SqlDbType.Int, 4, "ListOfPriceLists_ID"));
            updateParams.Add(new SqlParameter("@ListOfPriceLists_ID", SqlDbType.Int, 4, "ListOfPriceLists_ID"));
            deleteParams.Add(new SqlParameter("@ListOfPriceLists_ID", SqlDbType.Int, 4, "ListOfPriceLists_ID"));
            // UniqueIdentifier with size 16, the byte length of a Guid, so PriceList_GUID values
            // are sent as Guids, not as strings.
            insertParams.Add(new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID"));
            updateParams.Add(new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID"));
            deleteParams.Add(new SqlParameter("@PriceList_GUID", SqlDbType.UniqueIdentifier, 16, "PriceList_GUID"));
            insertParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));
            updateParams.Add(new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority"));

            DatabaseFactory.SaveDataSet(dataSet, insertSql.ToString(), insertParams, updateSql.ToString(), updateParams, deleteSql.ToString(), deleteParams, 30, CommandType.Text, "lnkListOfPriceLists");
        }
    }
}

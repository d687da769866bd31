/*
 * Writes pay terminal changes held in a DataSet back to the database through stored procedures,
 * for three tables: physical terminals, logical terminals and the links between them. Each public
 * method follows the same pattern: it loads the inherited command fields (procedure names,
 * parameter arrays, SourceTable, CmdType), calls SaveData on the given DataSet, and returns that
 * same DataSet. These fields live on the instance and are overwritten by every call, so each
 * method has to set what its save needs before calling SaveData. SQL errors pass through
 * HandleSqlExceptions, which checks for one foreign key violation before rethrowing.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Summary description for PayTerminalModifier.
    /// </summary>
    public class PayTerminalModifier : OPUSModifier

        {
           /// <summary>
		   /// Constructor of PayTerminalModifier Class.
		   /// </summary>
            public PayTerminalModifier()
            {
            }

		   /// <summary>
		   /// A method used to synchronize the source table in the Dataset regards to all deletions made in a Pay Terminal item.
		   /// </summary>
           /// <param name="updatedDataSet">DataSet with Pay Terminal changes to update the soruce table from.</param>
           /// <returns>DataSet with updates synchronized to source table</returns>
		public virtual DataSet DeletePayTerminalPhysicalToSource(DataSet updatedDataSet)
		{

			// Blanking the insert and update procedure names leaves only the delete procedure
			// named for this save.
			this.InsertString = "";
			this.UpdateString = "";
			// One Int parameter of size 4, bound by its fourth argument to the row's PTPhysicalID
			// column, so the row's key is what the delete procedure receives.
			this.deleteParams = new SqlParameter[1];
			this.deleteParams[0] = new SqlParameter("@PTPhysicalID",SqlDbType.Int,4,"PTPhysicalID");

			// This is a stored procedure name, not SQL text, because CmdType is set to
			// StoredProcedure just below.
			this.DeleteString = "DeletePayTerminalPhysical";
			this.SourceTable = "PayTerminalPhysical";
			this.CmdType = CommandType.StoredProcedure;

			// In ADO.NET, FirstReturnedRecord copies the first row a command returns back into the
			// DataRow, and None skips that step; SaveData receives two of the first and one of the
			// second.
			this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}
        
		/// <summary>
		/// Same delete-only setup as the physical variant, but keyed by PTLogicalID against the
		/// PayTerminalLogical table.
		/// </summary>
		public virtual DataSet DeletePayTerminalLogicalToSource(DataSet updatedDataSet)
		{
            this.InsertString = "";
            this.UpdateString = "";
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@PTLogicalID", SqlDbType.Int, 4, "PTLogicalID");

            this.DeleteString = "DeletePayTerminalLogical";
            this.SourceTable = "PayTerminalLogical";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}

        /// <summary>
        /// Configures insert, update and delete procedures with their parameters for
        /// PayTerminalPhysical, so a row carrying any of these three kinds of change has a command
        /// ready when SaveData runs.
        /// </summary>
        public virtual DataSet UpdatePayTerminalPhysicalToSource(DataSet updatedDataSet)
        {
            // The insert list leaves out PTPhysicalID, which the update and delete lists carry as
            // the row key; in each entry the third argument is the size (for example 30 characters
            // for Brand and Model) and the fourth is the DataRow column the value is read from.
            this.insertParams = new SqlParameter[]	{
                new SqlParameter("@TerminalID",	SqlDbType.Int,4,"TerminalID"),
				new SqlParameter("@SupportedTermType",	SqlDbType.Int,4,"SupportedTermType"),
				new SqlParameter("@Brand",	SqlDbType.NVarChar,30,"Brand"),
				new SqlParameter("@Model",	SqlDbType.NVarChar,30,"Model"),
				new SqlParameter("@PTType",	SqlDbType.SmallInt,1,"PTType"),
                                                new SqlParameter("@WrapperPathName",	SqlDbType.NVarChar,2000,"WrapperPathName"),
				new SqlParameter("@WrapperInterface",	SqlDbType.NVarChar,200,"WrapperInterface"),
				new SqlParameter("@IPAddress",	SqlDbType.NVarChar,20,"IPAddress"),
                new SqlParameter("@MaxLogTerminals", SqlDbType.Int,4,"MaxLogTerminals"),
								new SqlParameter("@Computerid",	SqlDbType.Int,4,"Computerid"),
                                new SqlParameter("@NetworkEnabled",	SqlDbType.SmallInt,1,"NetworkEnabled"),
                                new SqlParameter("@LogFolderPath", SqlDbType.VarChar, 2000, "LogFolderPath"),
                                new SqlParameter("@ManualPayment",	SqlDbType.Bit,1,"ManualPayment"),
                                new SqlParameter("@ExtraID",	SqlDbType.NVarChar, 20, "ExtraID")
			};
            this.InsertString = "InsertPayTerminalPhysical";

            // The update list repeats the insert list with PTPhysicalID first, so a new column
            // must be added to both lists to be written on insert and on update.
            this.updateParams = new SqlParameter[]	{
                new SqlParameter("@PTPhysicalID", SqlDbType.Int,4,"PTPhysicalID"),
                new SqlParameter("@TerminalID", SqlDbType.Int, 4, "TerminalID"),
				new SqlParameter("@SupportedTermType",	SqlDbType.Int,4,"SupportedTermType"),
				new SqlParameter("@Brand",	SqlDbType.NVarChar,30,"Brand"),
				new SqlParameter("@Model",	SqlDbType.NVarChar,30,"Model"),
				new SqlParameter("@PTType",	SqlDbType.SmallInt,1,"PTType"),
                new SqlParameter("@WrapperPathName", SqlDbType.NVarChar, 2000, "WrapperPathName"),
				new SqlParameter("@WrapperInterface",	SqlDbType.NVarChar,200,"WrapperInterface"),
				new SqlParameter("@IPAddress",	SqlDbType.NVarChar,20,"IPAddress"),
				new SqlParameter("@MaxLogTerminals", SqlDbType.Int,4,"MaxLogTerminals"),
                                new SqlParameter("@Computerid",	SqlDbType.Int,4,"Computerid"),
                                new SqlParameter("@NetworkEnabled",	SqlDbType.SmallInt,1,"NetworkEnabled"),
                                new SqlParameter("@LogFolderPath", SqlDbType.VarChar, 2000, "LogFolderPath"),
                                new SqlParameter("@ManualPayment",	SqlDbType.Bit,1,"ManualPayment"),
                                new SqlParameter("@ExtraID",	SqlDbType.NVarChar, 20, "ExtraID")
			};
            this.UpdateString = "UpdatePayTerminalPhysical";

            this.deleteParams = new SqlParameter[]			{

                		new SqlParameter("@PTPhysicalID", SqlDbType.Int,4,"PTPhysicalID")

			};
            this.DeleteString = "DeletePayTerminalPhysical";
            this.SourceTable = "PayTerminalPhysical";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Same three-procedure setup for PayTerminalLogical; each logical row carries
        /// PTPhysicalID, which ties it to a physical terminal.
        /// </summary>
        public virtual DataSet UpdatePayTerminalLogicalToSource(DataSet updatedDataSet)
        {
            // The trailing comma after the last element is legal C# and adds no parameter: the
            // insert list has five entries and the update list six, the extra one being
            // PTLogicalID.
            this.insertParams = new SqlParameter[]	{
                new SqlParameter("@PTPhysicalID",	SqlDbType.Int,4,"PTPhysicalID"),
				new SqlParameter("@Name",	SqlDbType.NVarChar,30,"Name"),
                new SqlParameter("@SubID",	SqlDbType.Int,4,"SubID"),
				new SqlParameter("@BusinessID",	SqlDbType.Int,4,"BusinessID"),
				new SqlParameter("@MerchantID",	SqlDbType.Int,4,"MerchantID"),
			};
            this.InsertString = "InsertPayTerminalLogical";

            this.updateParams = new SqlParameter[]	{
                new SqlParameter("@PTLogicalID",	SqlDbType.Int,4,"PTLogicalID"),
                new SqlParameter("@PTPhysicalID", SqlDbType.Int,4,"PTPhysicalID"),
                new SqlParameter("@Name",	SqlDbType.NVarChar,30,"Name"),
                new SqlParameter("@SubID", SqlDbType.Int,4,"SubID"),
				new SqlParameter("@BusinessID",	SqlDbType.Int,4,"BusinessID"),
				new SqlParameter("@MerchantID",	SqlDbType.Int,4,"MerchantID"),
			};
            this.UpdateString = "UpdatePayTerminalLogical";

            this.deleteParams = new SqlParameter[]			{

                		new SqlParameter("@PTLogicalID", SqlDbType.Int,4,"PTLogicalID")

			};
            this.DeleteString = "DeletePayTerminalLogical";
            this.SourceTable = "PayTerminalLogical";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Setup for PayTerminalLink rows, which join a business, a logical terminal and a computer
        /// by their IDs; PTLinkID is the key used for update and delete.
        /// </summary>
        public virtual DataSet UpdatePayTerminalLink(DataSet updatedDataSet)
        {
            this.insertParams = new SqlParameter[]	{

                new SqlParameter("@BusinessID",	SqlDbType.Int,4,"BusinessID"),
							                                                new SqlParameter("@PTLogicalID",	SqlDbType.Int,4,"PTLogicalID"),
                                              new SqlParameter("@ComputerID", SqlDbType.Int, 4, "ComputerID")



			};
            this.InsertString = "InsertPayTerminalLink";

            this.updateParams = new SqlParameter[]	{
                	new SqlParameter("@PTLinkID",	SqlDbType.Int,4,"PTLinkID"),
							                                                	new SqlParameter("@BusinessID",	SqlDbType.Int,4,"BusinessID"),
							                                                	new SqlParameter("@PTLogicalID",	SqlDbType.Int,4,"PTLogicalID"),
                new SqlParameter("@ComputerID", SqlDbType.Int, 4, "ComputerID")


			};
            this.UpdateString = "UpdatePayTerminalLink";



            this.deleteParams = new SqlParameter[]			{

                		new SqlParameter("@PTLinkID", SqlDbType.Int,4,"PTLinkID")




			};
            this.DeleteString = "DeletePayTerminalLink";
            this.SourceTable = "PayTerminalLink";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}

        
        /// <summary>
        /// Called for errors raised while saving. It first lets CheckConstraintException react to
        /// the named foreign key, and if that call returns, it rethrows the original exception so
        /// the error is not swallowed.
        /// </summary>
        protected override void HandleSqlExceptions(Exception ex)
        {
            // The message asks the user to remove the logical pay terminals of a physical terminal
            // first, which is the case where deleting a physical terminal is blocked by this
            // foreign key.
            CheckConstraintException(ex, "FK_PayTerminalLogical_PTLogicalID", "The Pay Terminal can not be removed. Remove all Logical Pay Terminals associated to the physical Pay Terminal first.");
            throw ex;
        }     
	}
}

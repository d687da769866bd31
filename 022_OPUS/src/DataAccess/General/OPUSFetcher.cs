using System;
using System.Data.SqlClient;
using System.Data;
using System.Collections;

namespace OPUS.DataAccess.General
{
	/// <summary>
	/// Base for fetchers that run SelectString as text or a stored procedure against Conn or a
	/// caller's connection, optionally impersonating the logged-in user, and fill DataSetToUse or a
	/// given DataSet.
	/// </summary>
	public class OPUSFetcher : OPUSDataAccessor
	{
		protected ArrayList selectParamsArrList; //these are to apply transaction in calls to Fill()
		/// <summary>
		/// Seconds allowed for each select; 0 would mean waiting with no limit.
		/// </summary>
		protected int _timeout = 300;   //sqldata adapter can be long because of this txn to NMS

		public OPUSFetcher()
		{
		}
		//have to override this function so we can add tablemappings for any datatable that needs specific column names
		protected virtual int GetData() 
		{
			int returnValue = 0;
			
			//if need to create dataset and add table
			if(DataSetToUse ==null)
			{
				// Created on first use so repeated calls keep adding tables and rows to the same
				// DataSet.
				DataSetToUse = new DataSet();
			}
			try
			{
				//if we need to impersonate IIS logged in user - use this code
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}
				// With no DataSource on Conn nothing is queried, and the method returns 0 with
				// DataSetToUse left as it was.
				if(!string.IsNullOrEmpty(Conn.DataSource))
				{
					SqlDataAdapter da = new SqlDataAdapter();
					da.SelectCommand = new SqlCommand( SelectString, Conn);
					da.SelectCommand.CommandType = CmdType;
					//use 300 second timeout
					da.SelectCommand.CommandTimeout = _timeout;

					//apply transactions by adding the transaction parameters to the command obj
					if(selectParamsArrList!=null)
					{
						for(int i =0; i<selectParamsArrList.Count;i++)
						{
							// A SqlParameter can sit in only one command's collection at a time,
							// so these list entries are tied to this command once added.
							da.SelectCommand.Parameters.Add(selectParamsArrList[i]);
						}
					}

					da.SelectCommand.UpdatedRowSource = this.UpdRowSource;
					//use column mappings for each data table
					if(this.SourceTable.Length > 0)
					{
						//must do this to fill table with contraint infop for pk's
						da.FillSchema(DataSetToUse, SchemaType.Mapped, this.SourceTable);		//this will do the column mapping for the constraint info of each column

						returnValue = da.Fill(DataSetToUse, this.SourceTable);					//fill with real data
					}
					else
					{
						//for each tablemap add it's mapping to the table instead of using the default source column names
						for(int i=0; i<this._tableMapArray.Count; i++)
						{
							da.TableMappings.Add(_tableMapArray[i]);
						}
						// With no SourceTable, result sets land in the default tables "Table",
						// "Table1" and so on, and the mappings added above rename them and their
						// columns.
						returnValue = da.Fill(DataSetToUse);
					}
				}				
			}
			catch(Exception ex)
			{
				throw ex;
			}
			finally
			{
				//stop impersonating if we have to
				if(LoginInfo.Impersonation)
				{
					// Runs in finally so the impersonated identity is dropped even when the query
					// or fill throws.
					LoginInfo.StopImpersonate();
				}
			}
			
			return returnValue;
			
		}
		/// <summary>
		/// Same as GetData() but with a per-call timeout in seconds in place of _timeout.
		/// </summary>
		protected virtual int GetData(int timeout) 
		{
			int returnValue = 0;
			
			//if need to create dataset and add table
			if(DataSetToUse ==null)
			{
				DataSetToUse = new DataSet();
			}
			try
			{
				//if we need to impersonate IIS logged in user - use this code
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}
				if(!string.IsNullOrEmpty(Conn.DataSource))
				{
					SqlDataAdapter da = new SqlDataAdapter();
					da.SelectCommand = new SqlCommand( SelectString, Conn);
					da.SelectCommand.CommandType = CmdType;
					da.SelectCommand.CommandTimeout = timeout;

					//apply transactions by adding the transaction parameters to the command obj
					if(selectParamsArrList!=null)
					{
						for(int i =0; i<selectParamsArrList.Count;i++)
						{
							da.SelectCommand.Parameters.Add(selectParamsArrList[i]);
						}
					}

					da.SelectCommand.UpdatedRowSource = this.UpdRowSource;
					//use column mappings for each data table
					if(this.SourceTable.Length > 0)
					{
						//must do this to fill table with contraint infop for pk's
						da.FillSchema(DataSetToUse, SchemaType.Mapped, this.SourceTable);		//this will do the column mapping for the constraint info of each column

						returnValue = da.Fill(DataSetToUse, this.SourceTable);					//fill with real data
					}
					else
					{
						//for each tablemap add it's mapping to the table instead of using the default source column names
						for(int i=0; i<this._tableMapArray.Count; i++)
						{
							da.TableMappings.Add(_tableMapArray[i]);
						}
						returnValue = da.Fill(DataSetToUse);
					}
				}				
			}
			catch(Exception ex)
			{
				throw ex;
			}
			finally
			{
				//stop impersonating if we have to
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}
			
			return returnValue;
			
		}
		protected virtual int GetData(ref SqlConnection conn, ref SqlTransaction sqlTransaction) 
		{
			int returnValue = 0;
			
			//if need to create dataset and add table
			if(DataSetToUse ==null)
			{
				DataSetToUse = new DataSet();
			}
			try
			{
				//if we need to impersonate IIS logged in user - use this code
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}
				SqlDataAdapter da = new SqlDataAdapter();
				// When the connection has a pending transaction, SqlCommand must be given it or
				// execution fails; passing it here makes the select see the transaction's
				// uncommitted work.
				da.SelectCommand = new SqlCommand( SelectString, conn, sqlTransaction);
				da.SelectCommand.CommandType = CmdType;
				//use 300 second timeout
				da.SelectCommand.CommandTimeout = _timeout;

				//apply transactions by adding the transaction parameters to the command obj
				if(selectParamsArrList!=null)
				{
					for(int i =0; i<selectParamsArrList.Count;i++)
					{
						da.SelectCommand.Parameters.Add(selectParamsArrList[i]);
					}
				}
				
				da.SelectCommand.UpdatedRowSource = this.UpdRowSource;
				//use column mappings for each data table
				if(this.SourceTable.Length > 0)
				{
					//must do this to fill table with contraint infop for pk's
					da.FillSchema(DataSetToUse, SchemaType.Mapped, this.SourceTable);		//this will do the column mapping for the constraint info of each column

					returnValue = da.Fill(DataSetToUse, this.SourceTable);					//fill with real data
				}
				else
				{
					//for each tablemap add it's mapping to the table instead of using the default source column names
					for(int i=0; i<this._tableMapArray.Count; i++)
					{
						da.TableMappings.Add(_tableMapArray[i]);
					}
					returnValue = da.Fill(DataSetToUse);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			finally
			{
				//stop impersonating if we have to
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}
			
			return returnValue;
			
		}
		protected virtual int GetData(ref SqlConnection conn) 
		{
			int returnValue = 0;
			
			//if need to create dataset and add table
			if(DataSetToUse ==null)
			{
				DataSetToUse = new DataSet();
			}
			try
			{
				//if we need to impersonate IIS logged in user - use this code
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}
				SqlDataAdapter da = new SqlDataAdapter();
				da.SelectCommand = new SqlCommand( SelectString, conn);
				da.SelectCommand.CommandType = CmdType;
				//use 300 second timeout
				da.SelectCommand.CommandTimeout = _timeout;

				//apply transactions by adding the transaction parameters to the command obj
				if(selectParamsArrList!=null)
				{
					for(int i =0; i<selectParamsArrList.Count;i++)
					{
						da.SelectCommand.Parameters.Add(selectParamsArrList[i]);
					}
				}
				
				da.SelectCommand.UpdatedRowSource = this.UpdRowSource;
				//use column mappings for each data table
				if(this.SourceTable.Length > 0)
				{
					//must do this to fill table with contraint infop for pk's
					da.FillSchema(DataSetToUse, SchemaType.Mapped, this.SourceTable);		//this will do the column mapping for the constraint info of each column

					returnValue = da.Fill(DataSetToUse, this.SourceTable);					//fill with real data
				}
				else
				{
					//for each tablemap add it's mapping to the table instead of using the default source column names
					for(int i=0; i<this._tableMapArray.Count; i++)
					{
						da.TableMappings.Add(_tableMapArray[i]);
					}
					returnValue = da.Fill(DataSetToUse);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			finally
			{
				//stop impersonating if we have to
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}
			
			return returnValue;
			
		}


		/// <summary>
		/// Fills the caller's DataSet; no FillSchema call is made, so the filled tables get no
		/// primary key from the database.
		/// </summary>
		protected virtual int GetData(DataSet ds) 
		{
			int returnValue = 0;
			
			try
			{
				//if we need to impersonate IIS logged in user - use this code
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StartImpersonate();
				}
				SqlDataAdapter da = new SqlDataAdapter();
				da.SelectCommand = new SqlCommand( SelectString, Conn);
				da.SelectCommand.CommandType = CmdType;
				//use 300 second timeout
				da.SelectCommand.CommandTimeout = _timeout;

				//apply transactions by adding the transaction parameters to the command obj
				if(selectParamsArrList!=null)
				{
					for(int i =0; i<selectParamsArrList.Count;i++)
					{
						da.SelectCommand.Parameters.Add(selectParamsArrList[i]);
					}
				}

				da.SelectCommand.UpdatedRowSource = this.UpdRowSource;
				
				//use column mappings for each data table
				if(this.SourceTable.Length > 0)
				{
					// Returns the number of rows added or refreshed in the DataSet, not the number
					// of tables.
					returnValue = da.Fill(ds, this.SourceTable);					//fill with real data
				}
				else
				{
					//for each tablemap add it's mapping to the table instead of using the default source column names
					for(int i=0; i<this._tableMapArray.Count; i++)
					{
						da.TableMappings.Add(_tableMapArray[i]);
					}
					returnValue = da.Fill(ds);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			finally
			{
				//stop impersonating if we have to
				if(LoginInfo.Impersonation)
				{
					LoginInfo.StopImpersonate();
				}
			}
			
			return returnValue;
			
		}

		//can override these 4 methods to set primary and foreignkeys
		protected virtual void SetPrimaryKeyConstraint(DataSet ds, string tableName, params string[] columnNames)
		{
			// GetUpperBound(0) is the last index, so three names give 2 and the array needs
			// upperBound+1 slots; an empty array gives -1 and a zero-length key array.
			int upperBound = columnNames.GetUpperBound(0);

			//array sized to hold one entry per column name
			DataColumn[] pkColumns = new DataColumn[upperBound+1];
			//this object stores the current column
			DataColumn tempColumn = new DataColumn();

			//loop through the columnNames array
			upperBound = 0;
			// upperBound is reused here as the write index, from 0 up to columnNames.Length-1,
			// keeping the key columns in the order they were named.
			foreach(string columnName in columnNames)
			{ 
				//get the column named by the value in the array
				tempColumn = ds.Tables[tableName].Columns[columnName];
				//put the column in the nth location in the array
				pkColumns[upperBound] =  tempColumn;
				upperBound++;
			}
			//set the primary key constraint to this table
			ds.Tables[tableName].Constraints.Add("PK_"+tableName, pkColumns, true);
		}

		/// <summary>
		/// The parent column must already be unique or keyed, so the parent table's primary key is
		/// set before this is called.
		/// </summary>
		protected virtual void SetForeignKeyConstraint(DataSet ds, string parentTableName, string childTableName, string parentColumn, string childColumn, string constraintName)
		{
			//fk constraint must be made in the order of primary table then the forign table

			//set the column from the parent table that will make up the constraint
			DataColumn parentTableColumn = ds.Tables[parentTableName].Columns[parentColumn];

			//create a foreignkeyconstraint based on the relationship from these two columns
			ForeignKeyConstraint csForeignKeyConstraint = new ForeignKeyConstraint("FK_"+constraintName, parentTableColumn, ds.Tables[childTableName].Columns[childColumn]);

			//specify the rule to take when a delete or update is applied to the parent table and its related columns in the child table
			csForeignKeyConstraint.DeleteRule = Rule.Cascade;
			// Cascade means deleting a parent row deletes its child rows, and changing the parent
			// key value rewrites the matching child column values.
			csForeignKeyConstraint.UpdateRule = Rule.Cascade;

			//specify the rule that is followed when Rejecting a change to a column
			csForeignKeyConstraint.AcceptRejectRule = System.Data.AcceptRejectRule.None;

			//add the foreign key constraint to the proper table
			ds.Tables[childTableName].Constraints.Add(csForeignKeyConstraint);
			
		}
		/// <summary>
		/// The true argument makes this the table's primary key, which also makes the column unique
		/// and non-null.
		/// </summary>
		protected virtual void SetPrimaryKeyConstraint(DataSet ds, string tableName, string columnName, bool isAutoIncrement)
		{

			//this object stores the current column
			DataColumn tempColumn = ds.Tables[tableName].Columns[columnName];
			//set the primary key constraint to this table
			ds.Tables[tableName].Constraints.Add("PK_"+tableName, tempColumn, true);
			// Seed and step keep their defaults of 1 unless the longer overload sets them.
			if(isAutoIncrement)
			{
				//make column autoincrement
				ds.Tables[tableName].Columns[columnName].AutoIncrement = true;
			}
		}
		/// <summary>
		/// Seed and step are applied after the key is made; with seed -1 and step -1 new rows get
		/// -1, -2, -3 and so stay apart from positive keys read from the database.
		/// </summary>
		protected virtual void SetPrimaryKeyConstraint(DataSet ds, string tableName, string columnName, bool isAutoIncrement, int autoIncrementSeed, int autoIncrementStep)
		{
			//call with just first two params as to remove duplicate code
			SetPrimaryKeyConstraint(ds, tableName, columnName, isAutoIncrement);

			//add extras
			//set seed value
			ds.Tables[tableName].Columns[columnName].AutoIncrementSeed = autoIncrementSeed;
			ds.Tables[tableName].Columns[columnName].AutoIncrementStep = autoIncrementStep;
		}

		/// <summary>
		/// The constraint is named "FK_"+childTableName, so a child table can take only one
		/// constraint through this overload; a second one with the same name is rejected by the
		/// constraint collection.
		/// </summary>
		protected virtual void SetForeignKeyConstraint(DataSet ds, string parentTableName, string childTableName, string parentColumn, string childColumn)
		{
			//fk constraint must be made in the order of primary table then the forign table

			//set the column from the parent table that will make up the constraint
			DataColumn parentTableColumn = ds.Tables[parentTableName].Columns[parentColumn];
			
			//create a foreignkeyconstraint based on the relationship from these two columns
			ForeignKeyConstraint csForeignKeyConstraint = new ForeignKeyConstraint("FK_"+childTableName, parentTableColumn, ds.Tables[childTableName].Columns[childColumn]);

			//specify the rule to take when a delete or update is applied to the parent table and its related columns in the child table
			csForeignKeyConstraint.DeleteRule = Rule.Cascade;
			csForeignKeyConstraint.UpdateRule = Rule.Cascade;

			//specify the rule that is followed when Rejecting a change to a column
			csForeignKeyConstraint.AcceptRejectRule = System.Data.AcceptRejectRule.None;

			//add the foreign key constraint to the proper table
			ds.Tables[childTableName].Constraints.Add(csForeignKeyConstraint);
			
		}

		//do not use these just incase inherited classes need to create their own
		//should only have  subtypes for crud not a main class for the crud methods to jump to
		public virtual DataSet GetByID(int id) 
		{
			// Placeholders return null; derived fetchers supply their own queries.
			return null;
		}
		public virtual DataSet GetListByID(int id) 
		{
			return null;
		}
		public virtual DataSet GetList() 
		{
			return null;
		}


	}
}

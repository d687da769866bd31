/*
 * Writes Resource table changes to the database and creates a resource for a newly added employee.
 * UpdateToSource passes a DataSet on only when it holds Resource rows. UpdateResourceToSource then
 * binds the insert, update and delete stored procedures to the row columns and saves through
 * SaveData. CreateResourceForNewEmployee reads the existing resource names, picks a free name from
 * the employee number and letter suffixes, inserts the resource and links it to the employee.
 * HandleSqlExceptions checks a caught exception against a constraint name before rethrowing it.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.Properties;

namespace OPUS.DataAccess.Scheduler
{
	public class ResourceModifier : OPUSModifier
	{
		public ResourceModifier()
		{
		}
    /// <summary>
    /// Returns 0 without touching the database when the DataSet is null, has no Resource table or
    /// that table is empty.
    /// </summary>
    public virtual int UpdateToSource(DataSet updatedDataSet)
    {
      int modifiedRows = 0;

      if (updatedDataSet != null && updatedDataSet.Tables.Contains("Resource") && updatedDataSet.Tables["Resource"].Rows.Count > 0)
        modifiedRows += this.UpdateResourceToSource(ref updatedDataSet);

      return modifiedRows;
    }

    /// <summary>
    /// Creates a resource for a new employee
    /// </summary>
    public int CreateResourceForNewEmployee(int employeeID, int employeeNo)
    {
      //get all resources. From these I get the names used.
      ResourceFetcher resourceFetcher = new ResourceFetcher();
      // Gives the fetcher the same login as this modifier.
      resourceFetcher.LoginInfo = LoginInfo;			
      DataSet resourceDataSet = resourceFetcher.GetResourceList(true);      

      // Inside a pass, foundName means the candidate name is free; for the while loop, true means
      // try another candidate.
      bool foundName = true;
      string addString = "";      
      string resourceName = "";
      int passNumber = 0;
      
      while(foundName)
      {
        passNumber++;
        foundName = true;
        // For employeeNo 42 the candidates are the resource name text followed by " 42", then " 42
        // A", " 42 B" and so on.
        resourceName = Resources.strResourceName + " " + employeeNo.ToString() + addString;

        for (int i = 0; i < resourceDataSet.Tables["Resource"].Rows.Count; i++)
        {
          // Exact, case-sensitive comparison against every existing name; the first match marks
          // the candidate as taken.
          if (resourceDataSet.Tables["Resource"].Rows[i]["ResourceName"].ToString() == resourceName)
          {
            foundName = false;
            break;
          }
        }

        if (foundName)
        {
          foundName = false;
          break;
        }
        else  //resourceName already taken, add a letter to the resourceName
        {
          foundName = true;

          // passNumber counts the passes, so pass 1 queues " A" for pass 2. On the 11th pass the default
          // branch ends the loop and keeps the " J" candidate, whether or not that name is free.
          switch (passNumber)
          {
            case 1:
              addString = " A";
              break;
            case 2:
              addString = " B";
              break;
            case 3:
              addString = " C";
              break;
            case 4:
              addString = " D";
              break;
            case 5:
              addString = " E";
              break;
            case 6:
              addString = " F";
              break;
            case 7:
              addString = " G";
              break;
            case 8:
              addString = " H";
              break;
            case 9:
              addString = " I";
              break;
            case 10:
              addString = " J";
              break;
            default:
              foundName = false;
              break;
          }
        }
      }

      // The resource description is copied from the employee's DisplayedName. SELECT @@Identity
      // returns the identity value generated by the insert, which becomes the new resource id.
      string sql = "INSERT INTO [Resource]([ResourceName],[Description])\n";
      sql += "Select '" + resourceName + " ' ,DisplayedName from Employee\n";
      sql += "WHERE ActorID = " + employeeID.ToString() + "\n";
      sql += "Select @@Identity\n";
      
      int newResouceID = Convert.ToInt32(this.ExecuteSQLScalar(sql));


      // Links the employee to the new resource by id.
      sql = "INSERT INTO lnkEmployeeResource(Employee_ID,Resource_ID) \n";
      sql += "Values( " + employeeID.ToString() + " ," + newResouceID.ToString() + ")  \n";

      // Returns the row count of the link insert only.
      return this.ExecuteNonQuery(sql, 30);
    }

		/// <summary>
		/// Each parameter is bound by source column name, so SaveData reads its values from the
		/// DataRow. Update and delete also pass the row's TS_Resource timestamp. The three
		/// UpdateRowSource arguments are OutputParameters, OutputParameters and None.
		/// </summary>
		protected internal int UpdateResourceToSource(ref DataSet updatedDataSet)
		{
      insertParams = new SqlParameter[3];
			insertParams[0] = new SqlParameter("@Room_ID", SqlDbType.Int, 4, "Room_ID");
			insertParams[1] = new SqlParameter("@ResourceName", SqlDbType.NVarChar, 50, "ResourceName");
			insertParams[2] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");

      updateParams = new SqlParameter[5];
      updateParams[0] = new SqlParameter("@ResourceID", SqlDbType.Int, 4, "ResourceID");
      updateParams[1] = new SqlParameter("@TS_Resource", SqlDbType.Timestamp, 8, "TS_Resource");
      updateParams[2] = new SqlParameter("@Room_ID", SqlDbType.Int, 4, "Room_ID");
      updateParams[3] = new SqlParameter("@ResourceName", SqlDbType.NVarChar, 50, "ResourceName");
      updateParams[4] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");     


      deleteParams = new SqlParameter[2];
      deleteParams[0] = new SqlParameter("@ResourceID", SqlDbType.Int, 4, "ResourceID");
      deleteParams[1] = new SqlParameter("@TS_Resource", SqlDbType.Timestamp, 8, "TS_Resource");


      InsertString = "InsertResource";
      UpdateString = "UpdateResource";
      DeleteString = "DeleteResource";      
      SourceTable = "Resource";

      CmdType = CommandType.StoredProcedure;

      return this.SaveData(updatedDataSet, UpdateRowSource.OutputParameters, UpdateRowSource.OutputParameters, UpdateRowSource.None);
    }

    /// <summary>
    /// Each check receives a constraint name and a message. If neither call throws, the original
    /// exception is rethrown.
    /// </summary>
    protected override void HandleSqlExceptions(Exception ex)
    {    
      this.CheckConstraintException(ex, "FK_lnkPlannerResource_Planner_ID", "A resource with this name at this office already exists.");

      this.CheckConstraintException(ex, "FK_lnkPlannerResource_Planner_ID", "Unable to remove the Resource. At least one Planner is relatated to this Resource.");

      throw ex;
    }
	}
}

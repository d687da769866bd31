/*
 * Saves PivotGridReport rows from a DataSet using plain SQL text commands. SavePivotReports fills
 * the inherited insert, update and delete parameter arrays and command strings, and sets
 * SourceTable and CmdType. It then passes the DataSet to SaveData and returns the same DataSet
 * object. Insert and update carry all twelve report columns, while delete needs only the report
 * GUID.
 */
#region Using directives

using System;
using System.Xml;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;

using OPUS.General;
using OPUS.DataAccess.General;
#endregion
namespace OPUS.DataAccess.Main
{
	#region PivotReportDataModifier

    public class PivotReportDataModifier : OPUSModifier
	{

        public PivotReportDataModifier()
        {
        }

        /// <summary>
        /// Saves the pivotgridreport
        /// </summary>
        /// <param name="dsToSave"></param>
        /// <returns></returns>
        public DataSet SavePivotReports(DataSet dsToSave)
        {
            // Setup update parameters
            updateParams = new SqlParameter[12];
            // Each parameter takes its value from the named column of the row being saved. The SQL
            // binds by parameter name, so the insert array can list the same parameters in a
            // different order.
            updateParams[0] = new SqlParameter("@PivotGridReportGUID", SqlDbType.UniqueIdentifier, 16, "PIVOTGridReportGUID");
            updateParams[1] = new SqlParameter("@ReportName", SqlDbType.VarChar, 50, "ReportName");
            updateParams[2] = new SqlParameter("@CreationDate", SqlDbType.DateTime, 8, "CreationDate");
            updateParams[3] = new SqlParameter("@ModifiedDate", SqlDbType.DateTime, 8, "ModifiedDate");
            updateParams[4] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            updateParams[5] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[6] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            updateParams[7] = new SqlParameter("@SystemReport", SqlDbType.Bit, 1, "SystemReport");
            updateParams[8] = new SqlParameter("@PivotGridReportSource_GUID", SqlDbType.UniqueIdentifier, 16, "PivotGridReportSource_GUID");
            updateParams[9] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            // Size -1 leaves the XML parameters unbounded, so report content and parameter XML of
            // any length are sent whole.
            updateParams[10] = new SqlParameter("@ReportContent", SqlDbType.Xml, -1, "ReportContent");
            updateParams[11] = new SqlParameter("@ParameterXML", SqlDbType.Xml, -1, "ParameterXML");

            // Setup insert parameters
            insertParams = new SqlParameter[12];
            insertParams[0] = new SqlParameter("@PivotGridReportGUID", SqlDbType.UniqueIdentifier, 16, "PIVOTGridReportGUID");
            insertParams[1] = new SqlParameter("@ReportName", SqlDbType.VarChar,50, "ReportName");
            insertParams[2] = new SqlParameter("@CreationDate", SqlDbType.DateTime, 8, "CreationDate");
            insertParams[3] = new SqlParameter("@ModifiedDate", SqlDbType.DateTime, 8, "ModifiedDate");
            insertParams[4] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[5] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            insertParams[6] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            insertParams[7] = new SqlParameter("@PivotGridReportSource_GUID", SqlDbType.UniqueIdentifier, 16, "PivotGridReportSource_GUID");
            insertParams[8] = new SqlParameter("@SystemReport", SqlDbType.Bit, 1, "SystemReport");
            insertParams[9] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            insertParams[10] = new SqlParameter("@ReportContent", SqlDbType.Xml, -1, "ReportContent");
            insertParams[11] = new SqlParameter("@ParameterXML", SqlDbType.Xml, -1, "ParameterXML");

            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@PivotGridReportGUID", SqlDbType.UniqueIdentifier, 16, "PivotGridReportGUID");

            InsertString = "INSERT INTO [dbo].[PivotGridReport] ([PivotGridReportGUID],[ReportName],[CreationDate],[ModifiedDate],[User_ID],[Business_ID],[Employee_ID],[PivotGridReportSource_GUID],[SystemReport],[Locked],[ReportContent],[ParameterXML]) ";
            InsertString += " VALUES (@PivotGridReportGUID,@ReportName,@CreationDate,@ModifiedDate,@User_ID,@Business_ID,@Employee_ID,@PivotGridReportSource_GUID,@SystemReport,@Locked,@ReportContent,@ParameterXML) ";
            // The trailing SELECT returns the row just stored, which a command set to
            // FirstReturnedRecord can copy back into the saved DataRow.
            InsertString += " SELECT * FROM  PivotGridReport WHERE PivotGridReportGUID = @PivotGridReportGUID ";

            // Every column except the GUID is overwritten from the row, CreationDate included, so
            // the row must carry the stored creation date to keep it unchanged.
            UpdateString = "UPDATE [dbo].[PivotGridReport] SET [ReportName] = @ReportName,[CreationDate] = @CreationDate,[ModifiedDate] = @ModifiedDate,[User_ID] = @User_ID,[Business_ID] = @Business_ID,[Employee_ID] = @Employee_ID,PivotGridReportSource_GUID = @PivotGridReportSource_GUID, [SystemReport] = @SystemReport,[Locked] = @Locked,[ReportContent] = @ReportContent, ParameterXML = @ParameterXML WHERE PIVOTGridReportGUID = @PIVOTGridReportGUID ";
                
            // Deletion matches on the GUID alone, which is why the delete array holds a single
            // parameter.
            DeleteString = "DELETE FROM [dbo].[PivotGridReport] WHERE PivotGridReportGUID = @PivotGridReportGUID ";
            SourceTable = "PivotGridReport";
            CmdType = CommandType.Text;

            // The DataSet is passed in and returned as the same object, so the caller sees any
            // values written back during the save.
            SaveData(dsToSave, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return dsToSave;
        }
	}
	#endregion
}

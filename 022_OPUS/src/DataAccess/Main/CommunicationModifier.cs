/*
 * Saves CommunicationTemplate and DentalRecordCommunicationItem rows from a DataSet and deletes
 * them by GUID, using fields inherited from OPUSModifier. Each save method binds SqlParameters to
 * DataRow columns by source column name, sets insert and update SQL with an empty DeleteString,
 * and calls SaveData, then returns the same DataSet. Every insert and update statement ends with a
 * SELECT of the saved row so the stored values can be copied back. Each delete method clears the
 * insert and update text, builds a delete for one GUID and calls the parameterless SaveData.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
using System;

namespace OPUS.DataAccess.Main
{
	public class CommunicationModifier : OPUSModifier
	{
		public CommunicationModifier() : base()
		{
		}

		/// <summary>
		/// The last SqlParameter argument names the DataRow column each value is read from, so
		/// renaming a column in the DataSet means renaming it here in both arrays. The update array
		/// has no CreationDate or User_ID.
		/// </summary>
		public DataSet UpdateCommunicationTemplateToSource(DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[] { 
				new SqlParameter("@CommunicationTemplateGUID", System.Data.SqlDbType.UniqueIdentifier, 0, "CommunicationTemplateGUID"),
					new SqlParameter("@TemplateName", System.Data.SqlDbType.NVarChar, 50, "TemplateName"),
					new SqlParameter("@CreationDate", System.Data.SqlDbType.DateTime, 8, "CreationDate"),
					new SqlParameter("@User_ID", System.Data.SqlDbType.Int, 4, "User_ID"),
					new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID"),
					new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID"),
					new SqlParameter("@TemplateFormat", System.Data.SqlDbType.NVarChar, 2, "TemplateFormat"),
                    new SqlParameter("@TemplateContentXML", System.Data.SqlDbType.Xml, 0, "TemplateContentXML"), 
					new SqlParameter("@TemplateType", System.Data.SqlDbType.NVarChar, 2, "TemplateType"),
					new SqlParameter("@TemplateNo", System.Data.SqlDbType.Int, 4, "TemplateNo"),
					new SqlParameter("@Active", System.Data.SqlDbType.NVarChar, 1, "Active")
											 };
			
			updateParams = new SqlParameter[] { 
				new SqlParameter("@CommunicationTemplateGUID", System.Data.SqlDbType.UniqueIdentifier, 0, "CommunicationTemplateGUID"),
					new SqlParameter("@TemplateName", System.Data.SqlDbType.NVarChar, 50, "TemplateName"),
					new SqlParameter("@TemplateFormat", System.Data.SqlDbType.NVarChar, 2, "TemplateFormat"),
                    new SqlParameter("@TemplateContentXML", System.Data.SqlDbType.Xml, 0, "TemplateContentXML"), 
					new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID"),
					new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID"),
					new SqlParameter("@TemplateType", System.Data.SqlDbType.NVarChar, 2, "TemplateType"),
					new SqlParameter("@TemplateNo", System.Data.SqlDbType.Int, 4, "TemplateNo"),
					new SqlParameter("@Active", System.Data.SqlDbType.NVarChar, 1, "Active")
                                             };
			


			// CreationDate is taken from the server's getDate() rather than from the row, and the
			// trailing SELECT returns the stored row, including that date and the
			// TS_CommunicationTemplate timestamp.
			this.InsertString = "	insert into CommunicationTemplate(CommunicationTemplateGUID,TemplateName, CreationDate, User_ID, Business_ID, Employee_ID, TemplateFormat, TemplateContentXML, TemplateType, TemplateNo, Active)\n";
			this.InsertString += "	values(@CommunicationTemplateGUID,@TemplateName, getDate(), @User_ID, @Business_ID, @Employee_ID, @TemplateFormat, @TemplateContentXML, @TemplateType, @TemplateNo, @Active)\n";
            this.InsertString += "	SELECT * FROM CommunicationTemplate WHERE CommunicationTemplateGUID = @CommunicationTemplateGUID\n";

            // CreationDate and User_ID are not in the SET list, so they keep their inserted
            // values. The row is matched on GUID alone with no timestamp check, so a save
            // overwrites changes made since the row was read.
            this.UpdateString = "	update CommunicationTemplate set TemplateName = @TemplateName, TemplateFormat = @TemplateFormat, TemplateContentXML = @TemplateContentXML, Business_ID = @Business_ID, Employee_ID = @Employee_ID, TemplateType = @TemplateType, TemplateNo = @TemplateNo, Active = @Active \n";
            this.UpdateString += "	where CommunicationTemplateGUID = @CommunicationTemplateGUID\n";
            this.UpdateString += "	SELECT * FROM CommunicationTemplate WHERE CommunicationTemplateGUID = @CommunicationTemplateGUID\n";
			
			this.DeleteString = "";
			this.SourceTable = "CommunicationTemplate";
			this.CmdType = CommandType.Text;
            // FirstReturnedRecord is the ADO.NET setting that copies the first row a command
            // returns into the DataRow being saved; the trailing SELECT in each statement supplies
            // that row.
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}

		public void DeleteCommunicationTemplate(Guid CommunicationTemplateGUID)
		{
			this.InsertString = "";
			this.UpdateString = "";
			// The GUID is embedded as quoted text; if no row has it, the statement deletes
			// nothing.
			this.DeleteString = "delete from CommunicationTemplate where CommunicationTemplateGUID = '" + CommunicationTemplateGUID + "'";
			this.SourceTable = "CommunicationTemplate";
			this.CmdType = CommandType.Text;
            this.SaveData();
		}

		#region DentalRecordCommunicationItem

		/// <summary>
		/// Inserts new items and updates existing ones, but an update changes only
		/// CommunicationContentXML, so the other columns are fixed once inserted. Neither statement
		/// writes CommunicationContent.
		/// </summary>
		public DataSet UpdateDentalRecordCommunicationItemToSource(DataSet updatedDataSet)
		{
			insertParams = new SqlParameter[] { 
				new SqlParameter("@DentalRecordCommunicationItemGUID", System.Data.SqlDbType.UniqueIdentifier, 0, "DentalRecordCommunicationItemGUID"),
					new SqlParameter("@DentalRecord_ID", System.Data.SqlDbType.Int, 4, "DentalRecord_ID"),
					new SqlParameter("@CommunicationTemplate_GUID", System.Data.SqlDbType.UniqueIdentifier, 0, "CommunicationTemplate_GUID"),
                    new SqlParameter("@CommunicationName", System.Data.SqlDbType.NVarChar, 10, "CommunicationName"),
                    new SqlParameter("@CommunicationType", System.Data.SqlDbType.NVarChar, 2, "CommunicationType"),
                    new SqlParameter("@CommunicationContentXML", System.Data.SqlDbType.Xml, 0, "CommunicationContentXML"), 
				 };
			
			// Carries the TS_DentalRecordCommunicationItem value the row was read with, for the
			// WHERE clause below.
			updateParams = new SqlParameter[] { 
				new SqlParameter("@DentalRecordCommunicationItemGUID", System.Data.SqlDbType.UniqueIdentifier, 0, "DentalRecordCommunicationItemGUID"),
					new SqlParameter("@TS_DentalRecordCommunicationItem", System.Data.SqlDbType.Timestamp, 8, "TS_DentalRecordCommunicationItem"),
                    new SqlParameter("@CommunicationContentXML", System.Data.SqlDbType.Xml, 0, "CommunicationContentXML"), 

				};
			
			this.InsertString = "insert into DentalRecordCommunicationItem(DentalRecordCommunicationItemGUID,DentalRecord_ID, CommunicationTemplate_GUID, CommunicationName, CommunicationType, CommunicationContentXML)\n";
			this.InsertString += " Values(@DentalRecordCommunicationItemGUID,@DentalRecord_ID, @CommunicationTemplate_GUID, @CommunicationName, @CommunicationType, @CommunicationContentXML)";
			this.InsertString +=" SELECT * FROM  DentalRecordCommunicationItem WHERE DentalRecordCommunicationItemGUID = @DentalRecordCommunicationItemGUID";
			this.UpdateString = "	update DentalRecordCommunicationItem set CommunicationContentXML = @CommunicationContentXML\n";
			// SQL Server changes a rowversion on every update, so if the item changed after it was
			// read the timestamp no longer matches and no row is updated; the trailing SELECT
			// still returns the item's current row.
			this.UpdateString += "	where DentalRecordCommunicationItemGUID = @DentalRecordCommunicationItemGUID AND TS_DentalRecordCommunicationItem = @TS_DentalRecordCommunicationItem\n";
            this.UpdateString += " SELECT * FROM  DentalRecordCommunicationItem WHERE DentalRecordCommunicationItemGUID = @DentalRecordCommunicationItemGUID";

			this.DeleteString = "" ;
			this.SourceTable = "DentalRecordCommunicationItem";
			this.CmdType = CommandType.Text;
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}

		public void DeleteDentalRecordCommunicationItem(Guid DentalRecordCommunicationItemGUID)
		{
			this.InsertString = "";
			this.UpdateString = "";
			// Only the delete statement is set, because the insert and update text was cleared
			// above.
			this.DeleteString = "delete from DentalRecordCommunicationItem where DentalRecordCommunicationItemGUID = '" + DentalRecordCommunicationItemGUID + "'";
			this.SourceTable = "DentalRecordCommunicationItem";
			this.CmdType = CommandType.Text;
            this.SaveData();
		}
		#endregion
	}
}

/*
 * Writes SignatureDevice rows through the inherited modifier. Each method sets one of the insert,
 * update and delete command texts with its parameter array, blanks the other two, names the source
 * table, and calls SaveData on the caller's DataSet, which it then returns. Each call therefore
 * supplies a command for only one kind of row change. Every parameter takes its value from the
 * DataRow column given as its last constructor argument, so the SignatureDevice table must contain
 * those columns.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;


namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main{
		public class SignatureDeviceModifier : global::OPUS.DataAccess.General.OPUSModifier
		{
			public SignatureDeviceModifier() : base () {}
			
			
			///<summary>SaveData Function for the table SignatureDevice</summary>
			public DataSet SaveNewSignatureDevice(DataSet dataSet)
			{
// SignatureDeviceID is not among the inserted values; the trailing SELECT reads it back through
// SCOPE_IDENTITY().
insertParams = new System.Data.SqlClient.SqlParameter[]{
new System.Data.SqlClient.SqlParameter("@Date", System.Data.SqlDbType.DateTime, 4, "Date"),
new System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.VarChar, 50, "Name"),
new System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 200, "Description"),
new System.Data.SqlClient.SqlParameter("@X", System.Data.SqlDbType.Int, 4, "X"),
new System.Data.SqlClient.SqlParameter("@Y", System.Data.SqlDbType.Int, 4, "Y"),
new System.Data.SqlClient.SqlParameter("@InkWidth", System.Data.SqlDbType.Decimal, 9, "InkWidth"),
new System.Data.SqlClient.SqlParameter("@InkColor", System.Data.SqlDbType.Int, 4, "InkColor"),
new System.Data.SqlClient.SqlParameter("@BackColor", System.Data.SqlDbType.Int, 4, "BackColor"),
new System.Data.SqlClient.SqlParameter("@Computer_ID", System.Data.SqlDbType.Int, 4, "Computer_ID")};

// The SELECT after the INSERT returns the new row, including its generated SignatureDeviceID, in
// the same batch. An adapter set to FirstReturnedRecord can then copy those values back into the
// DataRow.
InsertString = 
"INSERT INTO SignatureDevice (Date, Name, Description, X, Y, InkWidth, InkColor, BackColor, Computer_ID) VALUES (@Date, @Name, @Description, @X, @Y, @InkWidth, @InkColor, @BackColor, @Computer_ID); " +
"SELECT SignatureDeviceID, Date, Name, Description, X, Y, InkWidth, InkColor, BackColor, Computer_ID FROM SignatureDevice WHERE SignatureDeviceID = SCOPE_IDENTITY() ";
UpdateString = "";
updateParams = null;
DeleteString = "";
deleteParams = null;

// If the DataSet has no SignatureDevice table, the indexer yields null and ToString throws a
// NullReferenceException. Otherwise the table's name is used as the source table.
SourceTable = dataSet.Tables["SignatureDevice"].ToString();
CmdType = System.Data.CommandType.Text;

			SaveData(dataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return dataSet;
			}
			
			///<summary>SaveData Function for the table SignatureDevice</summary>
			public DataSet UpdateSignatureDevice(DataSet dataSet)
			{
insertParams = null;
InsertString = "";
// Date and Computer_ID are left out of both the parameters and the SET list, so they keep their
// inserted values. SignatureDeviceID is used only in the WHERE clause.
updateParams = new System.Data.SqlClient.SqlParameter[]{
new System.Data.SqlClient.SqlParameter("@SignatureDeviceID", System.Data.SqlDbType.Int, 4, "SignatureDeviceID"),
new System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.VarChar, 50, "Name"),
new System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 200, "Description"),
new System.Data.SqlClient.SqlParameter("@X", System.Data.SqlDbType.Int, 4, "X"),
new System.Data.SqlClient.SqlParameter("@Y", System.Data.SqlDbType.Int, 4, "Y"),
new System.Data.SqlClient.SqlParameter("@InkWidth", System.Data.SqlDbType.Decimal, 9, "InkWidth"),
new System.Data.SqlClient.SqlParameter("@InkColor", System.Data.SqlDbType.Int, 4, "InkColor"),
new System.Data.SqlClient.SqlParameter("@BackColor", System.Data.SqlDbType.Int, 4, "BackColor")};
// No SELECT follows this UPDATE, so FirstReturnedRecord has no returned record to copy back.
UpdateString = "UPDATE SignatureDevice SET Name = @Name, Description = @Description, X = @X, Y = @Y, InkWidth = @InkWidth, InkColor = @InkColor, BackColor = @BackColor WHERE SignatureDeviceID = @SignatureDeviceID ";
DeleteString = "";
deleteParams = null;

SourceTable = dataSet.Tables["SignatureDevice"].ToString();
CmdType = System.Data.CommandType.Text;

			SaveData(dataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return dataSet;
			}
			
			///<summary>SaveData Function for the table SignatureDevice</summary>
			public DataSet DeleteSignatureDevice(DataSet dataSet)
			{
insertParams = null;
InsertString = "";
updateParams = null;
UpdateString = "";
// Only the key is needed; the delete removes the single row with that SignatureDeviceID.
deleteParams = new System.Data.SqlClient.SqlParameter[]{
new System.Data.SqlClient.SqlParameter("@SignatureDeviceID", System.Data.SqlDbType.Int, 4, "SignatureDeviceID")};
DeleteString = "DELETE FROM SignatureDevice WHERE SignatureDeviceID = @SignatureDeviceID ";

SourceTable = dataSet.Tables["SignatureDevice"].ToString();
CmdType = System.Data.CommandType.Text;

			// All three methods pass the same UpdateRowSource arguments to SaveData.
			SaveData(dataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return dataSet;
			}
			}
}

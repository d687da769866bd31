/*
 * Sends the added, changed and deleted rows of a DataSet's "Address" table to the database through
 * stored procedures. Each public method fills the inherited parameter arrays, procedure names,
 * SourceTable and CmdType on this instance and then calls SaveData with the caller's DataSet.
 * UpdateAddressToSource sets up the insert and update procedures, and DeleteAddressToSource sets
 * up only the delete procedure. Both return the same DataSet object they were given.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
  public class AddressModifier : OPUSModifier
  {
    public AddressModifier() : base()
    {
    }
    public virtual DataSet UpdateAddressToSource(DataSet updatedDataSet)
    {
      // The insert set holds 11 parameters and the update set 12. The update set adds @TS_Address
      // and takes @AddressID as an input from the row instead of as the procedure's return value.
      this.insertParams = new SqlParameter[11];
      this.updateParams = new SqlParameter[12];
      // ReturnValue direction with an empty source column means the procedure's return value lands
      // in this parameter, but this parameter binds it to no DataRow column.
      this.insertParams[0] = new SqlParameter("@AddressID", SqlDbType.Int, 4, ParameterDirection.ReturnValue, false, ((System.Byte)(10)), ((System.Byte)(0)), "", DataRowVersion.Current, "");
      // The parameter name differs from the column: @MainActor_ID reads the row's Actor_ID column.
      this.insertParams[1] = new SqlParameter("@MainActor_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Actor_ID", DataRowVersion.Current, "");
      this.insertParams[2] = new SqlParameter("@Country_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Country_ID", DataRowVersion.Current, "");
      this.insertParams[3] = new SqlParameter("@Priority", SqlDbType.TinyInt, 2, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Priority", DataRowVersion.Current, "");
      this.insertParams[4] = new SqlParameter("@Name", SqlDbType.VarChar, 20, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Name", DataRowVersion.Current, "");
      this.insertParams[5] = new SqlParameter("@Address1", SqlDbType.VarChar, 50, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Address1", DataRowVersion.Current, "");
      this.insertParams[6] = new SqlParameter("@Address2", SqlDbType.VarChar, 50, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Address2", DataRowVersion.Current, "");
      this.insertParams[7] = new SqlParameter("@City", SqlDbType.VarChar, 50, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "City", DataRowVersion.Current, "");
      this.insertParams[8] = new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "PostalCode", DataRowVersion.Current, "");
      this.insertParams[9] = new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MunicipalityCode", DataRowVersion.Current, "");
      this.insertParams[10] = new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "AddressDiffer", DataRowVersion.Current, "");
      this.updateParams[0] = new SqlParameter("@AddressID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "AddressID", DataRowVersion.Current, "");
      // The short constructor reads the Current version of TS_Address, and 8 bytes is the size of
      // a SQL Server rowversion value.
      this.updateParams[1] = new SqlParameter("@TS_Address", SqlDbType.VarBinary, 8, "TS_Address");
      this.updateParams[2] = new SqlParameter("@MainActor_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Actor_ID", DataRowVersion.Current, "");
      this.updateParams[3] = new SqlParameter("@Country_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Country_ID", DataRowVersion.Current, "");
      // Parameters 4 to 10 use the short constructor, which defaults to Input direction and the
      // Current row version, the same as the long form used elsewhere.
      this.updateParams[4] = new SqlParameter("@Priority", SqlDbType.TinyInt, 2, "Priority");
      this.updateParams[5] = new SqlParameter("@Name", SqlDbType.VarChar, 20, "Name");
      this.updateParams[6] = new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1");
      this.updateParams[7] = new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2");
      this.updateParams[8] = new SqlParameter("@City", SqlDbType.VarChar, 50, "City");
      this.updateParams[9] = new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode");
      this.updateParams[10] = new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode");
      this.updateParams[11] = new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "AddressDiffer", DataRowVersion.Current, "");
      // Tells which stored procedure to use in the process
      this.InsertString = "InsertAddress";
      // Tells which stored procedure to use in the process
      this.UpdateString = "UpdateAddress";
      // Tells which stored procedure to use in the process
      this.DeleteString = "";
      // Table in dataset to send data from
      this.SourceTable = "Address";
      // Tells how to access record
      this.CmdType = CommandType.StoredProcedure;
      // The three UpdateRowSource arguments are FirstReturnedRecord, FirstReturnedRecord and None.
      // When FirstReturnedRecord is applied to a command, ADO.NET copies the first row that
      // command returns back into the DataRow, which is how values the procedure generates can
      // reach the DataSet.
      this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
      return updatedDataSet;
    }

    public virtual DataSet DeleteAddressToSource(DataSet updatedDataSet)
    {
      // Delete needs only the key and TS_Address.
      this.deleteParams = new SqlParameter[2];
      this.deleteParams[0] = new SqlParameter("@AddressID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "AddressID", DataRowVersion.Current, "");
      this.deleteParams[1] = new SqlParameter("@TS_Address", SqlDbType.VarBinary, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_Address", DataRowVersion.Current, "");
      // Tells which stored procedure to use in the process
      this.InsertString = "";
      // Tells which stored procedure to use in the process
      this.UpdateString = "";
      // Tells which stored procedure to use in the process
      this.DeleteString = "DeleteAddress";
      // Table in dataset to send data from
      this.SourceTable = "Address";
      // Tells how to access record
      this.CmdType = CommandType.StoredProcedure;
      // Same arguments as the update call, but here only DeleteString names a procedure.
      this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
      return updatedDataSet;
    }
  }
}

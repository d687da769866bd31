/*
 * Writes changed Room rows back to the database through stored procedures. UpdateRoomToSource
 * configures insert, update and delete commands for the whole change set. DeleteRoomToSource
 * blanks the insert and update command names and configures deletion only. Both set the inherited
 * command fields before calling SaveData, then hand back the same DataSet they were given. Errors
 * from two known constraints are mapped to readable messages.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class RoomModifier : General.OPUSModifier
    {
        public RoomModifier() : base()
        {
               
        }

        public virtual DataSet DeleteRoomToSource(DataSet updatedDataSet)
        {
            InsertString = "";
            UpdateString = "";

            // Each parameter binds to the DataRow column named by its last argument, so the
            // DataSet must have RoomID and TS_Room columns. TS_Room is an 8-byte SQL timestamp
            // sent along with the ID.
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@RoomID", SqlDbType.Int, 4, "RoomID");
            deleteParams[1] = new SqlParameter("@TS_Room", SqlDbType.Timestamp, 8, "TS_Room");

            DeleteString = "DeleteRoom";
            
            SourceTable = "Room";
            CmdType = CommandType.StoredProcedure;

            // In ADO.NET, FirstReturnedRecord copies the first row a command returns back into its
            // DataRow, while None writes nothing back.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
            return updatedDataSet;
        }

        public virtual DataSet UpdateRoomToSource(DataSet updatedDataSet)
        {

            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@Office_ID", SqlDbType.Int, 4, "Office_ID");
            // These parameter sizes limit RoomName to 20 characters and Description to 300.
            insertParams[1] = new SqlParameter("@RoomName", SqlDbType.NVarChar, 20, "RoomName");
            insertParams[2] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");

            InsertString = "InsertRoom";

            updateParams = new SqlParameter[5];
            updateParams[0] = new SqlParameter("@RoomID", SqlDbType.Int, 4, "RoomID");
            updateParams[1] = new SqlParameter("@TS_Room", SqlDbType.Timestamp, 8, "TS_Room");
            updateParams[2] = new SqlParameter("@Office_ID", SqlDbType.Int, 4, "Office_ID");
            updateParams[3] = new SqlParameter("@RoomName", SqlDbType.NVarChar, 20, "RoomName");
            updateParams[4] = new SqlParameter("@Description", SqlDbType.NVarChar, 300, "Description");
                        
            UpdateString = "UpdateRoom";

            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@RoomID", SqlDbType.Int, 4, "RoomID");
            deleteParams[1] = new SqlParameter("@TS_Room", SqlDbType.Timestamp, 8, "TS_Room");

            DeleteString = "DeleteRoom";

            SourceTable = "Room";
            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        protected override void HandleSqlExceptions(Exception ex)
        {
            // The first check covers a duplicate room name within one office, the second a room
            // still referenced by computers. After both checks the exception is rethrown.
            CheckConstraintException(ex, "IX_Room_Office_ID_RoomName", "A room with this name already exists at this office.");
            CheckConstraintException(ex, "FK_Computer_Room_ID", "The Room can not be removed. Remove all Computers corresponding to this ExternalUser first.");

            //in allen anderen Fällen
            throw ex;
        }
    }
}

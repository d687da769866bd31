/*
 * Reads rooms through two stored procedures, either one room by its ID or the full list. Results
 * go into a DataSet named RoomDataSet, with the first result table renamed Room. Each public
 * method fills the inherited command fields, calls GetData, then declares RoomID the primary key
 * of Room.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class RoomFetcher : General.OPUSFetcher
    {
        public RoomFetcher()
            : base()
        {
        }
        /// <summary>
        /// Builds a new parameter list on each call, so a room ID from an earlier lookup never
        /// carries over.
        /// </summary>
        protected virtual void SetSelectParams(int roomID)
        {
            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@RoomID", roomID));
        }

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();
            // Mappings in ist Ergebnismenge
            tableMapArray.Add(new DataTableMapping("Table", "Room"));
        }

        public virtual DataSet GetRoomByID(int roomID)
        {
            DataSetToUse = new DataSet("RoomDataSet");
            SelectString = "SelectRoomByID";
            SetSelectParams(roomID);
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();
            // Runs after GetData because the new DataSet only holds a Room table once the query
            // has filled it.
            SetPrimaryKeyConstraint(DataSetToUse, "Room", "RoomID");

            return DataSetToUse;
        }

        public virtual DataSet GetRoomList()
        {
            DataSetToUse = new DataSet("RoomDataSet");
            SelectString = "SelectRoomList";
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();
            SetPrimaryKeyConstraint(DataSetToUse, "Room", "RoomID");

            return DataSetToUse;
        }
    }
}

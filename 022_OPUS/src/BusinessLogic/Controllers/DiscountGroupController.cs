/*
 * Stores discount groups and the assignment of patient actors to them, using inline SQL through
 * DatabaseFactory. Groups live in DiscountGroup, and lnkDiscountGroupPatientActor links an actor
 * to a group. ConnectPatientToDiscountGroup moves an existing link before it inserts a new one, so
 * links written through it stay at one per actor. Reads map each row's ID, Name and Discount to a
 * DiscountGroup through FromDataRowToObject.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    public class DiscountGroupController
    {
        public int InserDiscountGroup(DiscountGroup item)
        {
            string strInsert = @"INSERT INTO DiscountGroup (Name, Discount) VALUES (@Name, @Discount) SELECT @@IDENTITY";

            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("Name", item.Name));
            arguments.Add(new SqlParameter("Discount", item.Discount));

            return DatabaseFactory.ExecuteScalar(strInsert, null, arguments);
        }

        public void UpdateDiscountGroup(DiscountGroup item)
        {
            string strUpdate = @"UPDATE DiscountGroup SET Name=@Name, Discount=@Discount WHERE ID=@ID";

            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("ID", item.ID));
            arguments.Add(new SqlParameter("Name", item.Name));
            arguments.Add(new SqlParameter("Discount", item.Discount));

            DatabaseFactory.ExecuteNonQueryNoTrans(strUpdate, arguments);
        }

        public void ConnectPatientToDiscountGroup(int discountGroupID, int actorID)
        { 
            var sqlCmd = new StringBuilder();

            sqlCmd.Append("UPDATE lnkDiscountGroupPatientActor \n");
            sqlCmd.Append("SET    DiscountGroup_ID = @DiscountGroup_ID \n");
            sqlCmd.Append("WHERE  Actor_ID = @Actor_ID\n");
            // @@ROWCOUNT of 0 means the UPDATE found no link for this actor, so one is inserted.
            // Otherwise the existing link is simply moved to the new group.
            sqlCmd.Append("IF @@ROWCOUNT = 0 \n");
            sqlCmd.Append("  INSERT INTO lnkDiscountGroupPatientActor \n");
            sqlCmd.Append("              (DiscountGroup_ID, \n");
            sqlCmd.Append("               Actor_ID) \n");
            sqlCmd.Append("  VALUES      (@DiscountGroup_ID, \n");
            sqlCmd.Append("               @Actor_ID) ");
            
            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("DiscountGroup_ID", discountGroupID));
            arguments.Add(new SqlParameter("Actor_ID", actorID));

            DatabaseFactory.ExecuteNonQueryNoTrans(sqlCmd.ToString(), arguments);
        }

        public void DeleteConnectionBetweenDiscountGroupAndPatient(int actorID)
        {
            var strDelete = @"DELETE FROM lnkDiscountGroupPatientActor WHERE Actor_ID = @Actor_ID";

            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("Actor_ID", actorID));

            DatabaseFactory.ExecuteNonQueryNoTrans(strDelete, arguments);
        }

        public void DeleteDiscountGroup(int discountGroupID)
        {
            // Link rows are deleted before the group so none is left pointing at the removed ID.
            // Both statements run in one call.
            var strDelete = @"
DELETE FROM lnkDiscountGroupPatientActor WHERE [DiscountGroup_ID] = @DiscountGroupID;
DELETE FROM DiscountGroup WHERE ID = @DiscountGroupID; ";

            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("DiscountGroupID", discountGroupID));

            DatabaseFactory.ExecuteNonQueryNoTrans(strDelete, arguments);
        }

        public DiscountGroup GetDiscountGroupByPatientID(int actorID)
        {
            var sqlCmd = new StringBuilder();

            sqlCmd.Append("SELECT * \n");
            sqlCmd.Append("FROM   DiscountGroup \n");
            sqlCmd.Append("       INNER JOIN lnkDiscountGroupPatientActor \n");
            sqlCmd.Append("         ON DiscountGroup.ID = lnkDiscountGroupPatientActor.DiscountGroup_ID \n");
            sqlCmd.Append("       INNER JOIN PatientActor \n");
            sqlCmd.Append("         ON lnkDiscountGroupPatientActor.Actor_ID = PatientActor.ActorID \n");
            sqlCmd.Append("WHERE  PatientActor.ActorID = @ActorID ");

            var arguments = new List<SqlParameter>();
            arguments.Add(new SqlParameter("ActorID", actorID));

            var ds = DatabaseFactory.ExecuteDataSet(sqlCmd.ToString(), null, arguments, null, 30, CommandType.Text);

            // Returns null both when the actor has no group and when more than one link row
            // matches.
            if (ds.Tables[0].Rows.Count == 1)
                return FromDataRowToObject(ds.Tables[0].Rows[0]);
            else
                return null;
        }

        public List<DiscountGroup> GetDiscountGroups()
        {
            var ds = DatabaseFactory.ExecuteDataSet("SELECT * FROM DiscountGroup Order By Name", null, null, null, 30,
                                CommandType.Text);

            return FromDataSetToObject(ds);
        }
        
        private List<DiscountGroup> FromDataSetToObject(DataSet ds)
        {
            var list = new List<DiscountGroup>();
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                var obj = FromDataRowToObject(row);
                list.Add(obj);
            }
            return list;
        }

        /// <summary>
        /// Values are parsed from their string form, so a NULL ID or Discount becomes an empty
        /// string and makes int.Parse throw.
        /// </summary>
        private DiscountGroup FromDataRowToObject(DataRow row)
        {
            return new DiscountGroup()
            {
                Discount = int.Parse(row["Discount"].ToString()),
                ID = int.Parse(row["ID"].ToString()),
                Name = row["Name"].ToString(),
            };
        }
    }
}

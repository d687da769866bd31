/*
 * Reads and writes main actor records and their address rows in SQL Server by passing
 * parameterised text commands to DatabaseFactory. Reads join MainActor to Address and rename the
 * first result table to "MainActor". Creation uses the conn and transaction fields.
 * CreateMainActorSection opens a connection and transaction, CreateMainActor inserts the actor and
 * its address on that transaction, and the section link is inserted before the commit.
 * UpdateMainActor runs its two statements through ExecuteNonQueryNoTrans and never passes the
 * transaction field.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using static OPUS.BusinessLogic.Facade;

namespace OPUS.BusinessLogic.Controllers
{
    public class MainActorController
    {
        /// <summary>
        /// Set only by CreateMainActorSection, and holds the connection its transaction was started
        /// on.
        /// </summary>
        private SqlConnection conn;
        /// <summary>
        /// CreateMainActor passes this transaction to both of its inserts. It holds whatever the
        /// last CreateMainActorSection call began, and is null before any such call.
        /// </summary>
        private SqlTransaction transaction; 
      
        /// <summary>
        /// The inner join gives one row per Address row of the actor. An actor with two addresses
        /// yields two rows, and an actor with no address yields an empty table.
        /// </summary>
        public DataSet GetMainActorByID(int actorID)
        {
            string sqlCmd = "SELECT MainActor.ActorID, MainActor.TS_MainActor, MainActor.ClassicID, MainActor.ActorType, MainActor.RegDate, MainActor.RevDate, MainActor.Active, MainActor.Notes, " +
                "MainActor.CreationType, MainActor.Country, MainActor.HaveNBActor, MainActor.Email, MainActor.OrgNo, MainActor.CompanyName, MainActor.Title, " +
                "MainActor.FirstName, MainActor.LastName, MainActor.Initials, MainActor.BirthDate, MainActor.PersonalNo, MainActor.Sex, MainActor.Profession, MainActor.Picture, " +
                "MainActor.AccountType, MainActor.AccountNumber, MainActor.Specialist, MainActor.Home, MainActor.[Work], MainActor.Mobile, MainActor.Fax, " +
                "MainActor.EmailExtranet, MainActor.DisplayedName, MainActor.DisplayedPersonalNo, Address.AddressID, Address.TS_Address,  " +
                "Address.Actor_ID, Address.Country_ID, Address.Priority, Address.Name, Address.Address1, Address.Address2, Address.City, Address.PostalCode,  " +
                "Address.MunicipalityCode, Address.AddressDiffer " +
                "FROM         MainActor INNER JOIN " +
                "Address ON MainActor.ActorID = Address.Actor_ID " +
                "WHERE		ActorID = @ActorID";

            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("ActorID", actorID) };

            // No transaction is passed, so this read runs on its own.
            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd, null, sqlParameterList, null, 30, CommandType.Text);
            // Renaming the first table lets callers reach it by the name "MainActor" rather than
            // by index.
            ds.Tables[0].TableName = "MainActor";
            return ds;
        }

        public DataSet GetSioActorInfo()
        {
            // Selects at most one row: among actors with ActorType -32000, the one whose
            // DisplayedName sorts first. The table is empty when there is no such actor.
            DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 OrgNo, DisplayedName FROM MainActor WHERE ActorType = -32000 ORDER BY DisplayedName ", null, null, null, 30, CommandType.Text);
            ds.Tables[0].TableName = "MainActor";
            return ds;
        }
        /// <summary>
        /// Creates an actor, its address and a SectionActor row linking it to parentID, all on one
        /// transaction, and returns the new ActorID.
        /// </summary>
        public int CreateMainActorSection(DataRow row, int parentID)
        {
            this.conn = Connection.CreateConnection();
            // The transaction is kept in the field rather than a local because CreateMainActor
            // reads this.transaction. Starting it before that call is what puts the actor and
            // address inserts inside it.
            this.transaction = this.conn.BeginTransaction();

            int createdID = CreateMainActor(row);

            string sqlCmd = "INSERT INTO SectionActor (ActorID, Home_ID) VALUES (@ActorID, @Home_ID)";
            List<SqlParameter> sqlParameterList = new List<SqlParameter>();
            // Home_ID receives parentID, so the new actor's SectionActor row points at the given
            // parent.
            sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("ActorID", createdID),
                new SqlParameter("Home_ID", parentID)
            };
            DatabaseFactory.ExecuteNonQuery(sqlCmd, this.transaction, sqlParameterList, 30);

            // Commit runs only after all three inserts have returned, so they are committed
            // together.
            this.transaction.Commit();  
          
            return createdID;
        }

        /// <summary>
        /// Inserts the MainActor row from dr, then its first address, and returns the new ActorID.
        /// dr must have every column read below, because a missing column makes the DataRow indexer
        /// throw. Both inserts run on this.transaction as it stands at call time.
        /// </summary>
        public int CreateMainActor(DataRow dr)
        {
            // The trailing select scope_identity() returns the identity this insert created, which
            // ExecuteScalar hands back as createdID.
            string sqlCmd = "INSERT INTO MainActor" +
                "(ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, " +
                "BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile,EmailExtranet)" +
                "VALUES " +
                "(@ActorType, @Country, @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, " +
                "@BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile,@EmailExtranet);" +
                "select scope_identity()";
            // Country is always sent as NULL and CreationType as 1, whatever dr holds. Parameters
            // are matched by name, so their order in this list does not matter.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {                
                new SqlParameter("ActorType", dr["ActorType"]), 
                new SqlParameter("Country", DBNull.Value), 
                new SqlParameter("RegDate", dr["RegDate"]), 
                new SqlParameter("RevDate", dr["RevDate"]),
                new SqlParameter("Active", dr["Active"]),
                new SqlParameter("Notes", dr["Notes"]), 
                new SqlParameter("CreationType", 1), 
                new SqlParameter("HaveNBActor", dr["HaveNBActor"]), 
                new SqlParameter("Email", dr["Email"]), 
                new SqlParameter("Title", dr["Title"]), 
                new SqlParameter("FirstName", dr["FirstName"]), 
                new SqlParameter("LastName", dr["LastName"]), 
                new SqlParameter("Initials", dr["Initials"]),
                new SqlParameter("PersonalNo", dr["PersonalNo"]), 
                new SqlParameter("Sex", dr["Sex"]),
                new SqlParameter("Profession", dr["Profession"]), 
                new SqlParameter("CompanyName", dr["CompanyName"]), 
                new SqlParameter("OrgNo", dr["OrgNo"]),
                new SqlParameter("AccountNumber", dr["AccountNumber"]), 
                new SqlParameter("Home", dr["Home"]),
                new SqlParameter("Work", dr["Work"]), 
                new SqlParameter("Fax", dr["Fax"]), 
                new SqlParameter("Mobile", dr["Mobile"]), 
                new SqlParameter("EmailExtranet", dr["EmailExtranet"])
            };
            // BirthDate and AccountType are added after the list. A null in dr reaches the
            // database as SQL NULL.
            if (!dr.IsNull("BirthDate"))
            {
                sqlParameterList.Add(new SqlParameter("BirthDate", dr["BirthDate"]));
            }
            else
            {
                sqlParameterList.Add(new SqlParameter("BirthDate", DBNull.Value));
            }

            if (!dr.IsNull("AccountType"))
            {
                sqlParameterList.Add(new SqlParameter("AccountType", dr["AccountType"]));
            }
            else
            {
                sqlParameterList.Add(new SqlParameter("AccountType", DBNull.Value));
            }
           
            // createdID comes from scope_identity(), so the address below is linked to exactly
            // this actor.
            int createdID = DatabaseFactory.ExecuteScalar(sqlCmd, this.transaction, sqlParameterList);

            // The address gets Priority 1 and a fixed Name. Only the address fields and the new
            // ActorID come from dr.
            sqlCmd = "INSERT INTO Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID)" +
                "VALUES(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID)";

            sqlParameterList = new List<SqlParameter>() {                
                new SqlParameter("Address1", dr["Address1"]),
                new SqlParameter("Address2", dr["Address2"]),
                new SqlParameter("PostalCode", dr["PostalCode"]),
                new SqlParameter("City", dr["City"]),
                new SqlParameter("MunicipalityCode", dr["MunicipalityCode"]),
                new SqlParameter("AddressDiffer", dr["AddressDiffer"]), 
                new SqlParameter("ActorID", createdID)
            };           

            // This insert shares this.transaction with the actor insert, so under
            // CreateMainActorSection both rows are committed by the same Commit call.
            DatabaseFactory.ExecuteNonQuery(sqlCmd, this.transaction, sqlParameterList, 30);            

            return createdID;
        }

        /// <summary>
        /// Overwrites the actor row and every Address row whose Actor_ID equals dr["ActorID"],
        /// using the same column set as CreateMainActor.
        /// </summary>
        public void UpdateMainActor(DataRow dr)
        {

            string sqlCmd = "UPDATE MainActor SET " +
           "ActorType=@ActorType, Country=@Country, RegDate=@RegDate, RevDate=@RevDate, Active=@Active, Notes=@Notes, CreationType=@CreationType, " +
           "HaveNBActor=@HaveNBActor, Email=@Email, Title=@Title, FirstName=@FirstName, LastName=@LastName, Initials=@Initials, " +
           "BirthDate=@BirthDate, PersonalNo=@PersonalNo, Sex=@Sex, Profession=@Profession, CompanyName=@CompanyName, OrgNo=@OrgNo, " +
           "AccountNumber=@AccountNumber, AccountType=@AccountType, Home=@Home, Work=@Work, Fax=@Fax, Mobile=@Mobile, EmailExtranet=@EmailExtranet " +
           "WHERE ActorID=@ActorID";

            // As on insert, every update resets Country to NULL and CreationType to 1. RegDate is
            // taken from dr, so dr must carry the stored value to keep it unchanged.
            List<SqlParameter> sqlParameterList = new List<SqlParameter>() {
                new SqlParameter("ActorID", dr["ActorID"]), 
                new SqlParameter("ActorType", dr["ActorType"]), 
                new SqlParameter("Country", DBNull.Value), 
                new SqlParameter("RegDate", dr["RegDate"]), 
                new SqlParameter("RevDate", dr["RevDate"]),
                new SqlParameter("Active", dr["Active"]),
                new SqlParameter("Notes", dr["Notes"]), 
                new SqlParameter("CreationType", 1), 
                new SqlParameter("HaveNBActor", dr["HaveNBActor"]), 
                new SqlParameter("Email", dr["Email"]), 
                new SqlParameter("Title", dr["Title"]), 
                new SqlParameter("FirstName", dr["FirstName"]), 
                new SqlParameter("LastName", dr["LastName"]), 
                new SqlParameter("Initials", dr["Initials"]),
                new SqlParameter("PersonalNo", dr["PersonalNo"]), 
                new SqlParameter("Sex", dr["Sex"]),
                new SqlParameter("Profession", dr["Profession"]), 
                new SqlParameter("CompanyName", dr["CompanyName"]), 
                new SqlParameter("OrgNo", dr["OrgNo"]),
                new SqlParameter("AccountNumber", dr["AccountNumber"]), 
                new SqlParameter("Home", dr["Home"]),
                new SqlParameter("Work", dr["Work"]), 
                new SqlParameter("Fax", dr["Fax"]), 
                new SqlParameter("Mobile", dr["Mobile"]),
                new SqlParameter("EmailExtranet", dr["EmailExtranet"])
            };
            if (!dr.IsNull("BirthDate"))
            {
                sqlParameterList.Add(new SqlParameter("BirthDate", dr["BirthDate"]));
            }
            else
            {
                sqlParameterList.Add(new SqlParameter("BirthDate", DBNull.Value));
            }

            if (!dr.IsNull("AccountType"))
            {
                sqlParameterList.Add(new SqlParameter("AccountType", dr["AccountType"]));
            }
            else
            {
                sqlParameterList.Add(new SqlParameter("AccountType", DBNull.Value));
            }
            
            // The actor update is issued before the address update, and the two are separate
            // calls.
            DatabaseFactory.ExecuteNonQueryNoTrans(sqlCmd, sqlParameterList);

            // All addresses of the actor get the same values. Priority and Name are left as they
            // are.
            sqlCmd = "UPDATE Address SET " +
           "Address1=@Address1, Address2=@Address2, PostalCode=@PostalCode, " +
           "City=@City, MunicipalityCode=@MunicipalityCode, AddressDiffer=@AddressDiffer " +
           "WHERE Actor_ID=@Actor_ID";

            sqlParameterList = new List<SqlParameter>() {                
                new SqlParameter("Address1", dr["Address1"]),
                new SqlParameter("Address2", dr["Address2"]),
                new SqlParameter("PostalCode", dr["PostalCode"]),
                new SqlParameter("City", dr["City"]),
                new SqlParameter("MunicipalityCode", dr["MunicipalityCode"]),
                new SqlParameter("AddressDiffer", dr["AddressDiffer"]), 
                new SqlParameter("Actor_ID", dr["ActorID"])
            };
            DatabaseFactory.ExecuteNonQueryNoTrans(sqlCmd, sqlParameterList);
        }
       
    }
}

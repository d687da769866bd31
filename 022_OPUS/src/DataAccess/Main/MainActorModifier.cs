/*
 * Writes actor-related rows (passwords, name history, gender, images, group links, groups, grade
 * and a patient link table) from caller-supplied DataSets to SQL Server. Most methods set the
 * inherited command state (InsertString, UpdateString, DeleteString, the
 * insertParams/updateParams/deleteParams arrays, SourceTable and CmdType) and then call SaveData
 * with the DataSet. These fields live on the instance and persist between calls, and a method
 * leaves any field it does not assign at the value the previous call left. UpdateLastName and
 * GiveCustomernoToPatientsWith0 build and run their own SqlCommand on Conn instead of going
 * through SaveData.
 */
namespace OPUS.DataAccess.Main
{
    using System;
    using DataAccess.General;
    using System.Data;
    using System.Data.SqlClient;
    using System.Text;

    /// <summary>Modifier för MainActor-objektet</summary>
    public class MainActorModifier : OPUSModifier
    {
        #region Constructor
        /// <summary>Konstruktor för modifieraren</summary>
        public MainActorModifier()
        {
        }
        #endregion Constructor		
        #region Methods

        /// <summary>
        /// Saves one actor password of one type and returns true when SaveData reports a count
        /// above zero.
        /// </summary>
        public virtual bool UpdatePWToSourceByID(DataSet updatedDataSet)
        {
            // Only the first row of the first table is read, so any further rows in the DataSet do
            // not supply parameter values.
            DataRow row = updatedDataSet.Tables[0].Rows[0];
            // Each parameter is given a fixed value copied from that row rather than a source
            // column, so the values do not change from row to row.
            this.insertParams = new SqlParameter[4];
            this.updateParams = new SqlParameter[4];

            this.insertParams[0] = new SqlParameter("@ActorID", row["ActorID"]);
            this.insertParams[1] = new SqlParameter("@TS_PasswordActor", row["TS_PasswordActor"]);
            this.insertParams[2] = new SqlParameter("@PasswordType", row["PasswordType"]);
            this.insertParams[3] = new SqlParameter("@ActorPassword", row["ActorPassword"]);


            this.updateParams[0] = new SqlParameter("@ActorID", row["ActorID"]);
            this.updateParams[1] = new SqlParameter("@TS_PasswordActor", row["TS_PasswordActor"]);
            this.updateParams[2] = new SqlParameter("@PasswordType", row["PasswordType"]);
            this.updateParams[3] = new SqlParameter("@ActorPassword", row["ActorPassword"]);

            // The script branches on the password value. A null or zero-length @ActorPassword
            // deletes the matching ActorID/PasswordType row. Otherwise an existing row is updated
            // and a missing one is inserted. Delete and update also require TS_PasswordActor to
            // equal the supplied timestamp, so if the stored row no longer matches, they affect no
            // rows.
            string sqlScript = "";

            // For example, an empty byte array gives DATALENGTH 0 and takes the delete branch, as
            // a null value does.
            sqlScript += "IF (DATALENGTH (@ActorPassword) = 0 OR @ActorPassword is null) \n";
            sqlScript += "\tDelete PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = CONVERT(VARBINARY(MAX),@TS_PasswordActor))\n";
            sqlScript += "ELSE \n";
            sqlScript += "BEGIN\n";
            sqlScript += "\tIF EXISTS(Select ActorID from PasswordActor where ActorID = @ActorID AND PasswordType = @PasswordType)\n";
            sqlScript += "\t\tUPDATE PasswordActor \n";
            sqlScript += "\t\tSET  ActorPassword = CONVERT(VARBINARY(MAX),@ActorPassword)\n";
            sqlScript += "\t\tWHERE   ActorID = @ActorID AND PasswordType = @PasswordType AND (TS_PasswordActor = CONVERT(VARBINARY(MAX),@TS_PasswordActor))\t\t\n";
            sqlScript += "\tELSE\n";
            sqlScript += "\t\tINSERT INTO [PasswordActor]([ActorID], [PasswordType], [ActorPassword])\n";
            sqlScript += "\t\tVALUES(@ActorID,@PasswordType,CONVERT(VARBINARY(MAX),@ActorPassword))\n";
            sqlScript += "\n";
            sqlScript += "END\n";

            // The same script is assigned as both insert and update text, so the row state does
            // not decide which branch runs; the SQL does.
            this.InsertString =sqlScript;
            this.UpdateString = sqlScript;
            this.CmdType = CommandType.Text;

            if (SaveData(updatedDataSet) > 0)
            {
                //Returnera true om det att datat är sparat
                return true;
            }

            return false;
        }

        /// <summary>Metod som uppdaterar databasen med den modifierade dataSeten (förnamn, mellannamn och efternamn)</summary>
        /// <param name="updatedDataSet">Modifierad dataset som skall uppdatera databasen</param>
        /// <returns>Modifierad dataset</returns>
        public virtual DataSet UpdatePreLastName(DataSet updatedDataSet)
        {
            
            // Adds name history rows through the InsertPreLastName stored procedure, mapping each
            // parameter to a row column read at its Current version. The empty update and delete
            // strings leave only inserts configured, and SaveData's result is discarded.
            this.insertParams = new SqlParameter[4];

            this.insertParams[0] = new SqlParameter("@Actor_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Actor_ID", DataRowVersion.Current, "");
            this.insertParams[1] = new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "RegDate", DataRowVersion.Current, "");
            this.insertParams[2] = new SqlParameter("@LastName", SqlDbType.NVarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, "");
            this.insertParams[3] = new SqlParameter("@ChangeType", SqlDbType.SmallInt, 2, ParameterDirection.Input, false, 10, 0, "ChangeType", DataRowVersion.Current, "");
            
            this.InsertString = "InsertPreLastName";
            this.UpdateString = "";
            this.DeleteString = "";
            this.SourceTable = "PreLastName";
            this.CmdType = System.Data.CommandType.StoredProcedure;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>Updates LastName in the MainActor.
        /// The reason for not using GenericModifiers is to avoid concurrency pitfalls, ie omitting use of temp variables.</summary>
        /// <param name="lastName">The updated value</param>
        /// <param name="actorID">The MainActor's ActorID</param>
        /// <returns>True if update succeeded</returns>
        public virtual bool UpdateLastName(string lastName, int actorID)
        {
            // InsertString and DeleteString are cleared and UpdateString holds the statement text,
            // so later calls on this instance see this state.
            this.InsertString = "";
            // RevDate is written as a literal from the local clock in month-day-year order, for
            // example 03-07-2024 14:05:09, rather than as a parameter.
            this.UpdateString = "UPDATE MainActor SET LastName = @LastName, RevDate = '" +
                DateTime.Now.ToString("MM-dd-yyyy HH:mm:ss") +
                "' WHERE ActorID = @ActorID";
            this.DeleteString = "";
            this.SourceTable = "MainActor";
            this.CmdType = System.Data.CommandType.Text;

            // The command is built directly on Conn and does not pass through SaveData, so
            // insertParams and updateParams play no part here.
            SqlCommand updateCommand = new SqlCommand(this.UpdateString, this.Conn);
            updateCommand.CommandType = this.CmdType;
            // A null lastName is sent as DBNull.Value, so the column is set to NULL instead of the
            // call failing on a null parameter value.
            updateCommand.Parameters.Add("@LastName", SqlDbType.NVarChar).Value = (object)lastName ?? DBNull.Value;
            updateCommand.Parameters.Add("@ActorID", SqlDbType.Int).Value = actorID;

            // The connection is opened only if it was closed and is closed again only in that
            // case, so a connection the caller already opened stays open.
            bool hasToClose = false;
            int affectedRows;

            //Öppna Connection om den inte är öppen
            if (this.Conn.State == ConnectionState.Closed)
            {
                this.Conn.Open();
                hasToClose = true;
            }
            // The finally block closes a connection opened here even when ExecuteNonQuery throws.
            try
            {
                affectedRows = updateCommand.ExecuteNonQuery();
            }
            finally
            {
                //Stäng Connection om den måste stängas
                if (hasToClose)
                {
                    this.Conn.Close();
                }
            }

            // Returns false when no row has the given ActorID, because then no rows are affected.
            if (affectedRows != 0)
                return true;
            else
                return false;
      

        }
        /// <summary>
        /// Updates MainActor.Sex from each changed row, keyed on ActorID, and returns true when
        /// SaveData returns a non-zero count.
        /// </summary>
        public virtual bool UpdateGender(DataSet updatedDataSet)
        {
            this.updateParams = new SqlParameter[2];

            // These constructor overloads bind each parameter to a source column (name, type,
            // size, column), so values come from each row being saved.
            this.updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            this.updateParams[1] = new SqlParameter("@Sex", SqlDbType.TinyInt, 2, "Sex");

            this.InsertString = "";
            this.UpdateString = "UPDATE MainActor SET Sex = @Sex WHERE ActorID = @ActorID";
            this.DeleteString = "";
            this.SourceTable = "MainActor";
            this.CmdType = System.Data.CommandType.Text;

            if (this.SaveData(updatedDataSet) != 0)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Runs one T-SQL batch that gives every CustomerActor row with CustomerNo 0 a new number,
        /// then returns two result sets as the tables Employee and Patient.
        /// </summary>
        public virtual DataSet GiveCustomernoToPatientsWith0()
        {
            DataSet ds = new DataSet();
            SqlCommand selectCommand = new SqlCommand();
            SqlDataAdapter sqlDA = new SqlDataAdapter();
            bool hasToClose = false;

            StringBuilder sb = new StringBuilder();

            sb.Append("DECLARE @CustomerNo INT");
            sb.Append(" \n");
            sb.Append("DECLARE @ActorID INT");
            sb.Append(" \n");
            sb.Append("DECLARE @RespEmployee_ID INT");
            sb.Append(" \n");
            // A cursor walks the CustomerActor rows whose CustomerNo is 0 and reads ActorID and
            // RespEmployee_ID for each.
            sb.Append("DECLARE db_cursor CURSOR FOR \n");
            sb.Append("  SELECT ActorID, \n");
            sb.Append("         RespEmployee_ID \n");
            sb.Append("  FROM   CustomerActor \n");
            sb.Append("  WHERE  CustomerNo = 0");
            sb.Append(" \n");
            sb.Append("OPEN db_cursor");
            sb.Append(" \n");
            sb.Append("FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID");
            sb.Append(" \n");
            // The loop ends when FETCH NEXT no longer succeeds, so an empty cursor runs the body
            // zero times.
            sb.Append("WHILE @@FETCH_STATUS = 0 \n");
            sb.Append("  BEGIN \n");
            // Selectnewcustomerno returns the new number through its output parameter. It also
            // gets the constant 1 and the row's responsible employee, and the number is then
            // written to that ActorID.
            sb.Append("      EXEC Selectnewcustomerno \n");
            sb.Append("        @CustomerNo output, \n");
            sb.Append("        1, \n");
            sb.Append("        @RespEmployee_ID \n");
            sb.Append(" \n");
            sb.Append("      SET @CustomerNo = @CustomerNo \n");
            sb.Append(" \n");
            sb.Append("      UPDATE CustomerActor \n");
            sb.Append("      SET    CustomerNo = @CustomerNo \n");
            sb.Append("      WHERE  ActorID = @ActorID \n");
            sb.Append(" \n");
            sb.Append("      FETCH NEXT FROM db_cursor INTO @ActorID, @RespEmployee_ID \n");
            sb.Append("  END");
            sb.Append(" \n");
            sb.Append("CLOSE db_cursor");
            sb.Append(" \n");
            sb.Append("DEALLOCATE db_cursor \n");
            // Both SELECTs run after the loop, so they see Patient data as it stands after the
            // updates. The first returns Employee rows for responsible employees of Patient rows
            // still at CustomerNo 0, and the second returns those Patient ActorIDs.
            sb.Append("SELECT * FROM Employee WHERE ActorID IN (SELECT RespEmployee_ID FROM Patient WHERE CustomerNo = 0 AND NOT RespEmployee_ID IS NULL) ;SELECT ActorID FROM Patient WHERE CustomerNo = 0 AND NOT RespEmployee_ID IS NULL ");

            selectCommand.Connection = this.Conn;
            sqlDA.SelectCommand = selectCommand;

            // Fill names successive result sets Table, Table1, and so on; these mappings rename
            // the first two to Employee and Patient in the returned DataSet.
            sqlDA.TableMappings.Add("Table", "Employee");
            sqlDA.TableMappings.Add("Table1", "Patient");
            
            //Öppna Connection om den inte är öppen
            if (this.Conn.State == ConnectionState.Closed)
            {
                // The connection is opened only if closed, and hasToClose records that this method
                // must close it afterwards.
                this.Conn.Open();
                hasToClose = true;
            }
            selectCommand.CommandText = sb.ToString();
            try
            {
                // The timeout is raised to 600 seconds because the batch processes the cursor rows
                // one by one before selecting.
                selectCommand.CommandTimeout = 600;
                sqlDA.Fill(ds);
            }
            catch (Exception)
            {
                throw;
            }

            //Stäng Connection om den måste stängas
            if (hasToClose)
            {
                // The connection is closed only if this method opened it.
                this.Conn.Close();
            }

            return ds;
        }

        /// <summary>
        /// Inserts or updates actor images in ImageActor, keyed on ActorID and ImageType; no delete
        /// command is configured.
        /// </summary>
        public virtual DataSet UpdateImage(DataSet updatedDataSet)
        {

            this.insertParams = new SqlParameter[3];
            this.updateParams = new SqlParameter[3];

            // The @Image parameter reads its value from the ActorImage column of each row.
            this.insertParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            this.insertParams[1] = new SqlParameter("@ImageType", SqlDbType.TinyInt, 2, "ImageType");
            // The image parameter has no fixed size limit in both commands.
            this.insertParams[2] = new SqlParameter("@Image", SqlDbType.VarBinary, -1, "ActorImage");

            this.updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            this.updateParams[1] = new SqlParameter("@ImageType", SqlDbType.TinyInt, 2, "ImageType");
            this.updateParams[2] = new SqlParameter("@Image", SqlDbType.VarBinary, -1, "ActorImage");

            this.InsertString = "INSERT INTO ImageActor (ActorID, ImageType, ActorImage) VALUES(@ActorID, @ImageType, @Image)";
            // Only ActorImage changes on update; ActorID and ImageType locate the row and are not
            // rewritten.
            this.UpdateString = "UPDATE ImageActor SET ActorImage = @Image WHERE ActorID = @ActorID AND ImageType = @ImageType";
            this.DeleteString = "";
            this.SourceTable = "ImageActor";
            this.CmdType = System.Data.CommandType.Text;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes image rows for each deleted DataSet row, configuring only the delete command.
        /// </summary>
        public virtual DataSet DeleteImage(DataSet updatedDataSet)
        {
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            
            this.InsertString = "";
            this.UpdateString = "";
            // The WHERE clause matches on ActorID alone, so every image of that actor is removed,
            // whatever its ImageType.
            this.DeleteString = "DELETE FROM ImageActor WHERE ActorID = @ActorID";
            this.SourceTable = "ImageActor";
            this.CmdType = System.Data.CommandType.Text;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes PreLastName rows by PreLastNameID for rows removed from the DataSet.
        /// </summary>
        public virtual DataSet DeletePreLastName(DataSet updatedDataSet)
        {
            this.deleteParams = new SqlParameter[2];
            this.deleteParams[0] = new SqlParameter("@PreLastNameID", SqlDbType.NVarChar, 4, "PreLastNameID");
            
            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DELETE FROM PreLastName WHERE PreLastNameID = @PreLastNameID";
            this.SourceTable = "PreLastName";
            this.CmdType = System.Data.CommandType.Text;
            
            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Saves actor-to-group links through the InsertLnkActorGroup and UpdateLnkActorGroup
        /// stored procedures, with no delete command text.
        /// </summary>
        public DataSet UpdateActorGroups(DataSet updatedDataSet)
        {
            this.DeleteString = "";
            this.insertParams = new SqlParameter[3];

            this.insertParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Actor_ID", DataRowVersion.Current, "");
            // @ActorGroupID is InputOutput on insert, so the procedure can hand back a group ID.
            // The OutputParameters setting passed to SaveData below is the ADO.NET option that
            // copies output parameter values back into the saved row.
            this.insertParams[1] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, ParameterDirection.InputOutput, false, 10, 0, "ActorGroupID", DataRowVersion.Current, "");
            this.insertParams[2] = new SqlParameter("@GroupName", SqlDbType.NVarChar, 20, "GroupName");

            this.InsertString = "InsertLnkActorGroup";
            
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Actor_ID", DataRowVersion.Current, "");
            this.updateParams[1] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorGroupID", DataRowVersion.Current, "");
            
            this.UpdateString = "UpdateLnkActorGroup";

            this.SourceTable = "lnkActorGroup";
            this.CmdType = CommandType.StoredProcedure;

            // This SaveData overload also takes three UpdateRowSource values, which control how
            // command results are written back to the DataRows.
            this.SaveData(updatedDataSet, UpdateRowSource.OutputParameters, UpdateRowSource.None, UpdateRowSource.None);
            
            // Tables indexed by "lnkActorGroup" must exist in the DataSet, or this Select call
            // fails on a null table.
            DataRow[] testArr = updatedDataSet.Tables["lnkActorGroup"].Select();
            
            return updatedDataSet;
        }

        /// <summary>Metod som uppdaterar ActorGrupp databasen med den modifierade dataSeten</summary>
        /// <param name="updatedDataSet">Modifierad dataset som skall uppdatera databasen</param>
        public virtual DataSet UpdatelnkActorGroup(DataSet updatedDataSet)
        {
            //Upprätta parametrar för insert kommandot
            this.insertParams = new SqlParameter[2];

            // Links are stored in lnkActorGroup with the column names Actor_ID and ActorGroup_ID,
            // which differ from the ActorGroupID column the stored procedure methods map to.
            this.insertParams[0] = new SqlParameter("@Actor_ID", SqlDbType.Int, 4, "Actor_ID");
            this.insertParams[1] = new SqlParameter("@ActorGroup_ID", SqlDbType.Int, 4, "ActorGroup_ID");

            //Upprätta parametrar för update kommandot
            this.updateParams = new SqlParameter[4];

            this.updateParams[0] = new SqlParameter("@Actor_ID", SqlDbType.Int, 4, "Actor_ID");
            this.updateParams[1] = new SqlParameter("@ActorGroup_ID", SqlDbType.Int, 4, "ActorGroup_ID");
            // These two parameters read the row's Original version, so they hold the key as it was
            // loaded while the parameters above hold the edited values.
            this.updateParams[2] = new SqlParameter("@Original_Actor_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Actor_ID", DataRowVersion.Original, "");
            this.updateParams[3] = new SqlParameter("@Original_ActorGroup_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorGroup_ID", DataRowVersion.Original, "");

            this.InsertString = "INSERT INTO lnkActorGroup (Actor_ID, ActorGroup_ID) VALUES(@Actor_ID, @ActorGroup_ID)";
            // The WHERE clause matches on the original values, so the row is found even when its
            // key changes.
            this.UpdateString = "UPDATE lnkActorGroup SET Actor_ID = @Actor_ID, ActorGroup_ID = @ActorGroup_ID WHERE Actor_ID = @Original_Actor_ID AND ActorGroup_ID = @Original_ActorGroup_ID";
            // The delete matches on Actor_ID and ActorGroup_ID, identifying a single link row.
            this.DeleteString = "DELETE FROM lnkActorGroup WHERE Actor_ID = @Actor_ID AND ActorGroup_ID = @ActorGroup_ID";
            this.SourceTable = "lnkActorGroup";
            this.CmdType = CommandType.Text;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
           
        }

        /// <summary>
        /// Removes group links through the DeleteLnkActorGroup stored procedure, taking both IDs
        /// from each row's Current version.
        /// </summary>
        public virtual DataSet DeleteActorGroups(DataSet deletedDataSet)
        {
            
            this.deleteParams = new SqlParameter[2];
            this.deleteParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Actor_ID", DataRowVersion.Current, "");
            this.deleteParams[1] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorGroupID", DataRowVersion.Current, "");


            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = "DeleteLnkActorGroup";
            this.SourceTable = "lnkActorGroup";
            this.CmdType = CommandType.StoredProcedure;

            // FirstReturnedRecord is the ADO.NET setting that copies the first row a command
            // returns back into the DataRow being saved.
            this.SaveData(deletedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return deletedDataSet;

        }

        /// <summary>
        /// Inserts or updates ActorGroup rows through the InsertActorGroup and UpdateActorGroup
        /// stored procedures, each receiving ActorGroupID and GroupName.
        /// </summary>
        public DataSet UpdateActorGroupTable(DataSet updatedDataSet)
        {
            
            // The delete parameters and text are cleared so that values left on the instance by an
            // earlier call are not reused for ActorGroup.
            this.deleteParams = null;
            this.DeleteString = "";

            this.insertParams = new SqlParameter[2];

            this.insertParams[0] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorGroupID", DataRowVersion.Current, "");
            this.insertParams[1] = new SqlParameter("@GroupName", SqlDbType.NVarChar, 30, "GroupName");

            this.InsertString = "InsertActorGroup";

            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorGroupID", DataRowVersion.Current, "");
            this.updateParams[1] = new SqlParameter("@GroupName", SqlDbType.NVarChar, 30, "GroupName");
            
            this.UpdateString = "UpdateActorGroup";
            this.SourceTable = "ActorGroup";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes groups and their links, keyed on the ActorGroupID of each deleted row.
        /// </summary>
        public virtual DataSet DeleteFromActorGroupTable(DataSet updatedDataSet)
        {
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@ActorGroupID", SqlDbType.Int, 4, "ActorGroupID");
            this.InsertString = "";
            this.UpdateString = "";
            // One batch deletes the lnkActorGroup rows for the group before the ActorGroup row
            // itself, wrapped in an explicit transaction.
            this.DeleteString = "BEGIN TRAN DELETE lnkActorGroup WHERE ActorGroup_ID = @ActorGroupID DELETE ActorGroup WHERE ActorGroupID = @ActorGroupID COMMIT TRAN";
            this.SourceTable = "ActorGroup";
            this.CmdType = System.Data.CommandType.Text;

            this.SaveData(updatedDataSet);

            return updatedDataSet;
        }

        /// <summary>
        /// Inserts, updates and deletes CTaktPasient rows keyed on CTaktPasientID, returning the
        /// same DataSet after SaveData.
        /// </summary>
        public virtual DataSet SaveCTakt(DataSet dsToSave)
        {
            this.updateParams = new SqlParameter[3];

            this.updateParams[0] = new SqlParameter("@CTaktPasientID", SqlDbType.Int, 4, "CTaktPasientID");
            this.updateParams[1] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            this.updateParams[2] = new SqlParameter("@UserName", SqlDbType.VarChar, 20, "UserName");

            this.insertParams = new SqlParameter[3];

            this.insertParams[0] = new SqlParameter("@CTaktPasientID", SqlDbType.Int, 4, "CTaktPasientID");
            this.insertParams[1] = new SqlParameter("@PID", SqlDbType.Int, 4, "PID");
            this.insertParams[2] = new SqlParameter("@UserName", SqlDbType.VarChar, 20, "UserName");

            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@CTaktPasientID", SqlDbType.Int, 4, "CTaktPasientID");


            // The insert leaves CTaktPasientID out of the column list, so the database assigns it.
            this.InsertString = "INSERT INTO CTaktPasient (PID, UserName) VALUES (@PID, @UserName) \n";
            // The second statement reads back the row just inserted using @@IDENTITY, so the
            // generated CTaktPasientID is returned as a result row alongside PID and UserName.
            this.InsertString += "SELECT CTaktPasientID, PID, UserName FROM cTaktPasient WHERE CTaktPasientID = @@IDENTITY";
            this.UpdateString = "UPDATE CTaktPasient SET PID = @PID, UserName = @UserName WHERE CTaktPasientID = @CTaktPasientID";
            this.DeleteString = "DELETE FROM CTaktPasient WHERE CTaktPasientID = @CTaktPasientID";

            this.SourceTable = "CTaktPasient";
            this.CmdType = System.Data.CommandType.Text;

            this.SaveData(dsToSave);

            return dsToSave;
        }

        /// <summary>Metod som uppdaterar databasen med den modifierade dataSeten (Grade - NoPatient)</summary>
        /// <param name="updatedDataSet">Modifierad dataset som skall uppdatera databasen</param>
        /// <returns>True om datan uppdaterats</returns>
        public virtual bool UpdateGrade(DataSet updatedDataSet)
        {
            // Updates the Class column of NoPatientActor for each changed row, keyed on ActorID;
            // Class is a varchar of length 3.
            this.updateParams = new SqlParameter[2];

            this.updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
            this.updateParams[1] = new SqlParameter("@Class", SqlDbType.VarChar, 3, "Class");

            this.InsertString = "";
            this.UpdateString = "UPDATE NoPatientActor SET Class = @Class WHERE ActorID = @ActorID";
            this.DeleteString = "";
            this.SourceTable = "NoPatientActor";
            this.CmdType = System.Data.CommandType.Text;

            if (this.SaveData(updatedDataSet) != 0)
                return true;
            else
                return false;
        }
        #endregion Methods
    }
}

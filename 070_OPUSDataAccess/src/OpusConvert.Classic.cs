/*
 * Copies data from old tables such as PasientTableOld, WorkerTableOld, CompanyTableOld, PasGrupper
 * and lnkPasGrupper into the actor-based tables, using SQL built as strings. Each public method is
 * one conversion step, tagged with an OpusDB attribute that carries its name, a number,
 * OpusAppVer.Opus51 and a build value (General, Sweden, Finland or Norway). Some steps send one
 * statement through MSSQLDM. Others open their own SqlConnection from LoginInfo.ConnectionString
 * and run every statement in one transaction, committing at the end or rolling back and
 * rethrowing. Several steps only act on actors already in PatientActor, MainActor or
 * EmployeeActor, so they insert nothing until those tables hold rows. Only some inserts skip rows
 * that already exist, so only those steps can be rerun without adding duplicates.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.General;
using System.Data;
using OPUS.Main;
namespace OPUS.DataAccess
{
    partial class OpusConvert
    {
        /// <summary>
        /// Sweden-only step that fills SEPatientActor from PasientTableOld. The target column list
        /// and the select list are matched by position, so ID goes to ActorID, SpesPas to
        /// SpecialDisease, AID to SubscriptionID, and so on down to Sikringstype1 into
        /// PatientClass; adding or moving a column means changing both lists in step.
        /// </summary>
        [OpusDB("Convert6010PasientToSePatientActor", 6010, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.Sweden)]
        public void Convert6010PasientToSePatientActor()
        {
            // i and rs are passed by reference to ExecuteSQL, but nothing here reads them
            // afterwards, so a result reported through them does not change what this method does.
            int i = 0;
            string rs = "";

            string strInsert = "";


            strInsert = "INSERT INTO SEPatientActor(\n";

            strInsert += "[ActorID], \n";
            strInsert += "[SpecialDisease], \n";
            strInsert += "[SubscriptionID], \n";
            strInsert += "[HealthGroup], \n";
            strInsert += "[School_ID], \n";
            strInsert += "[FreePrescriptionCardNo], \n";
            strInsert += "[FreePrescriptionCardDate], \n";
            strInsert += "[PatientClass]\n";
            strInsert += ")\n";

            strInsert += "Select  \n";
            strInsert += "[ID] as ActorID,\n";
            strInsert += "SpesPas,\n";
            strInsert += "AID,\n";
            strInsert += "Gruppe,\n";
            strInsert += "KretsID,\n";
            strInsert += "FriKNr,\n";
            strInsert += "FriKNrDato,\n";
            strInsert += "Sikringstype1\n";

            strInsert += "From PasientTableOld Where  \n";
            // A negative Code1 drops the row, while a NULL Code1 is kept. Only rows with
            // Organization equal to 0 pass.
            strInsert += "(Code1 >= 0 OR Code1 IS NULL) AND Organization = 0 AND\n";
            // The NOT IDArkiv IS NULL filters in these subqueries matter: if a NOT IN subquery
            // returns even one NULL, the test is never true and no patient would be inserted at
            // all.
            strInsert += "NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL)\n";
            strInsert += "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
            // Leaves out IDs that appear as ID1 in LNKPasGrupper with ID2 below 1, just as it
            // leaves out IDs used as worker or company archive IDs.
            strInsert += "AND NOT ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 < 1 AND NOT ID1 IS NULL)\n";
            // Rows whose ID is already an ActorID in SEPatientActor are skipped, so a second run
            // inserts nothing new.
            strInsert += "AND  [ID] not in (Select ActorID from SEPatientActor)";




            MSSQLDM.ExecuteSQL(strInsert, ref i, ref rs);

        }

        /// <summary>
        /// Finland-only version of the Sweden step above. It uses the same source filter but writes
        /// fewer columns to FIPatientActor, and it guards against duplicates with its own NOT IN on
        /// FIPatientActor.
        /// </summary>
        [OpusDB("Convert6014PasientToFiPatientActor", 6014, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.Finland)]
        public void Convert6014PasientToFiPatientActor()
        {
            int i = 0;
            string rs = "";

            string strInsert = "";


            strInsert = "INSERT INTO FIPatientActor(\n";

            strInsert += "[ActorID], \n";
            strInsert += "[SpecialDisease], \n";
            strInsert += "[HandleInsurance], \n";
            strInsert += "[PatientClass]\n";
            strInsert += ")\n";

            strInsert += "Select  \n";
            strInsert += "[ID] as ActorID,\n";
            strInsert += "SpesPas,\n";
            // ISNULL turns a missing HandleInsurance into 0, so the target column never gets NULL
            // from this step.
            strInsert += "ISNULL(HandleInsurance,0),\n";
            strInsert += "Sikringstype1\n";

            strInsert += "From PasientTableOld Where  \n";
            strInsert += "(Code1 >= 0 OR Code1 IS NULL) AND Organization = 0 AND\n";
            strInsert += "NOT ID IN (SELECT IDArkiv FROM WorkerTableOld WHERE NOT IDArkiv IS NULL)\n";
            strInsert += "AND NOT ID IN (SELECT IDArkiv FROM CompanyTableOld WHERE NOT IDArkiv IS NULL)\n";
            strInsert += "AND NOT ID IN (SELECT ID1 FROM LNKPasGrupper WHERE ID2 < 1 AND NOT ID1 IS NULL)\n";
            strInsert += "AND  [ID] not in (Select ActorID from FIPatientActor)";




            MSSQLDM.ExecuteSQL(strInsert, ref i, ref rs);

        }

        /// <summary>
        /// Copies the two impression values of each patient into Impression. A patient with both
        /// values missing or both empty gets no row.
        /// </summary>
        [OpusDB("Convert6011PasientToImpression", 6011, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6011PasientToImpression()
        {
           

            string strInsert = "";


            strInsert = "";
            strInsert += "INSERT INTO Impression (PatientID,ImpressionTrayUpper ,ImpressionTrayLower)\n";
            strInsert += "Select ID, AvtrykkOver,AvtrykkUnder from pasientTableOld\n";
            // These two tests work under SQL three-valued logic. If Over is 'A' and Under is NULL,
            // both tests are true and the row is copied. If Over is NULL and Under is '', the
            // second test becomes NOT UNKNOWN, which is UNKNOWN, so that row is dropped even
            // though neither test alone looks at this mix.
            strInsert += "WHERE not (AvtrykkOver is null and AvtrykkUnder is NUll)\n";
            strInsert += "AND not (AvtrykkOver = '' and AvtrykkUnder = '') \n";
            // Only IDs that already exist as ActorID in PatientActor are copied, so this step adds
            // nothing while PatientActor is empty.
            strInsert += "AND ID in (Select ActorID from PatientActor)\n";
            int i = 0;
            string rs = "";
            MSSQLDM.ExecuteSQL(strInsert, ref i, ref rs);

        }

        /// <summary>
        /// Copies every non-null GammeltEtternavn, with its RegDato, into PreLastName inside its
        /// own transaction. There is no check for rows already present, so a rerun inserts the same
        /// names again.
        /// </summary>
        [OpusDB("Convert6012PasientGammeltEtternavnToPreLastName", 6012, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6012PasientGammeltEtternavnToPreLastName()
        {
            // The connection and transaction are created outside the try, so a failure to open or
            // begin escapes without a rollback attempt.
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {
 


                string strInsert = "";

  
                strInsert += "INSERT INTO PreLastName (Actor_ID,LastName ,RegDate)\n";
                strInsert += " Select ID, GammeltEtternavn,RegDato from pasientTableOld \n";
                // Only NULL is filtered out, so an empty string is still copied as a last name.
                strInsert += " WHERE not GammeltEtternavn is NUll \n";

                SqlCommand myCommand = new SqlCommand(strInsert, myConnection, Trans);
                // A CommandTimeout of 0 lets the statement run without a time limit, which large
                // source tables may need.
                myCommand.CommandTimeout = 0;
                myCommand.CommandType = System.Data.CommandType.Text;
                
                myCommand.ExecuteNonQuery();



                // Nothing is visible to other sessions until this commit.
                Trans.Commit();


            }
            catch (Exception e)
            {

                // On any error the insert is undone before the exception is thrown again to the
                // caller.
                Trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Creates one NumberHolder row for each old worker that matches an EmployeeActor, giving a
        /// number range that begins just after the worker's SistePasNr.
        /// </summary>
        [OpusDB("Convert6013PatNummerSerieToNumberHolder", 6013, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6013PatNummerSerieToNumberHolder()
        {
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {

                String SQL = "";
                SQL += "INSERT INTO [NumberHolder]([NumberHolderGUID], [Employee_ID], [LastNo], [Type], [MinNo], [MaxNo], [UseEmployee_ID])\n";
                // MinNo is SistePasNr + 1 and LastNo starts at 0, with Type fixed at 1. Each row
                // gets a fresh GUID from newid().
                SQL += "Select newid(),IDArkiv,0 as LastNo,1 as Type,SistePasNr+1 as MinNo,\n";
                // Worked numbers: SistePasNr 500 gives MinNo 501 and MaxNo 10500, while SistePasNr
                // 999 gives MinNo 1000 and MaxNo 19999 because of this special case.
                SQL += "CASE SistePasNr \n";
                SQL += "\tWHEN 999 THEN SistePasNr + 19000\n";
                SQL += "\tELSE SistePasNr + 10000\n";
                SQL += "END AS MaxNo\n";
                // UseEmployee_ID takes the result of the database function GetNewBID applied to
                // BIDPasSerie. Employee_ID is taken straight from IDArkiv.
                SQL += ",dbo.GetNewBID(BIDPasSerie) as UseEmployee_ID  from \n";
                // The inner join keeps only workers whose ID equals an
                // EmployeeActor.EmployeeLicenseID. A worker matched by two EmployeeActor rows gets
                // two NumberHolder rows.
                SQL += "WorkerTableOld inner join EmployeeActor   \n";
                SQL += "ON WorkerTableOld.ID = EmployeeActor.EmployeeLicenseID  \n";

                SqlCommand myCommand = new SqlCommand(SQL, myConnection, Trans);
                myCommand.CommandTimeout = 0;
                myCommand.CommandType = System.Data.CommandType.Text;

                myCommand.ExecuteNonQuery();
   


                Trans.Commit();


            }
            catch (Exception e)
            {

                Trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Rebuilds patient groups in two statements that share one transaction: it first copies
        /// PasGrupper into ActorGroup, then links actors to those groups.
        /// </summary>
        [OpusDB("Convert6015_PasGrupperActorGroup", 6015, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6015_PasGrupperActorGroup()
        {
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {
                String Sql = "";


                Sql = "";
                // IDENTITY_INSERT lets the old PasGrupper IDs be written as ActorGroupID. The
                // second statement relies on this, because it matches lnkPasGrupper.ID2 against
                // ActorGroupID. It is switched off in the same batch because SQL Server allows
                // only one table per session to have it on.
                Sql += "SET IDENTITY_INSERT ActorGroup ON\n";
                Sql += "Insert ActorGroup(ActorGroupID,GroupName)\n";
                // Groups whose name is NULL are not created, so their links are also dropped by
                // the join below.
                Sql += "Select ID,Gruppe from PasGrupper where Not gruppe is null\n";
                Sql += "SET IDENTITY_INSERT ActorGroup OFF\n";

                SqlCommand myCommand = new SqlCommand(Sql, myConnection, Trans);
                myCommand.CommandTimeout = 0;
                myCommand.CommandType = System.Data.CommandType.Text;
                
                myCommand.ExecuteNonQuery();


                // The command and its transaction are reused with new text, so the groups and the
                // links commit or roll back together.
                Sql = "INSERT INTO [lnkActorGroup]([Actor_ID],[ActorGroup_ID])\n";
                // DISTINCT collapses repeated actor and group pairs in lnkPasGrupper into one
                // link. The inner joins drop any link whose actor is not in mainActor or whose
                // group was not created above.
                Sql += "Select DISTINCT ID1 as ActorID,ID2 as ActorGroupID from\n";
                Sql += "lnkPasGrupper inner join mainActor On ID1 = ActorID Inner join \n";
                Sql += "ActorGroup on ID2 = ActorGroupID\n";

                myCommand.CommandText = Sql;
                myCommand.ExecuteNonQuery();

               



                Trans.Commit();


            }
            catch (Exception e)
            {

                Trans.Rollback();
                throw e;
            }
        }

        /// <summary>
        /// Gives each migrated patient one address row with Priority 1 and Name 'Home'. The city
        /// comes from Postadresseregister by postal code.
        /// </summary>
        [OpusDB("Convert6021Addresses", 6021, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6021Addresses()
        {
            
            String SQL = "";
            SQL += "INSERT INTO [Address]([Actor_ID], \n";
            SQL += " [Priority], [Name], [Address1], \n";
            SQL += "[Address2], [City], [PostalCode])\n";
            // Because of the left join, a patient whose Postnr has no match in Postadresseregister
            // still gets an address row, but with a NULL City. DISTINCT removes duplicates if the
            // register holds the same Postnr more than once.
            SQL += "Select DISTINCT ActorID,1,'Home',Adr1,Adr2,Poststedsnavn,PasientTableOld.Postnr\n";
            SQL += "From (PasientTableOld left join Postadresseregister on Postadresseregister.Postnr = PasientTableOld.Postnr) inner join\n";
            // The inner join with MainActor limits the rows to patients that already exist as
            // actors.
            SQL += "MainActor on ActorID = PasientTableOld.ID";
            int i = 0;
            string rs = "";

            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);
        }

        /// <summary>
        /// Copies patient phone numbers into Phone in six inserts under one transaction. Which old
        /// column becomes the primary number depends on whether the actor's ActorType equals -11.
        /// </summary>
        [OpusDB("Convert6022Phone", 6022, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6022Phone()
        {
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {

                string strInsert = "";
                // Insert Tlf. jobb
                SqlCommand myCommand = new SqlCommand(strInsert, myConnection, Trans);
                myCommand.CommandTimeout = 0;
                myCommand.CommandType = System.Data.CommandType.Text;



                strInsert = "";
                strInsert += "INSERT INTO Phone([Actor_ID], \n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber]) \n";
                strInsert += "Select  ActorID,1,1,TlfArbeid \n";
                // The comma join with the equality in WHERE acts as an inner join, so only
                // patients present in MainActor get phones.
                strInsert += "From PasientTableOld,MainActor \n";
                // Worked case: an actor whose type is not -11 and has both numbers gets TlfArbeid
                // as type 1, priority 1 here, and TlfPrivat as type 2, priority 3 in the third
                // insert. An actor of type -11 gets the same two pairs with the numbers swapped.
                strInsert += "Where ActorID = PasientTableOld.ID AND not TlfArbeid is Null AND ActorType <>  " + (-11).ToString();
                
                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();

                // Insert Tlf. privat
                strInsert = "";
                
                strInsert += "INSERT INTO Phone([Actor_ID], \n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber]) \n";
                strInsert += "Select  ActorID,1,1,TlfPrivat \n";
                strInsert += "From PasientTableOld,MainActor \n";
                // This is the reverse of the first insert: for actors of type -11, TlfPrivat takes
                // type 1, priority 1.
                strInsert += "Where ActorID = PasientTableOld.ID AND not TlfPrivat is Null AND ActorType =  " + (-11).ToString();
                
                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();


                strInsert = "";
                strInsert += "INSERT INTO Phone([Actor_ID], \n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber]) \n";
                strInsert += "Select  ActorID,2,3,TlfPrivat \n";
                strInsert += "From PasientTableOld,MainActor \n";
                // The remaining number of each actor gets type 2, priority 3: TlfPrivat when the
                // type is not -11, and TlfArbeid when it is (see the next insert).
                strInsert += "Where ActorID =PasientTableOld.ID  AND not TlfPrivat is Null AND ActorType <> " + (-11).ToString();

                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();
                
                strInsert = "";
                strInsert += "INSERT INTO Phone([Actor_ID], \n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber]) \n";
                strInsert += "Select  ActorID,2,3,TlfArbeid \n";
                strInsert += "From PasientTableOld,MainActor \n";
                strInsert += "Where ActorID = PasientTableOld.ID  AND not TlfArbeid is Null AND ActorType = " + (-11).ToString();

                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();


                strInsert = "";
                strInsert += "INSERT INTO Phone([Actor_ID], \n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber]) \n";
                // Fax goes in as type 3, priority 4 for every actor type, whenever it is not NULL.
                strInsert += "Select  ActorID,3,4,PasientTableOld.Fax \n";
                strInsert += "From PasientTableOld,MainActor \n";
                strInsert += "Where ActorID = PasientTableOld.ID AND not PasientTableOld.Fax is Null";

                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();


                strInsert = "";
                strInsert += "INSERT INTO Phone([Actor_ID],\n";
                strInsert += " [PhoneType_ID],  [Priority], [DisplayedNumber])\n";
                // Mobil goes in as type 4, priority 2 for every actor type.
                strInsert += "Select  ActorID,4,2,PasientTableOld.Mobil\n";
                strInsert += "From PasientTableOld,MainActor\n";
                strInsert += "Where ActorID = PasientTableOld.ID AND not Mobil is Null";

                myCommand.CommandText = strInsert;
                myCommand.ExecuteNonQuery();

                // All six inserts commit together, and a failure in any of them rolls back all of
                // them.
                Trans.Commit();


            }
            catch (Exception e)
            {

                Trans.Rollback();
                throw e;
            }
        }



        /// <summary>
        /// Turns the Foresatt1 and Foresatt2 names of each patient into new guardian actors, with
        /// their links, phones and, for the second guardian, an address and billing. The statements
        /// run one at a time through MSSQLDM with no transaction, so rows written before an
        /// exception stay in the database.
        /// </summary>
        [OpusDB("Convert6023Guardian", 6023, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6023Guardian()
        {
            int i = 0;
            String rs = "";

            String SQL = "";
            // "2" is used as the ActorType of each MainActor row created for a guardian.
            string Forsatt_ID = 2.ToString();
            // These start at "-1" and are overwritten for each row before use. Forsatt holds the
            // ID of the guardian created last.
            string ActorID = "-1";
            string Forsatt = "-1";
            char[] separator = new char[] { ' ' };
            DataRow row = null;

            SQL += "SELECT [ID], Foresatt1, F1TlfPrivat, F1TlfArbeid, Foresatt2, F2TlfPrivat, F2TlfArbeid, F2Adr1, F2Postnr, Regning2 \n";
            SQL += "FROM PasientTableOld \n";
            // Code1 > 0 is stricter than the other steps: it leaves out both zero and NULL Code1.
            // Only patients already in PatientActor are read.
            SQL += "WHERE Code1 > 0 and (Foresatt1 is not null or Foresatt2 is not null) AND ID IN (Select ActorID from PatientActor)\n";

            // A null DataSet ends the step quietly, with nothing written.
            DataSet ds = MSSQLDM.ExecuteSQLAdapter(SQL, ref i, ref rs);
            
            if (ds == null) 
            { 
                return; 
            }

            // If the result has no table named "Table", the method does nothing.
            if (ds.Tables.Contains("Table") == true)
            {
                try
                {
                    // Every guardian name creates a new actor. No lookup is done, so the same
                    // person named on two patients becomes two separate actors.
                    for (int x = 0; x < ds.Tables["Table"].Rows.Count; x++)
                    {
                        row = ds.Tables["Table"].Rows[x];

                        // Sett Aktørens ID
                        ActorID = OPUS.General.Functions.NotDBNullString(row["ID"]);

                        // Foresatt 1
                        if (row["Foresatt1"] != DBNull.Value)
                        {
                            // Splitt ved første mellomrom
                            string[] names = new string[] { "", "" };
                            // Split with a count of 2 cuts only at the first space. For example,
                            // "Anna Maria Berg" gives first name "Anna" and last name "Maria
                            // Berg", and "Berg" alone gives first name "Berg" with the last name
                            // left as the "" already in the array. At most two parts come back, so
                            // CopyTo always fits.
                            OPUS.General.Functions.NotDBNullString(row["Foresatt1"]).Split(separator, 2).CopyTo(names, 0);
                            
                            // Legg til i hovedaktør - Foresatt 1
                            SQL = string.Format("INSERT INTO MainActor (ActorType, RegDate, RevDate, Active, CreationType, HaveNBActor, FirstName, LastName) VALUES ({0}, GETDATE(), GETDATE(), 1, 0 , 0, {1}, {2})",
                                        Forsatt_ID, OPUS.General.Functions.GetSQLString(names[0]), OPUS.General.Functions.GetSQLString(names[1])) + "\n";
                            // @@IDENTITY in the same batch returns the identity just generated.
                            // ExecuteSQLScalar reads it as text, and it becomes the guardian ID
                            // used in every following insert for this guardian.
                            SQL += "Select @@IDENTITY";
                            Forsatt = OPUS.General.Functions.NotDBNullString(MSSQLDM.ExecuteSQLScalar(SQL, ref i, ref rs));

                            // Legg til i Guardian
                            SQL = string.Format("INSERT INTO GuardianActor (ActorID) VALUES ({0})", Forsatt);
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            // lnkPatientGuardian
                            SQL = string.Format("INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType) VALUES ({0}, {1}, {2})", ActorID, Forsatt, 1);
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            // Tlfnr priv.
                            SQL = string.Format("INSERT INTO Phone (Actor_ID, PhoneType_ID, Priority, DisplayedNumber) VALUES ({0}, 2, 3, '{1}')",
                                Forsatt, OPUS.General.Functions.NotDBNullString(row["F1TlfPrivat"]).Replace("'", "''"));
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            SQL = string.Format("INSERT INTO Phone (Actor_ID, PhoneType_ID, Priority, DisplayedNumber) VALUES ({0}, 1, 1, '{1}')",
                                Forsatt, OPUS.General.Functions.NotDBNullString(row["F1TlfArbeid"]).Replace("'", "''"));
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);
                        }

                        // Foresatt 2
                        if (row["Foresatt2"] != DBNull.Value)
                        {
                            // Splitt ved første mellomrom
                            string[] names = new string[] { "", "" };
                            OPUS.General.Functions.NotDBNullString(row["Foresatt2"]).Split(separator, 2).CopyTo(names, 0);
                            
                            // Legg til i hovedaktør - Foresatt 2
                            SQL = string.Format("INSERT INTO MainActor (ActorType, RegDate, RevDate, Active, CreationType, HaveNBActor, FirstName, LastName) VALUES ({0}, GETDATE(), GETDATE(), 1, 0, 0, {1}, {2})",
                                        Forsatt_ID, OPUS.General.Functions.GetSQLString(names[0]), OPUS.General.Functions.GetSQLString(names[1])) + "\n";
                            SQL += "Select @@IDENTITY";
                            Forsatt = OPUS.General.Functions.NotDBNullString(MSSQLDM.ExecuteSQLScalar(SQL, ref i, ref rs));

                            // Legg til i Guardian
                            SQL = string.Format("INSERT INTO GuardianActor (ActorID) VALUES ({0})", Forsatt);
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            // lnkPatientGuardian
                            SQL = string.Format("INSERT INTO lnkPatientGuardian (Patient_ID, Guardian_ID, GuardianType) VALUES ({0}, {1}, {2})", ActorID, Forsatt, 2);
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);
                            
                            // Adresse
                            SQL = string.Format("INSERT INTO Address (Actor_ID, Priority, Name, Address1, PostalCode) VALUES ({0}, 1, '', '{1}', '{2}')",
                                Forsatt, OPUS.General.Functions.NotDBNullString(row["F2Adr1"]).Replace("'", "''"),
                                OPUS.General.Functions.NotDBNullString(row["F2PostNr"]).Replace("'", "''"));
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);
                            
                            // Tlfnr priv.
                            SQL = string.Format("INSERT INTO Phone (Actor_ID, PhoneType_ID, Priority, DisplayedNumber) VALUES ({0}, 2, 3, '{1}')",
                                Forsatt, OPUS.General.Functions.NotDBNullString(row["F2TlfPrivat"]).Replace("'", "''"));
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            SQL = string.Format("INSERT INTO Phone (Actor_ID, PhoneType_ID, Priority, DisplayedNumber) VALUES ({0}, 1, 1, '{1}')",
                                Forsatt, OPUS.General.Functions.NotDBNullString(row["F2TlfArbeid"]).Replace("'", "''"));
                            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

                            // When Regning2 is true, the second guardian's new ID becomes the
                            // patient's EconomicResp_ID, replacing any value already there.
                            if (OPUS.General.Functions.NotDBNullBool(row["Regning2"]))
                            {
                                // EconomicResp_ID
                                SQL = string.Format("UPDATE PatientActor SET EconomicResp_ID = {0} WHERE ActorID = {1}", Forsatt, ActorID);
                                MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);
                            }
                        }

                    }
                }
                catch (Exception)
                {
                    // The bare throw passes the exception on unchanged. Rows already inserted for
                    // earlier patients, and for this patient, are not removed.
                    throw;
                }
            }
        }
        

        /// <summary>
        /// Sweden-only step that sets EmployeeActor.PrescriptionID from the old worker's ReseptID
        /// in one transaction. It matches rows where ActorID equals IDArkiv, and employees with no
        /// match keep their current value.
        /// </summary>
        [OpusDB("Convert6025EmployeeReseptID", 6025, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.Sweden)]
        public void Convert6025EmployeeReseptID()
        {
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {


                SqlCommand updateCommand = new SqlCommand("Update EmployeeActor SET PrescriptionID = ReseptID "+
                " From WorkerTableOld as WTO, EmployeeActor WHERE EmployeeActor.ActorID = WTO.IDArkiv ", myConnection, Trans);
                updateCommand.CommandTimeout = 0;
                updateCommand.CommandType = System.Data.CommandType.Text;

                updateCommand.ExecuteNonQuery();



                Trans.Commit();


            }
            catch (Exception e)
            {

                Trans.Rollback();
                throw e;
            }

        }

        /// <summary>
        /// Norway-only step that first does the same PrescriptionID update as the Sweden step and
        /// then, if the source has it, copies AuthorizationID into ProviderID. Both updates commit
        /// together.
        /// </summary>
        [OpusDB("Convert6026EmployeeReseptIDNo", 6026, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.Norway)]
        public void Convert6026EmployeeReseptIDNo()
        {
            SqlTransaction Trans;
            SqlConnection myConnection;
            myConnection = new SqlConnection(LoginInfo.ConnectionString);
            myConnection.Open();
            Trans = myConnection.BeginTransaction();

            try
            {


                SqlCommand updateCommand = new SqlCommand("Update EmployeeActor SET PrescriptionID = ReseptID " +
                " From WorkerTableOld as WTO, EmployeeActor WHERE EmployeeActor.ActorID = WTO.IDArkiv ", myConnection, Trans);
                updateCommand.CommandTimeout = 0;
                updateCommand.CommandType = System.Data.CommandType.Text;

                updateCommand.ExecuteNonQuery();


                // Sjekk om kolonne finnes..
                String SQL = "";
                // This checks syscolumns for an AuthorizationID column on WorkerTableOld before
                // touching it.
                SQL = "IF EXISTS (";
                SQL += "SELECT * from syscolumns ";
                SQL += "WHERE id=object_id('WorkerTableOld') AND name='AuthorizationID'";
                SQL += ")";
                // The update is wrapped in EXEC so that it is compiled only when the column
                // exists. Written directly, the whole batch would fail with an invalid column name
                // on databases without it.
                SQL += "EXEC('Update EmployeeActor SET ProviderID = AuthorizationID ";
                SQL += " From WorkerTableOld as WTO, EmployeeActor WHERE EmployeeActor.ActorID = WTO.IDArkiv ')";

                SqlCommand updateCommand2 = new SqlCommand(SQL, myConnection, Trans);
                updateCommand2.CommandTimeout = 0;
                updateCommand2.CommandType = System.Data.CommandType.Text;

                updateCommand2.ExecuteNonQuery();


                // If either update fails, both are rolled back.
                Trans.Commit();


            }
            catch (Exception e)
            {

                Trans.Rollback();
                throw e;
            }

        }

        /// <summary>
        /// Creates a BusinessActor for every old company with an ID above 0. The company's archive
        /// patient row supplies the ActorID. There is no check for existing rows, so a rerun would
        /// try to insert the same ActorIDs again.
        /// </summary>
        [OpusDB("Convert6027Business", 6027, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6027Business()
        {
            // BusinessActor

            String SQL = "";
            int i = 0;
            string rs = "";
            // ActiveLicense is set to the constant 1 for every migrated business.
            String sqlSub = " 1 as [ActiveLicense] ";

            SQL = "INSERT INTO [BusinessActor] \n";
            SQL += "([ActorID],  \n";
            SQL += "[BusinessLicenseID],  \n";
            SQL += "[RespEmployee_ID],  \n";
            SQL += "[Enterprise_ID],  \n";
            SQL += "[ActiveLicense],  \n";
            SQL += "[InvoiceNo], \n";
            SQL += "[ReceiptNo],  \n";
            SQL += "[SupplierNo],  \n";
            SQL += "[ClinicNo],  \n";
            SQL += "[CostCenter],  \n";
            SQL += "[RegistratedCompany],  \n";
            SQL += "[UseOCR],  \n";
            SQL += "[OCRID],  \n";
            SQL += "[PaymReceiver],  \n";
            SQL += "[InvoiceType],  \n";
            SQL += "[InvoiceExtCheck],  \n";
            SQL += "[LastTransactionID],  \n";
            SQL += "[CATType],  \n";
            SQL += "[CATShopID],  \n";
            SQL += "[CATTermID],  \n";
            SQL += "[UseEnterpriseEcoSettings]) \n";
            // Twenty-one target columns are filled by position. BusinessLicenseID keeps the old
            // company ID, and RespEmployee_ID is mapped through the database function GetNewBid.
            SQL += "Select  PasientTableOld.[ID] as [ActorID],CompanyTableOld.[ID] as [BusinessLicenseID],  \n";
            // Enterprise_ID is always NULL here.
            SQL += "dbo.GetNewBid(ResponsibilityID) as [RespEmployee_ID],null as [Enterprise_ID], \n";
            SQL += sqlSub + " ,SisteFaktNr as [InvoiceNo] ,SisteKvittNr as [ReceiptNo], \n";
            SQL += "LevNo as [SupplierNo], \n";
            SQL += "ClinicNo as [ClinicNo], \n";
            SQL += "KlinikkRef as [CostCenter], \n";
            SQL += "BrukMVA as [RegistratedCompany], \n";
            SQL += "UseOCR,OCRID, PaymReceiver, InvoiceType, FaktRegnSjekk as [InvoiceExtCheck], \n";
            // The trailing 0 fills UseEnterpriseEcoSettings.
            SQL += "SisteOvfID as LastTransactionID, CATType, CATShopID, CATTermID, 0 \n";
            SQL += "From PasientTableOld inner join CompanyTableOld \n";
            // The join links a company to the patient row whose ID equals the company's IDArkiv.
            SQL += "on CompanyTableOld.IDArkiv = PasientTableOld.ID \n";
            SQL += "WHERE CompanyTableOld.[ID] > 0";

            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

        }
        /// <summary>
        /// Links employees to businesses by passing each old worker's ID and RID through the
        /// database functions GetNewBID and GetNewRid.
        /// </summary>
        [OpusDB("Convert6028lnkEmployeeBusiness", 6028, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6028lnkEmployeeBusiness()
        {
            // Employee_Business
            String SQL = "";
            int i = 0;
            string rs = "";

            SQL = "INSERT INTO lnkEmployeeBusiness(Employee_ID,Business_ID) \n";
            SQL += "Select dbo.GetNewBID(ID),dbo.GetNewRid(RID) from WorkerTableOld \n";
            // Workers for whom either function returns NULL are skipped, so no link gets a NULL
            // side. There is no duplicate check, so a rerun inserts the links again.
            SQL += "WHERE not (dbo.GetNewBID(ID) is NULL OR dbo.GetNewRid(RID) is NULL)";

            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

        }

        /// <summary>
        /// Copies the fee and due-day settings of each old company into EconomySettingActor, keyed
        /// by the company's archive patient ID, and then asks BusinessModifier to apply default
        /// values for all.
        /// </summary>
        [OpusDB("Convert6029CompanyToEconomySettingActor", 6029, OpusAppVer.Opus51, 0, OPUS.Main.OpusBuild.General)]
        public void Convert6029CompanyToEconomySettingActor()
        {
            String SQL = "";
            int i = 0;
            string rs = "";

            SQL = "INSERT INTO [EconomySettingActor]\n";
            SQL += "([ActorID], \n";
            SQL += "[ReminderFee], \n";
            SQL += "[DaysToDue], \n";
            SQL += "[DaysDueToReminder1], \n";
            SQL += "[DaysDueToReminder2], \n";
            SQL += "[DaysToDeptRecovery], \n";
            SQL += "[MinInterestFee], \n";
            SQL += "[DaysBeforeInterest], \n";
            SQL += "[DeptRecoveryFee], \n";
            SQL += "[InvoiceFee], \n";
            SQL += "[PatDealsWithDentInc], \n";
            SQL += "[InterestRate], \n";
            SQL += "[DaysReminder], \n";
            SQL += "[ReminderFee2], \n";
            SQL += "[MinLoss], \n";
            SQL += "[AdmFee], \n";
            SQL += "[AbsenteeFee])\n";
            SQL += "Select \n";
            SQL += "PasientTableOld.[ID] as [ActorID],\n";
            // Only ReminderFee has NULL replaced by 0. Every other setting, including
            // ReminderFee2, is copied as it is, NULL included.
            SQL += "case when StdPurreGebyr is null then 0 else StdPurreGebyr end as [ReminderFee],\n";
            SQL += "DGForfall as [DaysToDue],\n";
            SQL += "DGForfallTilPurr1 as [DaysDueToReminder1],\n";
            SQL += "DGPurr1TilPurr2 as [DaysDueToReminder2],\n";
            SQL += "DGTilInkasso as [DaysToDeptRecovery],\n";
            SQL += "MinRenteBel as [MinInterestFee],\n";
            SQL += "RenteKarens as [DaysBeforeInterest],\n";
            SQL += "StdInkassoGeb as [DeptRecoveryFee],\n";
            SQL += "StdFaktGeb as [InvoiceFee],\n";
            SQL += "CompanyTableOld.PatDealsWithDentInc,\n";
            SQL += "MoraRentesats as [InterestRate],\n";
            SQL += "CompanyTableOld.DaysReminder,\n";
            SQL += "StdPurreGebyr2 as [ReminderFee2],\n";
            SQL += "CompanyTableOld.MinLoss,\n";
            SQL += "CompanyTableOld.AdmFee,\n";
            SQL += "DKIkkemottHon as [AbsenteeFee]\n";
            SQL += "From PasientTableOld inner join CompanyTableOld\n";
            SQL += "on CompanyTableOld.IDArkiv = PasientTableOld.ID\n";
            // The left join combined with EconomySettingActor.ActorID IS NULL skips actors that
            // already have settings, so a rerun adds no duplicates.
            SQL += "Left Join EconomySettingActor on PasientTableOld.ID = EconomySettingActor.ActorID\n";
            SQL += "WHERE CompanyTableOld.[ID] > 0 AND  EconomySettingActor.ActorID is NULL\n";
            MSSQLDM.ExecuteSQL(SQL, ref i, ref rs);

           
            // The BusinessModifier is given this converter's LoginInfo before its call. It runs
            // after the insert, so the rows just added already exist when it runs.
            OPUS.DataAccess.Main.BusinessModifier BusinessModifier1 = new OPUS.DataAccess.Main.BusinessModifier();
            BusinessModifier1.LoginInfo = LoginInfo;
            BusinessModifier1.SetEconomySettingActorToDefaultValueForAll();

        }

   }
}

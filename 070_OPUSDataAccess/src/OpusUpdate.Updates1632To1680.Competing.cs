/*
 * Each method is one numbered database upgrade step, tagged by an OpusDB attribute with its step
 * number, an OpusAppVer value and, in a few cases, an OpusBuild value. The steps change the
 * database through the DM and MSSQLDM helpers: they add or drop columns, tables and an index,
 * change column types, rebuild views and stored procedures by name, add predefined rows through
 * UpdatePreDefValue, and run raw SQL to fix or fill data. Column and table creation is wrapped in
 * a DM.ObjectExist check, so an object that is already there is left alone. Where a column is
 * added, the views and procedures built on that table are rebuilt after it in the same step, and
 * data scripts that read the new column run only after that rebuild.
 */
using System;
using System.Data;
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        /// <summary>
        /// Adds the predefined PermissionEntity row with value 16. The table is looked up by name
        /// in DM.DB.PreDefinedDataTables, so the key must match a table registered there.
        /// </summary>
        [OpusDB(1632, OpusAppVer.Opus62, 1632)]
        public void Update1632()
        {
            //Lagt till nya entiteter 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                16, true);
        }

        [OpusDB(1633, OpusAppVer.Opus62, 1633)]
        public void Update1633()
        {
        }

        /// <summary>
        /// Adds three SIE columns to AccountingSystem. CreateField gets only a table and a column
        /// name, so the type and size of each column are resolved inside DM.
        /// </summary>
        [OpusDB(1634, OpusAppVer.Opus62, 1634)]
        public void Update1634()
        {
            // Each column has its own existence check, so a database that already has one or two
            // of them still gets the rest, and rerunning the step creates nothing twice.
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "ExtendedSie"))
                DM.CreateField("AccountingSystem", "ExtendedSie");
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "SieCostCenter"))
                DM.CreateField("AccountingSystem", "SieCostCenter");
            if (!DM.ObjectExist(ObjectType.Column, "AccountingSystem", "SieEmployee"))
                DM.CreateField("AccountingSystem", "SieEmployee");
        }

        /// <summary>
        /// Adds the predefined Setting row 264 to the Setting table.
        /// </summary>
        [OpusDB(1635, OpusAppVer.Opus62, 1635)]
        public void Update1635()
        {
            //Nya Setting
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                264, true);
        }

        /// <summary>
        /// Adds two predefined PermissionEntity rows, 120 and then 121. Each call is separate, so a
        /// failure on the second leaves the first in place.
        /// </summary>
        [OpusDB(1636, OpusAppVer.Opus62, 1636)]
        public void Update1636()
        {
            //Lagt till nya entiteter 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                120, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                121, true);
        }

        /// <summary>
        /// Adds PermissionEntity 122, then sets the Permission value on the matching Permission
        /// rows.
        /// </summary>
        [OpusDB(1637, OpusAppVer.Opus62, 1637)]
        public void Update1637()
        {
            //Lagt till nya entiteter 
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                122, true);

            // The entity number is put into the SQL with string.Format and must stay the same as
            // the value passed just above. Every Permission row for that entity gets 192, whatever
            // value it had before.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}",
                122));
        }

        /// <summary>
        /// Adds LastSubscriptionRisk, rebuilds the patient view and procedures, then computes a
        /// starting value for every patient from the four existing risk columns.
        /// </summary>
        [OpusDB(1638, OpusAppVer.Opus62, 1638)]
        public void Update1638()
        {
            //Lagt till nytt fält LastSubscriptionRisk
            if (!DM.ObjectExist(ObjectType.Column, "SePatientActor", "LastSubscriptionRisk"))
                DM.CreateField("SePatientActor", "LastSubscriptionRisk");

            // The Patient view has to be rebuilt before the script below runs, because that script
            // reads and writes LastSubscriptionRisk through the view. Run earlier, the view would
            // not have that column yet.
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");

            //Kalkylerar och sätter Risk i patientrutan
            StringBuilder UpdateScript = new StringBuilder();

            // Adds the four risk values per ActorID into Summa. If any of them is NULL, the sum is
            // NULL. Grouping by ActorID together with all the selected columns gives one row per
            // distinct combination, which is one row per actor when the view has one row per
            // actor.
            UpdateScript.AppendLine("SELECT ActorID, LastParodontitisRisk, LastTechnicalRisk, LastCariesRisk, LastGeneralRisk,");
            UpdateScript.AppendLine("(SUM(LastParodontitisRisk+LastTechnicalRisk + LastCariesRisk + LastGeneralRisk)) as Summa, LastSubscriptionRisk ");
            // SELECT INTO creates #tempAbRisk. It fails if a table of that name already exists in
            // the session, which is why the script drops it at the end.
            UpdateScript.AppendLine("INTO #tempAbRisk");
            UpdateScript.AppendLine("FROM Patient p");
            UpdateScript.AppendLine("GROUP by ActorId, LastParodontitisRisk,LastTechnicalRisk,LastCariesRisk,LastGeneralRisk, LastSubscriptionRisk ;");
            UpdateScript.AppendLine("UPDATE P");
            UpdateScript.AppendLine("SET P.LastSubscriptionRisk =");
            UpdateScript.AppendLine("\t(");
            UpdateScript.AppendLine("\t\tCASE ");
            // A NULL sum, for example when one risk value is missing, gives the lowest level, 1.
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa IS NULL THEN 1");
            // Sums from 0 to 13 map in pairs: 0–1 gives 1, 2–3 gives 2, and so on up to 12–13,
            // which gives 7. For example, risks 2, 1, 3 and 1 sum to 7 and give level 4.
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 0 OR TP.Summa = 1 THEN 1");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 2 OR TP.Summa = 3 THEN 2");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 4 OR TP.Summa = 5 THEN 3");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 6 OR TP.Summa = 7 THEN 4");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 8 OR TP.Summa = 9 THEN 5");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 10 OR TP.Summa = 11 THEN 6");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 12 OR TP.Summa = 13 THEN 7");
            // From 14 up each sum has its own level: 14 gives 8, 15 gives 9 and 16 gives 10. A sum
            // above 16 or below 0 matches no WHEN, so CASE returns NULL and the column is set to
            // NULL.
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 14 THEN 8");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 15 THEN 9");
            UpdateScript.AppendLine("\t\t\tWHEN TP.Summa = 16 THEN 10");
            UpdateScript.AppendLine("\t\tEND");
            UpdateScript.AppendLine("\t)");
            UpdateScript.AppendLine("\tFROM ");
            UpdateScript.AppendLine("\tPatient P ");
            UpdateScript.AppendLine("\tINNER JOIN ");
            // The inner join limits the update to patients that have a row in the temporary table,
            // which is every actor selected from the same view above.
            UpdateScript.AppendLine("\t#tempAbRisk AS TP ON P.ActorID = TP.ActorID;");
            UpdateScript.AppendLine("DROP TABLE #tempAbRisk;");

            // The whole script goes in one ExecuteSQL call. The temporary table only exists in the
            // session and batch that created it, so splitting the statements could lose
            // #tempAbRisk between them.
            MSSQLDM.ExecuteSQL(UpdateScript.ToString());
            
        }

        /// <summary>
        /// Adds the nine columns OutputFile7 to OutputFile15 to FileEcoExport, each behind its own
        /// existence check.
        /// </summary>
        [OpusDB(1639, OpusAppVer.Opus62, 1639)]
        public void Update1639()
        {
            //Lagt till nya utfilsfält 
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile7"))
                DM.CreateField("FileEcoExport", "OutputFile7");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile8"))
                DM.CreateField("FileEcoExport", "OutputFile8");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile9"))
                DM.CreateField("FileEcoExport", "OutputFile9");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile10"))
                DM.CreateField("FileEcoExport", "OutputFile10");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile11"))
                DM.CreateField("FileEcoExport", "OutputFile11");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile12"))
                DM.CreateField("FileEcoExport", "OutputFile12");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile13"))
                DM.CreateField("FileEcoExport", "OutputFile13");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile14"))
                DM.CreateField("FileEcoExport", "OutputFile14");
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile15"))
                DM.CreateField("FileEcoExport", "OutputFile15");
        }

        /// <summary>
        /// Adds InvoicingRefNo to CustomerActor, then rebuilds the customer and patient views and
        /// the select, insert and update procedures so that they are built against the table with
        /// the new column.
        /// </summary>
        [OpusDB(1640, OpusAppVer.Opus62, 1640)]
        public void Update1640()
        {
            //Fakturaunderlag
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "InvoicingRefNo"))
                DM.CreateField("CustomerActor", "InvoicingRefNo");
            
            // The three views are rebuilt before the five procedures. Keep that order when adding
            // more objects here.
            DM.CreateView("Customer");
            DM.CreateView("BPatient");
            DM.CreateView("Patient");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdateCustomer");
            DM.CreateSP("InsertCustomer");
        }

        /// <summary>
        /// Adds the Risk column to Abonnement if it is missing.
        /// </summary>
        [OpusDB(1641, OpusAppVer.Opus62, 1641)]
        public void Update1641()
        {
            //Lagt till förslag på prenumerationstyp i prenumerationsfönstret
            if (!DM.ObjectExist(ObjectType.Column, "Abonnement", "Risk"))
                DM.CreateField("Abonnement", "Risk");
        }

        /// <summary>
        /// Adds Expires and ExpiryDate to UserGroup, rebuilds the four UserGroup procedures after
        /// both columns exist, and creates the AuthorizationAssignment table if it is missing.
        /// </summary>
        [OpusDB(1642, OpusAppVer.Opus62, 1642)]
        public void Update1642()
        {
            //Lagt till stöd på per klinik i behörighetssystemet
            if (!DM.ObjectExist(ObjectType.Column, "UserGroup", "Expires"))
                DM.CreateField("UserGroup", "Expires");

            if (!DM.ObjectExist(ObjectType.Column, "UserGroup", "ExpiryDate"))
                DM.CreateField("UserGroup", "ExpiryDate");

            DM.CreateSP("SelectUserGroupById");
            DM.CreateSP("SelectUserGroupList");
            DM.CreateSP("InsertUserGroup");
            DM.CreateSP("UpdateUserGroup");

            // For a table check, the table name is passed as both the second and the third
            // argument of ObjectExist.
            if (!DM.ObjectExist(ObjectType.Table, "AuthorizationAssignment", "AuthorizationAssignment"))
                DM.CreateTable("AuthorizationAssignment");
        }

        /// <summary>
        /// Adds the predefined Setting row 265.
        /// </summary>
        [OpusDB(1643, OpusAppVer.Opus62, 1643)]
        public void Update1643()
        {
            //Lagt till default skrivare för behandlingsplan i programmets tjänster
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                265, true);
        }

        /// <summary>
        /// The same guarded creation of Abonnement.Risk as in Update1641, so it does nothing on a
        /// database where that column already exists.
        /// </summary>
        [OpusDB(1644, OpusAppVer.Opus62, 1644)]
        public void Update1644()
        {
            //Lagt till förslag på prenumerationstyp i prenumerationsfönstret
            if (!DM.ObjectExist(ObjectType.Column, "Abonnement", "Risk"))
                DM.CreateField("Abonnement", "Risk");
        }

        /// <summary>
        /// Drops OpusWeek from three tables. The check is inverted here, so a column is dropped
        /// only if it exists, and a database without it passes this step without error.
        /// </summary>
        [OpusDB(1645, OpusAppVer.Opus62, 1645)]
        public void Update1645()
        {
            //Remove unused columns
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "OpusWeek"))
                DM.DeleteField("BookingObject", "OpusWeek");
            if (DM.ObjectExist(ObjectType.Column, "Preblock", "OpusWeek"))
                DM.DeleteField("Preblock", "OpusWeek");
            if (DM.ObjectExist(ObjectType.Column, "WorkPeriod", "OpusWeek"))
                DM.DeleteField("WorkPeriod", "OpusWeek");

            // Two work period procedures and the Booking view are rebuilt after the drops, so they
            // are rebuilt against the tables without OpusWeek.
            DM.CreateSP("SelectWorkDayList");
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateView("Booking");
        }

        /// <summary>
        /// Adds CostCenter to EnterpriseActor and OptionalEmployeeNo to EmployeeActor, rebuilds
        /// their insert and update procedures, fills the new employee column, and then rebuilds the
        /// employee and enterprise views and the select procedures.
        /// </summary>
        [OpusDB(1646, OpusAppVer.Opus62, 1646)]
        public void Update1646()
        {
            //Add CostCenter to EnterpriseActor
            if (!DM.ObjectExist(ObjectType.Column, "EnterpriseActor", "CostCenter"))
                DM.CreateField("EnterpriseActor", "CostCenter");

            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");

            //Add OptionalEmployeeNo to EmployeeActor
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "OptionalEmployeeNo"))
                DM.CreateField("EmployeeActor", "OptionalEmployeeNo");
            
            // These procedures are rebuilt once OptionalEmployeeNo exists. The UPDATE that follows
            // copies EmployeeNo only into rows where OptionalEmployeeNo is null, so values already
            // set are kept and a second run changes nothing.
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");

            //Update OptionalEmployeeNo with EmployeeNo 
            MSSQLDM.ExecuteSQL("UPDATE EmployeeActor SET OptionalEmployeeNo = EmployeeNo WHERE OptionalEmployeeNo is null");

            // The employee views and select procedures are rebuilt only after the data copy. The
            // Enterprise view comes last, separate from its procedures above.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");

            DM.CreateView("Enterprise");
        }

        /// <summary>
        /// Sets SettingType to 5 on every Setting row with SettingGroupCode 5000, in one
        /// unconditional statement.
        /// </summary>
        [OpusDB(1647, OpusAppVer.Opus62, 1647)]
        public void Update1647()
        {
                          //Correct Setting.SettingType for Acount (5000) 
            MSSQLDM.ExecuteSQL(@"UPDATE Setting SET SettingType = 5 WHERE SettingGroupCode = 5000");
        }

        /// <summary>
        /// Clears LastSubscriptionRisk for all patients, but only under a condition on the
        /// Permission rows of entities 26 and 27 that is checked inside the SQL.
        /// </summary>
        [OpusDB(1648, OpusAppVer.Opus62, 1648)]
        public void Update1648()
        {
            // The DECLARE statements, the two counts and the IF are sent in one batch, because
            // T-SQL variables exist only inside the batch that declares them.
            StringBuilder str = new StringBuilder();
            str.AppendLine("declare @MyRegion1 INT;");
            str.AppendLine("SELECT @MyRegion1 = COUNT(1) FROM Permission WHERE PermissionEntity_ID = 26 AND (Permission & Permission = 32)");
            str.AppendLine("declare @MyRegion2 INT ;");
            str.AppendLine("SELECT @MyRegion2 = COUNT(1) FROM Permission WHERE PermissionEntity_ID = 27 AND (Permission & Permission = 32)");
            // The update runs only when at least one matching row exists for entity 26 and none
            // exists for entity 27. In any other case the script does nothing.
            str.AppendLine("if (@MyRegion1 > 0 And @MyRegion2 = 0)");
            str.AppendLine("begin");
            // There is no WHERE clause, so every row in the Patient view gets NULL.
            str.AppendLine("UPDATE Patient SET LastSubscriptionRisk = NULL;");
            str.AppendLine("end");
            MSSQLDM.ExecuteSQL(str.ToString());
        }

        /// <summary>
        /// Sets DefaultValue to 'true' on the single Setting row with SettingID 260. The value is
        /// stored as the text 'true'.
        /// </summary>
        [OpusDB(1649, OpusAppVer.Opus62, 1649)]
        public void Update1649()
        {
            //Ändra CashBalanceSummaryOptions till true
            MSSQLDM.ExecuteSQL("UPDATE Setting SET DefaultValue = 'true' WHERE SettingID = 260");
        }

        /// <summary>
        /// Its attribute passes OpusBuild.General as a fourth argument.
        /// </summary>
        [OpusDB(1650, OpusAppVer.Opus62, 1650, OPUS.Main.OpusBuild.General)]
        public void Update1650()
        {            //Sätter nuvarande ATBDemandAmount till 0 där det är null
            // The update runs only when SeDentalCareContractMessage exists, so a database without
            // that table passes this step. Rows that already have an ATBDemandAmount keep it.
            if (DM.ObjectExist(ObjectType.Table, "SeDentalCareContractMessage", "SeDentalCareContractMessage"))
                MSSQLDM.ExecuteSQL("UPDATE SeDentalCareContractMessage SET ATBDemandAmount = 0 WHERE ATBDemandAmount is null");
        }

        /// <summary>
        /// Adds DeliveryStatus to the SMS table if it is missing.
        /// </summary>
        [OpusDB(1651, OpusAppVer.Opus62, 1651)]
        public void Update1651()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SMS", "DeliveryStatus"))
                DM.CreateField("SMS", "DeliveryStatus");
        }

        /// <summary>
        /// Tagged with Opus60, unlike most steps around it. It sets Type 7 only on the treatment
        /// code 32100.
        /// </summary>
        [OpusDB(1652, OpusAppVer.Opus60, 1652)]
        public void Update1652()
        {
            MSSQLDM.ExecuteSQL("UPDATE TreatmentCode SET Type = 7 WHERE TreatmentCodeID = 32100");
        }

        /// <summary>
        /// Changes two content columns to opVarbinary, but only on server major versions 9 and 10.
        /// </summary>
        [OpusDB(1653, OpusAppVer.Opus62, 1653)]
        public void Update1653()
        {
            // Försöker fixa pdf:er i byggjournal
            bool is2005 = false;
            // errorCount and errorText are passed by ref to the adapter call. They are not read
            // afterwards.
            string errorText = "";
            int errorCount = 0;
            // @@microsoftversion holds the major version in its top byte, so dividing by
            // 0x01000000 (2^24) leaves only the major number.
            DataSet version = MSSQLDM.ExecuteSQLAdapter("select @@microsoftversion / 0x01000000 AS Version", ref errorCount, ref errorText);
            // If the query returns no table or no row, is2005 stays false and neither column is
            // changed.
            if (version.Tables.Count > 0 && version.Tables[0].Rows.Count > 0)
            {
                // The value is compared as a string, so it must match "10" or "9" exactly. Any
                // other major version falls to the else branch.
                if (version.Tables[0].Rows[0]["Version"].ToString() == "10")
                {
                    is2005 = true;
                }
                else
                if (version.Tables[0].Rows[0]["Version"].ToString() == "9")
                {
                    is2005 = true;
                }
                else
                {
                    is2005 = false;
                }
            }

            if (is2005)
            {
                // Both UpdateField calls pass size 0 with opVarbinary. The columns change only
                // when the flag was set above.
                DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 0);
                DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 0);
            }
        }

        /// <summary>
        /// Tagged with Opus60. It overwrites DiagnosisName for DiagnosisCode 5037 with a fixed
        /// text, so rerunning it writes the same text again.
        /// </summary>
        [OpusDB(1654, OpusAppVer.Opus60, 1654)]
        public void Update1654()
        {
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET DiagnosisName = 'Tvåtandslucka. Avsaknad av två bredvidliggande tänder varav minst en inom position 5-5 där ändstödet är bräckligt' WHERE DiagnosisCode = 5037");
        }

        /// <summary>
        /// Rebuilds the stored procedure SelectPeriodontalDeepestPocketByPatientID.
        /// </summary>
        [OpusDB(1655, OpusAppVer.Opus62, 1655)]
        public void Update1655()
        {
            //Nya storedprocedures
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        /// <summary>
        /// Each JRRestored row links an original journal row (JRORg_ID) to a restored journal row
        /// (JRRESTORED_ID). Nine UPDATE statements copy nine columns from the original row to the
        /// restored one.
        /// </summary>
        [OpusDB(1656, OpusAppVer.Opus62, 1656)]
        public void Update1656()
        {
            //Uppdatering från JRORG -> JRRestored
            StringBuilder str = new StringBuilder();
            // Each column gets its own statement with its own IS NULL filter, so only empty
            // columns are filled. For example, a restored row that has BehDato but no Takst keeps
            // its BehDato and gets only Takst. One combined statement would skip rows where any
            // single column was already set.
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.BehDato = ORG.BehDato");
            str.AppendLine("FROM");
            // The journal table is joined twice, under the aliases ORG and RESTORED. The updated
            // alias is RESTORED, so the original rows are only read.
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.BehDato is null ");
            MSSQLDM.ExecuteSQL(str.ToString());

            // A new StringBuilder is made for each statement. Reusing the old one would append the
            // next UPDATE to the text already sent and run it again.
            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.Takst = ORG.Takst");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.Takst is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.Surface = ORG.Surface");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.Surface is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.ToothPosition = ORG.ToothPosition");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.ToothPosition is null ");
            MSSQLDM.ExecuteSQL(str.ToString());

            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.InternalCode = ORG.InternalCode");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.InternalCode is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.PriceCode = ORG.PriceCode");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.PriceCode is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.DiagnosisCode = ORG.DiagnosisCode");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.DiagnosisCode is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.PriceList_GUID = ORG.PriceList_GUID");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.PriceList_GUID is null ");
            MSSQLDM.ExecuteSQL(str.ToString());


            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.InsuranceList_GUID = ORG.InsuranceList_GUID");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.InsuranceList_GUID is null ");
            MSSQLDM.ExecuteSQL(str.ToString());

            str = new StringBuilder();
            str.AppendLine("UPDATE RESTORED SET ");
            str.AppendLine("RESTORED.Price_GUID = ORG.Price_GUID");
            str.AppendLine("FROM");
            str.AppendLine("JRRestored inner join journal ORG");
            str.AppendLine("ON JRORg_ID = ORG.ID");
            str.AppendLine("INNER JOIN journal RESTORED");
            str.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            str.AppendLine("WHERE ");
            str.AppendLine("RESTORED.Price_GUID is null ");
            MSSQLDM.ExecuteSQL(str.ToString());
        }

        /// <summary>
        /// Adds ClinicID to FileEcoExport if it is missing.
        /// </summary>
        [OpusDB(1657, OpusAppVer.Opus62, 1657)]
        public void Update1657()
        {

            //Lagt till nya fält för Dublett hanteringen
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "ClinicID"))
                DM.CreateField("FileEcoExport", "ClinicID");

        }

        /// <summary>
        /// Adds the predefined Setting row 266.
        /// </summary>
        [OpusDB(1658, OpusAppVer.Opus62, 1658)]
        public void Update1658()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                266, true);
        }

        /// <summary>
        /// Rebuilds SelectWorkDayList again. It was last rebuilt in Update1645.
        /// </summary>
        [OpusDB(1659, OpusAppVer.Opus62, 1659)]
        public void Update1659()
        {
            // Fix för spärrtid
            DM.CreateSP("SelectWorkDayList");

        }

        [OpusDB(1660, OpusAppVer.Opus62, 1660)]
        public void Update1660()
        {
        }

        /// <summary>
        /// Tagged with OpusBuild.Iceland. It creates the three IsClaimMessage tables, each only if
        /// it is missing.
        /// </summary>
        [OpusDB(1661, OpusAppVer.Opus62, 1661, OPUS.Main.OpusBuild.Iceland)]
        public void Update1661()
        {
            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessage", "IsClaimMessage"))
                DM.CreateTable("IsClaimMessage");

            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessageTreatments", "IsClaimMessageTreatments"))
                DM.CreateTable("IsClaimMessageTreatments");

            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessageStatistics", "IsClaimMessageStatistics"))
                DM.CreateTable("IsClaimMessageStatistics");
        }

        /// <summary>
        /// Adds ChangeAmount to CashBalance, but only if the column does not exist.
        /// </summary>
        [OpusDB(1662, OpusAppVer.Opus62, 1662)]
        public void Update1662()
        {
            // Lagt till gammalt fält igen.
            if (!DM.ObjectExist(ObjectType.Column, "CashBalance", "ChangeAmount"))
                DM.CreateField("CashBalance", "ChangeAmount");
        }

        /// <summary>
        /// Sets TVRID to 0 on Journal rows that have a null TVRID and match all the other filters:
        /// Fordeling 'A', Status 'U', InsuranceSystem 200807, Kode above 0, a PID that is not an
        /// actor of type -32000, and an ID that appears on neither side of JrRestored. Under SQL
        /// NOT IN rules, a single NULL in one of the subquery columns makes that condition false
        /// for every row, and then nothing is updated.
        /// </summary>
        [OpusDB(1663, OpusAppVer.Opus62, 1663)]
        public void Update1663()
        {
            //Försöka rätta ATB-utfall som tappats bort i inläsningen (TVRID blev null och då kom inte ATB först)
            //Börjar gå tillbaka fr.o.m 2009-01-01 och tar bort alla ATB-utfall som inte blivit återstående återbäring.
            MSSQLDM.ExecuteSQL("UPDATE Journal SET TVRID = 0 WHERE Fordeling = 'A' AND Status = 'U' AND InsuranceSystem = 200807 AND TVRID is null AND Kode > 0 AND PID not in(SELECT ActorID FROM MainActor WHERE ActorType = -32000) AND ID not in(SELECT JrOrg_ID  FROM JrRestored) AND ID not in(SELECT JrRestored_ID FROM JrRestored) ");
        }
        
        /// <summary>
        /// Adds the predefined Setting rows 267 and 268 in two separate calls.
        /// </summary>
        [OpusDB(1664, OpusAppVer.Opus62, 1664)]
        public void Update1664()
        {
            //Uppdaterat test
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                267, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                268, true); 
        }


        [OpusDB(1665, OpusAppVer.Opus62, 1665)]
        public void Update1665()
        {
            //Uppdaterat test
        }

        /// <summary>
        /// Sets Journal.InternalCode to varchar with length 10. There is no existence check, so
        /// this runs on every pass through the step.
        /// </summary>
        [OpusDB(1666, OpusAppVer.Opus62, 1666)]
        public void Update1666()
        {
            //Ändring av fält InternCode i Journal till 10 tecken
            DM.UpdateField("Journal", "InternalCode", FieldType.opVarchar , 10);
        }

        [OpusDB(1667, OpusAppVer.Opus62, 1667)]
        public void Update1667()
        {
            //Uppdaterat test
        }

        /// <summary>
        /// Adds nine history columns to CustomerHistory, each behind its own check. After that it
        /// rebuilds UpdatePatient and UpdatePatientSe so they are built against the extended table.
        /// </summary>
        [OpusDB(1668, OpusAppVer.Opus62, 1668)]
        public void Update1668()
        {
            //Lägg till RegistartionDate, User_ID till patienthistorik
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegDate"))
                DM.CreateField("CustomerHistory", "RegDate");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "User_ID"))
                DM.CreateField("CustomerHistory", "User_ID");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "HaveNBActor"))
                DM.CreateField("CustomerHistory", "HaveNBActor");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "AnaesthesiaWanted"))
                DM.CreateField("CustomerHistory", "AnaesthesiaWanted");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegQuitted"))
                DM.CreateField("CustomerHistory", "RegQuitted");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegMoved"))
                DM.CreateField("CustomerHistory", "RegMoved");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegDeceased"))
                DM.CreateField("CustomerHistory", "RegDeceased");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "SMS"))
                DM.CreateField("CustomerHistory", "SMS");
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "HealthGroup"))
                DM.CreateField("CustomerHistory", "HealthGroup");

            DM.CreateSP("UpdatePatient");
            DM.CreateSP("UpdatePatientSe");
                     

        }

        /// <summary>
        /// Rebuilds UpdatePatientSe once more, after Update1668 has done so.
        /// </summary>
        [OpusDB(1669, OpusAppVer.Opus62, 1669)]
        public void Update1669()
        {
            //Ny Store Procedure
            DM.CreateSP("UpdatePatientSe");
        }

        [OpusDB(1670, OpusAppVer.Opus62, 1670)]
        public void Update1670()
        {
        }

        [OpusDB(1671, OpusAppVer.Opus62, 1671)]
        public void Update1671()
        {
        }

        /// <summary>
        /// Tagged with Opus70. It runs the named conversion Convert7000_ConvertTo70 first, then
        /// creates FileItem and lnkDentalRecordFileItem if they are missing.
        /// </summary>
        [OpusDB(1672, OpusAppVer.Opus70, 1672)]
        public void Update1672()
        {
            DM.RunConvert("Convert7000_ConvertTo70");

            //Lagt till objektet FileItem i registeringen
            if (!DM.ObjectExist(ObjectType.Table, "FileItem", "FileItem"))
                DM.CreateTable("FileItem");
            
            // The link table is created after FileItem, in the same step.
            if (!DM.ObjectExist(ObjectType.Table, "lnkDentalRecordFileItem", "lnkDentalRecordFileItem"))
                DM.CreateTable("lnkDentalRecordFileItem");
        }

        [OpusDB(1673, OpusAppVer.Opus62, 1673, OPUS.Main.OpusBuild.General)]
        public void Update1673()
        {
        }

        /// <summary>
        /// Tagged with Opus70. It adds ItemCode row 108 and then TreatmentCode row 112.
        /// </summary>
        [OpusDB(1674, OpusAppVer.Opus70, 1674)]
        public void Update1674()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
               108, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
               112, true);
        }

        /// <summary>
        /// Sets EnhetsID and KassaID in SExport to varchar with length 10. Neither change is
        /// guarded, so both run every time.
        /// </summary>
        [OpusDB(1675, OpusAppVer.Opus62, 1675)]
        public void Update1675()
        {
            //Ändrat Enhetsfältet i SEXPORT profilen
            DM.UpdateField("SExport", "EnhetsID", FieldType.opVarchar, 10);
            DM.UpdateField("SExport", "KassaID", FieldType.opVarchar, 10);
        }

        /// <summary>
        /// Creates the named index on BaseBookingObject. Unlike the column and table steps, there
        /// is no ObjectExist check before it.
        /// </summary>
        [OpusDB(1676, OpusAppVer.Opus62, 1676)]
        public void Update1676()
        {
            // Index för BaseBookingObject
            DM.CreateIndex("BaseBookingObject", "IX_BaseBookingObject_BaseBookingID_Busy");
            
        }

        /// <summary>
        /// Adds three predefined rows in this order: ItemCodeGroup 16, then ItemCode 109, then
        /// TreatmentCode 113. The group is added before the codes listed as belonging to it.
        /// </summary>
        [OpusDB(1677, OpusAppVer.Opus70, 1677)]
        public void Update1677()
        {
            // Ny frekvens för preventiv behandling och ny preventiv åtgärd som tillhör denna frekvens
            //Ny frekvens
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"],
               16, true);

            //Ny Åtgård
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"],
              109, true);

            //Ny Åtgärd för inloggning av frekvens
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"],
              113, true);
            

        }

        /// <summary>
        /// Adds the predefined Setting rows 269 and 270.
        /// </summary>
        [OpusDB(1678, OpusAppVer.Opus62, 1678)]
        public void Update1678()
        {
            //Ny Preference till modul firstime
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                269, true);

            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                270, true);
        }

        /// <summary>
        /// Adds SMSReminder to BookingObject, then rebuilds the Booking view and the booking insert
        /// and update procedures, so they are built against the table with the new column.
        /// </summary>
        [OpusDB(1679, OpusAppVer.Opus62, 1679)]
        public void Update1679()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "SMSReminder"))
                DM.CreateField("BookingObject", "SMSReminder");

            DM.CreateView("Booking");
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");
        }

        [OpusDB(1680, OpusAppVer.Opus62, 1680)]
        public void Update1680()
        {
            
        }        
    }
}

/*
 * Holds the database upgrade steps numbered 1843 to 1879, each a public method tagged with an
 * OpusDB attribute that gives the step number twice, an OpusAppVer value and an OpusBuild value.
 * Most steps call DM helpers such as CreateField, CreateForeignKey, CreateIndex, DeleteSP and
 * DeleteTable, and first ask ObjectExist whether the object is there, so running a step again
 * leaves an upgraded database as it is. Other steps send raw T-SQL through MSSQLDM.ExecuteSQL, or
 * call CreateSP, CreateView or UpdatePreDefValue, with no such check. The steps share no fields;
 * each works only on the database. Inside a step the calls run top to bottom, and several steps
 * depend on that order, such as columns before their foreign keys or procedures before the table
 * they use.
 */
using System;
using OPUS.Main;
using OPUS.BusinessLogic;
using System.Windows.Forms;
using System.Text;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        
         #region  opusUpdate methods

        /// <summary>
        /// Calls CreateSP for the insert and update recall procedures with no ObjectExist check,
        /// unlike the column steps below, so both calls happen on every run of this step.
        /// </summary>
        [OpusDB(1843, OpusAppVer.Opus71, 1843, OPUS.Main.OpusBuild.General)]
        public void Update1843()
        {
            DM.CreateSP("InsertRecall");
            DM.CreateSP("UpdateRecall");   
        }

        /// <summary>
        /// Step 1844 has an empty body; only its attribute carries anything.
        /// </summary>
        [OpusDB(1844, OpusAppVer.Opus71, 1844, OPUS.Main.OpusBuild.General)]
        public void Update1844()
        {
        }
        
        /// <summary>
        /// Tagged Opus71, while the neighbouring MessageCentral column steps 1846 and 1849 are
        /// tagged Opus70.
        /// </summary>
        [OpusDB(1845, OpusAppVer.Opus71, 1845, OPUS.Main.OpusBuild.General)]
        public void Update1845()
        {
            // Each column is created only when missing, so running the step again on a database
            // that already has it does nothing.
            if (! DM.ObjectExist(ObjectType.Column, "MessageCentral", "TimeRequestStatus"))
            {
                // CreateField gets only the table and column names here; no type or size is passed
                // in this call.
                DM.CreateField("MessageCentral", "TimeRequestStatus");
            }
        }

        /// <summary>
        /// Adds four ID columns to MessageCentral, then one foreign key for each, all inside one
        /// step.
        /// </summary>
        [OpusDB(1846, OpusAppVer.Opus70, 1846, OPUS.Main.OpusBuild.General)]
        public void Update1846()
        {
            // The four ID columns are added before the foreign keys below, because each key needs
            // its column to exist.
            if (! DM.ObjectExist(ObjectType.Column, "MessageCentral", "User_ID"))
            {
                DM.CreateField("MessageCentral", "User_ID");
            }

            // Each column has its own check, so a database that already has some of the four gets
            // only the ones it lacks.
            if (! DM.ObjectExist(ObjectType.Column, "MessageCentral", "Business_ID"))
            {
                DM.CreateField("MessageCentral", "Business_ID");
            }

            if (! DM.ObjectExist(ObjectType.Column, "MessageCentral", "Employee_ID"))
            {
                DM.CreateField("MessageCentral", "Employee_ID");
            }

            if (! DM.ObjectExist(ObjectType.Column, "MessageCentral", "Customer_ID"))
            {
                DM.CreateField("MessageCentral", "Customer_ID");
            }
            
            //skapa forngnycklar
            if (! DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_User_ID"))
            {
                // The keys are also checked one by one, so a database holding, say, only
                // FK_MessageCentral_User_ID gets just the other three.
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_User_ID");
            }
            
            if (! DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Business_ID"))
            {
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Business_ID");
            }
            
            if (! DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Employee_ID"))
            {
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Employee_ID");
            }
            
            if (! DM.ObjectExist(ObjectType.ForeignKey, "MessageCentral", "FK_MessageCentral_Customer_ID"))
            {
                DM.CreateForeignKey("MessageCentral", "FK_MessageCentral_Customer_ID");
            }
        }
        
        /// <summary>
        /// Changes two WorkerGroup rows through one UPDATE, with no existence check, so every run
        /// writes the values again.
        /// </summary>
        [OpusDB(1847, OpusAppVer.Opus70, 1847, OPUS.Main.OpusBuild.General)]
        public void Update1847()
        {
            // The StringBuilder only joins the pieces of one statement; the "\n" endings just
            // split it into lines and do not change the SQL.
            StringBuilder sbSQL = new StringBuilder();
            sbSQL.Append("UPDATE WorkerGroup \n");
            // Both worker groups get the same ID range, 1001 to 9999.
            sbSQL.Append("SET    BIDStart = 1001, \n");
            sbSQL.Append("       BIDEnd = 9999, \n");
            // The next ID comes from another group's row. The subquery reads it before the update,
            // so both groups get the same starting value.
            sbSQL.Append("       NesteBID = (SELECT NesteBID \n");
            sbSQL.Append("                   FROM   WorkerGroup \n");
            // The subquery is a scalar subquery: if no row has WGID 738264 it gives NULL and both
            // target rows get a NULL NesteBID, and if more than one row matched, SQL Server would
            // raise an error instead of updating.
            sbSQL.Append("                   WHERE  WGID = 738264) \n");
            // Rows whose WGID is not in the list keep their range and next ID.
            sbSQL.Append("WHERE  WGID IN ( 585265, 626238 ) ");

            // The whole statement is sent as one batch in a single ExecuteSQL call.
            MSSQLDM.ExecuteSQL(sbSQL.ToString());
        }

        /// <summary>
        /// Replaces the stored query text of three pivot report sources and the column mapping XML
        /// of four, each row picked by its GUID.
        /// </summary>
        [OpusDB(1848, OpusAppVer.Opus70, 1848, OPUS.Main.OpusBuild.General)]
        public void Update1848()
        {
            // SET LANGUAGE inside the stored command fixes the session's date format, so
            // @StartDate and @Enddate are read as day-month-year whatever the server's default
            // language is.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotEconomy WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            // Same command text pattern for the dental source; the extra space before SELECT makes
            // no difference to T-SQL.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\"  SELECT * FROM PivotDental WHERE DRDate Between @StartDate AND @Enddate or @StartDate is null' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            // The booking source filters on BookingStart instead of DRDate. When @StartDate is
            // null the OR makes the WHERE true for every row, so the whole view comes back, for
            // example when no date range is chosen.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET CommandTSQL = 'SET LANGUAGE \"British English\" SELECT * FROM PivotBooking WHERE BookingStart Between @StartDate AND @Enddate or @StartDate is null'  WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");

            // Each report source is found by its fixed GUID. The XML from Staticvalues is placed
            // between single quotes in the SQL text.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='"+ Staticvalues.PivotPatient_NO() +"' WHERE PivotGridReportSourceGUID = '56DE0811-F681-48B6-8D76-1B3F68BE05B1' ");
            // The economy, dental and booking sources get both new command text above and a new
            // mapping here, while the patient source only gets its mapping.
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='"+ Staticvalues.PivotEconomy_NO() +"' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='"+ Staticvalues.PivotDental_NO() +"' WHERE PivotGridReportSourceGUID = '01DDF3E0-D855-4243-8947-294C65349961' ");
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='"+ Staticvalues.PivotBooking_NO() +"' WHERE PivotGridReportSourceGUID = '2C837B18-7495-4357-9AE4-EF8374200B2A' ");
        }

        /// <summary>
        /// Brings MessageCentral.MessageBase64 to one shape whether or not the column existed
        /// before this step.
        /// </summary>
        [OpusDB(1849, OpusAppVer.Opus70, 1849, OPUS.Main.OpusBuild.General)]
        public void Update1849()
        {
            // Databases without the column get it created. Where it already exists, its definition
            // is changed instead, so both paths end with the same column.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageBase64"))
            {
                DM.CreateField("MessageCentral", "MessageBase64");
            }
            else
            {
                // This branch runs only for a column that existed before the step; a column just
                // made by CreateField skips it.
                DM.UpdateField("MessageCentral", "MessageBase64", FieldType.opVarchar, 0, true);
            }
        }

        /// <summary>
        /// Step 1850 has an empty body, like 1844.
        /// </summary>
        [OpusDB(1850, OpusAppVer.Opus70, 1850, OPUS.Main.OpusBuild.General)]
        public void Update1850()
        {
        }

        /// <summary>
        /// Steps 1851 and 1852 make the same CreateSP call for SelectGhostBookingDynamic; they
        /// differ only in OpusAppVer, Opus70 here.
        /// </summary>
        [OpusDB(1851, OpusAppVer.Opus70, 1851, OPUS.Main.OpusBuild.General)]
        public void Update1851()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// Same call as step 1851, tagged Opus71.
        /// </summary>
        [OpusDB(1852, OpusAppVer.Opus71, 1852, OPUS.Main.OpusBuild.General)]
        public void Update1852()
        {
            DM.CreateSP("SelectGhostBookingDynamic");
        }

        /// <summary>
        /// Turns the two remittance deadline columns of MessageCentral into one. Nothing copies
        /// data from the dropped columns into RemittanceDeadline.
        /// </summary>
        [OpusDB(1853, OpusAppVer.Opus70, 1853, OPUS.Main.OpusBuild.General)]
        public void Update1853()
        {
            // The two old deadline columns are dropped and replaced by the single
            // RemittanceDeadline column. Each drop only runs when the column is still present.
            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceAckDeadline"))
            {
                DM.DeleteField("MessageCentral", "RemittanceAckDeadline");
            }

            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceResponseDeadline"))
            {
                DM.DeleteField("MessageCentral", "RemittanceResponseDeadline");
            }

            // The create has its own check, apart from the drops, so a database that already has
            // RemittanceDeadline but still holds an old column loses the old one and keeps the new
            // one.
            if(!DM.ObjectExist(ObjectType.Column, "MessageCentral", "RemittanceDeadline"))
            {
                DM.CreateField("MessageCentral", "RemittanceDeadline");
            }
        }
       
        /// <summary>
        /// For tables and stored procedures, ObjectExist is given the object's name in both name
        /// arguments.
        /// </summary>
        [OpusDB(1854, OpusAppVer.Opus70, 1854, OPUS.Main.OpusBuild.General)]
        public void Update1854()
        {
            // The table is created only when it does not exist, so an existing MessageInfo table
            // and its rows are kept.
            if (!DM.ObjectExist(ObjectType.Table, "MessageInfo", "MessageInfo"))
            {
                DM.CreateTable("MessageInfo");
            }
        }

        /// <summary>
        /// Removes links to resources of ResourceType 2 and drops three procedures if they exist.
        /// </summary>
        [OpusDB(1855, OpusAppVer.Opus70, 1855, OPUS.Main.OpusBuild.General)]
        public void Update1855()
        {
            // Deletes employee and planner links to resources of type 2 before the procedures
            // below are dropped.
            MSSQLDM.ExecuteSQL("DELETE FROM lnkEmployeeResource WHERE Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceType = 2)");            
            // The two DELETEs have no check of their own, but once the links are gone they match
            // no rows, so a rerun changes nothing.
            MSSQLDM.ExecuteSQL("DELETE FROM lnkPlannerResource WHERE Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceType = 2)");

            // Each drop has its own ObjectExist check, so a database lacking some of the three
            // procedures still loses the rest.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectResourceList", "SelectResourceList"))
            {
                DM.DeleteSP("SelectResourceList");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPlannerNoteDynamic", "SelectPlannerNoteDynamic"))
            {
                DM.DeleteSP("SelectPlannerNoteDynamic");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPlannerNoteList", "SelectPlannerNoteList"))
            {
                DM.DeleteSP("SelectPlannerNoteList");
            }
        }

        /// <summary>
        /// Tagged Opus71; adds a column to EmployeeActor, then rebuilds the employee views and
        /// procedures.
        /// </summary>
        [OpusDB(1856, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General)]
        public void Update1856()
        {
            // The new column has to exist before the views and procedures below are created from
            // it.
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "WorkPeriodNoBusiness"))
            {
                DM.CreateField("EmployeeActor", "WorkPeriodNoBusiness");
            }

            // Employee views are created before the procedures that read employees through them.
            DM.CreateView("EmployeeSimple");
            // Neither CreateView nor the three CreateSP calls below has an ObjectExist check, so
            // all five run every time the step runs.
            DM.CreateView("Employee");
            // The procedures come in the order select by ID, update, insert, all after both views.
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        /// <summary>
        /// Same CreateSP call for InsertGhostBooking as step 1863, tagged Opus70 here.
        /// </summary>
        [OpusDB(1857, OpusAppVer.Opus70, 1857, OPUS.Main.OpusBuild.General)]
        public void Update1857()
        {
            DM.CreateSP("InsertGhostBooking");
        }

        /// <summary>
        /// One CreateSP call for SelectEmployeeList, tagged Opus71.
        /// </summary>
        [OpusDB(1858, OpusAppVer.Opus71, 1858, OPUS.Main.OpusBuild.General)]
        public void Update1858()
        {
            DM.CreateSP("SelectEmployeeList");
            
        }

        /// <summary>
        /// Tagged Opus62, the lowest OpusAppVer in this file. Sets up a temporary procedure named
        /// Tempprocedure, runs it once, then drops it, all through three ExecuteSQL calls.
        /// </summary>
        [OpusDB(1859, OpusAppVer.Opus62, 1859, OPUS.Main.OpusBuild.General)]
        public void Update1859()
        { 
            // CREATE PROCEDURE must be the only statement in its T-SQL batch, which is why the
            // body goes alone in this builder and the EXEC and DROP below are sent as separate
            // calls.
            StringBuilder sbSQL = new StringBuilder();
            // Defines a temporary procedure that merges duplicate non-standard health fields and
            // renumbers their codes in steps of 10.
            sbSQL.Append("CREATE PROCEDURE Tempprocedure \n");
            sbSQL.Append("AS \n");
            sbSQL.Append("  DECLARE @LastCode INT \n");
            sbSQL.Append(" \n");
            // The cursor below starts from the lowest non-standard code, so @LastCode begins one
            // step of 10 below it and the first field keeps its code.
            sbSQL.Append("  SET @LastCode = (SELECT Min(Code) \n");
            sbSQL.Append("                   FROM   HealthField \n");
            // If HealthField has no non-standard rows, Min gives NULL and so does @LastCode,
            // cursor C1 finds no rows, and the loop never runs, leaving both tables as they were.
            sbSQL.Append("                   WHERE  IsStandard = 0) - 10 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  --Gå igenom alla icke standardfält \n");
            // Fields are walked in order of their lowest code, so renumbering never moves a field
            // past one that comes after it.
            sbSQL.Append("  DECLARE C1 CURSOR FORWARD_ONLY FOR \n");
            sbSQL.Append("    SELECT DISTINCT FieldName, \n");
            // mincode is the lowest code among all rows that share a name, so a field listed under
            // several codes is handled once, under its first code.
            sbSQL.Append("                    Min(Code) AS mincode \n");
            sbSQL.Append("    FROM   HealthField \n");
            sbSQL.Append("    WHERE  IsStandard = 0 \n");
            sbSQL.Append("    GROUP  BY FieldName \n");
            sbSQL.Append("    ORDER  BY mincode \n");
            sbSQL.Append("  DECLARE @FieldName VARCHAR(50), \n");
            sbSQL.Append("          @MinCode   INT \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  OPEN C1 \n");
            sbSQL.Append(" \n");
            // The usual cursor pattern: one FETCH before the loop and one at its end;
            // @@FETCH_STATUS stops being 0 once the rows run out.
            sbSQL.Append("  FETCH C1 INTO @FieldName, @MinCode \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            sbSQL.Append("    BEGIN \n");
            sbSQL.Append("        --Om det finns fler med samma namn \n");
            // Only names used by more than one HealthField row are merged. A unique name skips
            // straight to renumbering.
            sbSQL.Append("        IF (SELECT Count(*) \n");
            sbSQL.Append("            FROM   HealthField \n");
            sbSQL.Append("            WHERE  FieldName = @FieldName) > 1 \n");
            sbSQL.Append("          BEGIN \n");
            sbSQL.Append("              --Gå igenom alla med samma namn som är markerade \n");
            // Collects each health record that has a checked value under any later duplicate code
            // of this name.
            sbSQL.Append("              DECLARE C2 CURSOR FORWARD_ONLY FOR \n");
            // C2 is declared inside the loop and deallocated before the next pass, so the same
            // cursor name can be declared again for the next field name.
            sbSQL.Append("                SELECT Health_ID \n");
            sbSQL.Append("                FROM   HealthProp \n");
            sbSQL.Append("                WHERE  PropCode > @MinCode \n");
            sbSQL.Append("                       AND PropCode IN (SELECT Code \n");
            sbSQL.Append("                                        FROM   HealthField \n");
            sbSQL.Append("                                        WHERE  FieldName = @FieldName) \n");
            // Only rows with PropValue 1 are picked. A health record that ticked two duplicate
            // codes, for example 130 and 135 of the same name, appears twice in C2.
            sbSQL.Append("                       AND PropValue = 1 \n");
            sbSQL.Append("              DECLARE @HealthID INT \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              OPEN C2 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              FETCH C2 INTO @HealthID \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              WHILE( @@FETCH_STATUS = 0 ) \n");
            sbSQL.Append("                BEGIN \n");
            sbSQL.Append("                    --sätt värdet på första raden \n");
            // Carries the checked value over to the row with the lowest code, or moves one checked
            // duplicate row there when that code has no row, so no tick is lost when the duplicates
            // are deleted below.
            sbSQL.Append("                    IF EXISTS (SELECT * \n");
            sbSQL.Append("                               FROM   HealthProp \n");
            sbSQL.Append("                               WHERE  Health_ID = @HealthID \n");
            sbSQL.Append("                                      AND PropCode = @MinCode) \n");
            // Example: record 7 has PropValue 0 at code 100 and 1 at code 130; its code 100 row is
            // set to 1 here, and the code 130 row is removed by the DELETE further down.
            sbSQL.Append("                    UPDATE HealthProp \n");
            sbSQL.Append("                    SET    PropValue = 1 \n");
            sbSQL.Append("                    WHERE  Health_ID = @HealthID \n");
            sbSQL.Append("                           AND PropCode = @MinCode \n");
            sbSQL.Append("                    ELSE \n");
            // TOP (1) moves only one ticked row. When a record has two ticked duplicates, the
            // first pass moves one to @MinCode, and the second pass finds that row and takes the
            // UPDATE branch above instead.
            sbSQL.Append("                    UPDATE TOP (1) HealthProp \n");
            sbSQL.Append("                    SET    PropCode = @MinCode \n");
            sbSQL.Append("                    WHERE  Health_ID = @HealthID \n");
            sbSQL.Append("                           AND PropCode > @MinCode \n");
            sbSQL.Append("                           AND PropCode IN (SELECT Code \n");
            sbSQL.Append("                                            FROM   HealthField \n");
            sbSQL.Append("                                            WHERE  FieldName = @FieldName) \n");
            sbSQL.Append("                           AND PropValue = 1 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("                    FETCH C2 INTO @HealthID \n");
            sbSQL.Append("                END \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              CLOSE C2 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              DEALLOCATE C2 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              --radera alla som har samma namn då värdena förts över till första raden \n");
            // The duplicate HealthProp rows must go before their HealthField rows, so no value
            // points to a code that no longer exists.
            sbSQL.Append("              DELETE FROM HealthProp \n");
            sbSQL.Append("              WHERE  PropCode > @MinCode \n");
            sbSQL.Append("                     AND PropCode IN (SELECT Code \n");
            sbSQL.Append("                                      FROM   HealthField \n");
            sbSQL.Append("                                      WHERE  FieldName = @FieldName) \n");
            sbSQL.Append(" \n");
            // The row at @MinCode is kept and only higher codes with this name are removed,
            // leaving one HealthField row for the name.
            sbSQL.Append("              DELETE FROM HealthField \n");
            sbSQL.Append("              WHERE  FieldName = @FieldName \n");
            sbSQL.Append("                     AND Code > @MinCode \n");
            sbSQL.Append("          END \n");
            sbSQL.Append(" \n");
            // Example: lowest codes 100, 130 and 135 give @LastCode 90. Then 100 stays, 130
            // becomes 110 and 135 becomes 120.
            sbSQL.Append("        --Sätter ner code-värdet till nästa 10-tal \n");
            // A field already on the next step of 10 keeps its code and only moves @LastCode
            // forward.
            sbSQL.Append("        IF @MinCode = ( @LastCode + 10 ) \n");
            sbSQL.Append("          BEGIN \n");
            // The field keeps its code; only the running counter catches up to it.
            sbSQL.Append("              SET @LastCode = @MinCode \n");
            sbSQL.Append("          END \n");
            sbSQL.Append("        ELSE \n");
            sbSQL.Append("          BEGIN \n");
            // HealthProp and HealthField are both moved to the new code, so values stay linked to
            // their field.
            sbSQL.Append("              UPDATE HealthProp \n");
            sbSQL.Append("              SET    PropCode = ( @LastCode + 10 ) \n");
            sbSQL.Append("              WHERE  PropCode = @MinCode \n");
            sbSQL.Append(" \n");
            sbSQL.Append("              UPDATE HealthField \n");
            sbSQL.Append("              SET    Code = ( @LastCode + 10 ) \n");
            sbSQL.Append("              WHERE  Code = @MinCode \n");
            sbSQL.Append(" \n");
            // Both branches leave @LastCode equal to the code the field now has, so each pass
            // moves it forward by exactly 10.
            sbSQL.Append("              SET @LastCode = @LastCode + 10 \n");
            sbSQL.Append("          END \n");
            sbSQL.Append(" \n");
            sbSQL.Append("        FETCH C1 INTO @FieldName, @MinCode \n");
            sbSQL.Append("    END \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  CLOSE C1 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  DEALLOCATE C1 \n");
            sbSQL.Append(" \n");
            sbSQL.Append("  RETURN \n");

            // This call only defines the procedure; nothing in HealthField or HealthProp changes
            // until the EXEC below.
            MSSQLDM.ExecuteSQL(sbSQL.ToString());
            MSSQLDM.ExecuteSQL("EXEC Tempprocedure ");
            // Dropping the procedure right after its one run frees the name Tempprocedure again.
            MSSQLDM.ExecuteSQL("DROP PROCEDURE Tempprocedure ");
        }
        

        /// <summary>
        /// Adds the StudentJournal_Research entity from the predefined PermissionEntity data,
        /// passing the enum value cast to int, with the same true flag as the calls in step 1860.
        /// </summary>
        [OpusDB(1861, OpusAppVer.Opus71, 1861, OPUS.Main.OpusBuild.General)]
        public void Update1861()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Research, true);
        }
        
        /// <summary>
        /// Unlike step 1849, nothing checks that ICD10.Tekst60N exists before UpdateField is
        /// called.
        /// </summary>
        [OpusDB(1862, OpusAppVer.Opus71, 1862, OPUS.Main.OpusBuild.General)]
        public void Update1862()
        {
            // Changes the column type of Tekst60N through UpdateField, with the same arguments
            // used for MessageBase64.
            DM.UpdateField("ICD10", "Tekst60N", FieldType.opVarchar, 0, true);
        }

        [OpusDB(1863, OpusAppVer.Opus71, 1863, OPUS.Main.OpusBuild.General)]
        public void Update1863()
        {
            DM.CreateSP("InsertGhostBooking");
        }

        /// <summary>
        /// The last argument here is false, while steps 1849 and 1862 pass true.
        /// </summary>
        [OpusDB(1864, OpusAppVer.Opus71, 1864, OPUS.Main.OpusBuild.General)]
        public void Update1864()
        {
            // The column is widened to 300 before both procedures are created, so their parameter
            // can hold the longer names.
            DM.UpdateField("HealthField", "FieldName", FieldType.opVarchar, 300, false);
            // Neither procedure is checked first, so both CreateSP calls run on every run of this
            // step.
            DM.CreateSP("UpdateHealthField");
            DM.CreateSP("InsertHealthField");
        }

        /// <summary>
        /// Adds MessageRoutingType to MessageCentral only when ObjectExist reports it missing.
        /// </summary>
        [OpusDB(1865, OpusAppVer.Opus70, 1865, OPUS.Main.OpusBuild.General)]
        public void Update1865()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageRoutingType"))
            {
                DM.CreateField("MessageCentral", "MessageRoutingType");
            }
        }

        /// <summary>
        /// The UPDATE matches the row by its fixed ID; if no row has PermissionEntityID 145 it
        /// changes nothing and nothing reports it.
        /// </summary>
        [OpusDB(1866, OpusAppVer.Opus71, 1866, OPUS.Main.OpusBuild.General)]
        public void Update1866()
        {
            // Fixed text for the permission with ID 145. The text is stored in Norwegian.
            MSSQLDM.ExecuteSQL(@"UPDATE PermissionEntity SET Name='Tilgang til å signere og godkjenne student journal', Description='Tilgang til å signere og godkjenne student journallinjer' WHERE PermissionEntityID=145");
        }
        
        /// <summary>
        /// Adds Enterprise_ID to MessageCentral only if it is not already there; unlike the ID
        /// columns of step 1846, no foreign key follows.
        /// </summary>
        [OpusDB(1867, OpusAppVer.Opus70, 1867, OPUS.Main.OpusBuild.General)]
        public void Update1867()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Enterprise_ID"))
            {
                DM.CreateField("MessageCentral", "Enterprise_ID");
            }
        }
        

        /// <summary>
        /// Step 1869 has an empty body.
        /// </summary>
        [OpusDB(1869, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General)]
        public void Update1869()
        {
        }

        /// <summary>
        /// Step 1870 has an empty body, tagged Opus71.
        /// </summary>
        [OpusDB(1870, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General)]
        public void Update1870()
        {
        }

        /// <summary>
        /// Adds ExternalMessageId to MessageCentral only when the column is missing.
        /// </summary>
        [OpusDB(1871, OpusAppVer.Opus70, 1871, OPUS.Main.OpusBuild.General)]
        public void Update1871()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "ExternalMessageId"))
            {
                DM.CreateField("MessageCentral", "ExternalMessageId");
            }
        }

        [OpusDB(1872, OpusAppVer.Opus71, 1872, OPUS.Main.OpusBuild.General)]
        public void Update1872()
        {
            // Preblock gets its new column first. The preblock and preblock model procedures below
            // are then dropped one by one, each only if it exists.
            if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Exported"))
            {
                DM.CreateField("Preblock", "Exported");
            }

            // The model procedures go first, then the Preblock ones, each group in insert, update,
            // delete order; because every drop has its own check, a partly cleaned database just
            // loses whatever is still there.
            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertPreblockModel", "InsertPreblockModel"))
            {
                DM.DeleteSP("InsertPreblockModel");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePreblockModel", "UpdatePreblockModel"))
            {
                DM.DeleteSP("UpdatePreblockModel");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletePreblockModel", "DeletePreblockModel"))
            {
                DM.DeleteSP("DeletePreblockModel");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockModelItemCodeGroup", "InsertlnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("InsertlnkPreblockModelItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockModelItemCodeGroup", "UpdatelnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("UpdatelnkPreblockModelItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockModelItemCodeGroup", "DeletelnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("DeletelnkPreblockModelItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockModelBookingCategory", "InsertlnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("InsertlnkPreblockModelBookingCategory");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockModelBookingCategory", "UpdatelnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("UpdatelnkPreblockModelBookingCategory");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockModelBookingCategory", "DeletelnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("DeletelnkPreblockModelBookingCategory");
            }

            // The second nine drops follow the same pattern as the nine model drops above:
            // Preblock itself, then its item code group links, then its booking category links.
            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertPreblock", "InsertPreblock"))
            {
                DM.DeleteSP("InsertPreblock");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePreblock", "UpdatePreblock"))
            {
                DM.DeleteSP("UpdatePreblock");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletePreblock", "DeletePreblock"))
            {
                DM.DeleteSP("DeletePreblock");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockItemCodeGroup", "InsertlnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("InsertlnkPreblockItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockItemCodeGroup", "UpdatelnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("UpdatelnkPreblockItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockItemCodeGroup", "DeletelnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("DeletelnkPreblockItemCodeGroup");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockBookingCategory", "InsertlnkPreblockBookingCategory"))
            {
                DM.DeleteSP("InsertlnkPreblockBookingCategory");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockBookingCategory", "UpdatelnkPreblockBookingCategory"))
            {
                DM.DeleteSP("UpdatelnkPreblockBookingCategory");
            }

            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockBookingCategory", "DeletelnkPreblockBookingCategory"))
            {
                DM.DeleteSP("DeletelnkPreblockBookingCategory");
            }

        }

        [OpusDB(1873, OpusAppVer.Opus71, 1873, OPUS.Main.OpusBuild.General)]
        public void Update1873()
        {
            // The procedures that use BookingDuration are dropped before the table itself.
            if(DM.ObjectExist(ObjectType.StoredProcedure, "InsertBookingDuration", "InsertBookingDuration"))
            {
                DM.DeleteSP("InsertBookingDuration");
            }
            
            if(DM.ObjectExist(ObjectType.StoredProcedure, "UpdateBookingDuration", "UpdateBookingDuration"))
            {
                DM.DeleteSP("UpdateBookingDuration");
            }
            
            if(DM.ObjectExist(ObjectType.StoredProcedure, "DeleteBookingDuration", "DeleteBookingDuration"))
            {
                DM.DeleteSP("DeleteBookingDuration");
            }

            if(DM.ObjectExist(ObjectType.Table, "BookingDuration", "BookingDuration"))
            {
                DM.DeleteTable("BookingDuration");
            }

            // The check constraint on MainActor is removed only if it is still there.
            if(DM.ObjectExist(ObjectType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType"))
            {
                // DeleteConstraint is given the constraint type as well as the table and name,
                // matching the ObjectType.CheckConstraint check just above.
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType");
            }
        }

        /// <summary>
        /// One CreateSP call for InsertBookingImport with no check, tagged Opus70.
        /// </summary>
        [OpusDB(1874, OpusAppVer.Opus70, 1874, OPUS.Main.OpusBuild.General)]
        public void Update1874()
        {
            DM.CreateSP("InsertBookingImport");
        }
        
        [OpusDB(1875, OpusAppVer.Opus70, 1875, OPUS.Main.OpusBuild.General)]
        public void Update1875()
        {
            //Vi ska öka storleken på namn i messagecentral till 150. Allt lagrar vi som nvarchar så dubbelt upp ska inne vara problem för fbess
            if(DM.ObjectExist(ObjectType.Column, "MessageCentral", "Receivername"))
            {
                // UpdateField is called with four arguments here, without the trailing bool that
                // steps 1849, 1862 and 1864 pass.
                DM.UpdateField("MessageCentral", "Receivername", FieldType.opVarchar, 150);
            }

            // Each of the four columns is checked on its own, so a database lacking one still has
            // the other three set to 150.
            if(DM.ObjectExist(ObjectType.Column, "MessageCentral", "Sendername"))
            {
                DM.UpdateField("MessageCentral", "Sendername", FieldType.opVarchar, 150);
            }

            if(DM.ObjectExist(ObjectType.Column, "MessageCentral", "ReceiverTopOrganization"))
            {
                DM.UpdateField("MessageCentral", "ReceiverTopOrganization", FieldType.opVarchar, 150);
            }

            if(DM.ObjectExist(ObjectType.Column, "MessageCentral", "SenderTopOrganization"))
            {
                DM.UpdateField("MessageCentral", "SenderTopOrganization", FieldType.opVarchar, 150);
            }
        }
        
        [OpusDB(1876, OpusAppVer.Opus70, 1876, OPUS.Main.OpusBuild.General)]
        public void Update1876()
        {
            // Registers predefined setting 291.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 291, true);
        }
        
        [OpusDB(1877, OpusAppVer.Opus70, 1877, OPUS.Main.OpusBuild.General)]
        public void Update1877()
        {
            // Each index is created only when no index of that name exists on the table.
            if (!DM.ObjectExist(ObjectType.Index, "BookingHistory", "IX_INC_BookingHistory_NewBooking_ID"))
            {
                // Only the table and index names are passed; the index columns are not given in
                // this call.
                DM.CreateIndex("BookingHistory", "IX_INC_BookingHistory_NewBooking_ID");
            }

            if (!DM.ObjectExist(ObjectType.Index, "Journal", "IX_INC_PID_KODE_REFTBID_3"))
            {
                DM.CreateIndex("Journal", "IX_INC_PID_KODE_REFTBID_3");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_6_7"))
            {
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_6_7");
            }

            if (!DM.ObjectExist(ObjectType.Index, "WorkPeriod", "IX_INC_WorkPeriod_3_1"))
            {
                DM.CreateIndex("WorkPeriod", "IX_INC_WorkPeriod_3_1");
            }
        }
        
        /// <summary>
        /// One CreateSP call for SelectPeriodontalDeepestPocketByPatientID with no check.
        /// </summary>
        [OpusDB(1878, OpusAppVer.Opus70, 1878, OPUS.Main.OpusBuild.General)]
        public void Update1878()
        {
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        /// <summary>
        /// Tagged Opus71; adds TimeBookingStatus to MessageCentral in the same guarded way as
        /// TimeRequestStatus in step 1845.
        /// </summary>
        [OpusDB(1879, OpusAppVer.Opus71, 1879, OPUS.Main.OpusBuild.General)]
        public void Update1879()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "TimeBookingStatus"))
            {
                DM.CreateField("MessageCentral", "TimeBookingStatus");
            }
        }

        #endregion

        [OpusDB(1868, OpusAppVer.Opus70, 1868, OPUS.Main.OpusBuild.General)]
        public void Update1868()
        {
            // Supply uses the culture and login info of this connection, so its changes go to the
            // database being upgraded.
            Supply spSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
            spSupply.LoginInfo = MSSQLDM.LoginInfo;
            // The constructor gets only the culture, so LoginInfo has to be set on the line above
            // before this call runs.
            spSupply.SpecialFunctionUpdateNoBehForm();
        }

        [OpusDB(1860, OpusAppVer.Opus70, 1860, OPUS.Main.OpusBuild.General)]
        public void Update1860()
        {
            // Registers the student journal permission group and each of its entities from the
            // predefined data, so the permissions exist in upgraded databases.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)OPUS.Main.EntityGroup.StudentJournal, true);
            // The group value goes in first, then ten PermissionEntity values one by one; step
            // 1861 adds one more entity, StudentJournal_Research, on its own.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.UserSettings_Personal_StudentJournal, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Edit, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Create, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.StudentJournal_Patients_Delete, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_ActivityType, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_Profession, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_HealthIllness, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_OdontologicalInterventions, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Administration_Settings_StudentJournal_Templates_TimeReport, true);
        }
    }
}

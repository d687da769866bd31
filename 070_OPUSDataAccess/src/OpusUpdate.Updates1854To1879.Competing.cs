/*
 * Runs a numbered series of database schema updates, 1854 through 1879, one public method each,
 * each tagged with an OpusDB attribute whose first and third arguments repeat the method's number.
 * Most methods call ObjectExist first, so that a create method runs only when it returns false, or
 * a delete method only when it returns true. CreateView and CreateSP are never guarded here. Raw
 * SQL goes through MSSQLDM.ExecuteSQL, most heavily in Update1859, which builds, runs and drops a
 * temporary procedure that merges duplicate non-standard HealthField names and renumbers their
 * codes in steps of 10. No fields are declared, so the methods share no state in this class
 * section.
 */
#region using directives

using System;
using OPUS.BusinessLogic;
using System.Data.SqlClient;
using System.Text;
using OPUS.Main;

#endregion

namespace OPUS.DataAccess
{
    #region Class OpusDB
	internal partial class OpusUpdate
	{

        #region Private Variables
        #endregion

        #region Vuxna


        /// <summary>
        /// The attribute's first and third arguments both equal the method number. The second
        /// argument varies among Opus62, Opus70 and Opus71 from method to method, and the methods
        /// are not ordered by it.
        /// </summary>
        [OpusDB(1854, OpusAppVer.Opus70, 1854, OPUS.Main.OpusBuild.General)]
        public void Update1854()
        {
            // For tables and stored procedures, ObjectExist gets the object name twice. The
            // column, index and constraint checks below pass the owning table first and the object
            // name second.
            if (!DM.ObjectExist(ObjectType.Table, "MessageInfo", "MessageInfo"))
            {
                DM.CreateTable("MessageInfo");
            }
        }

        [OpusDB(1855, OpusAppVer.Opus70, 1855, OPUS.Main.OpusBuild.General)]
        public void Update1855()
        {
            // Link rows that point at resources with ResourceType 2 are removed from both link
            // tables through a subquery on Resource. These two statements leave the Resource rows
            // themselves untouched.
            MSSQLDM.ExecuteSQL("DELETE FROM lnkEmployeeResource WHERE Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceType = 2)");
            MSSQLDM.ExecuteSQL("DELETE FROM lnkPlannerResource WHERE Resource_ID IN (SELECT ResourceID FROM Resource WHERE ResourceType = 2)");
            // Each of the three DeleteSP calls has its own ObjectExist check, so the checks are
            // independent and any subset of the three may be dropped in one run.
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

        [OpusDB(1856, OpusAppVer.Opus71, 1856, OPUS.Main.OpusBuild.General)]
        public void Update1856()
        {
            // Only the column addition is guarded. The two views and three procedures after it are
            // passed to CreateView and CreateSP every time this method runs.
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "WorkPeriodNoBusiness"))
            {
                DM.CreateField("EmployeeActor", "WorkPeriodNoBusiness");
            }
            // The views are issued before the procedures. Update1869 and Update1870 repeat this
            // same set after changing MainActor columns, adding SelectEmployeeList.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(1857, OpusAppVer.Opus70, 1857, OPUS.Main.OpusBuild.General)]
        public void Update1857()
        {
            // Update1863 calls CreateSP with this same procedure name again, tagged Opus71 instead
            // of Opus70.
            DM.CreateSP("InsertGhostBooking");
        }

        [OpusDB(1858, OpusAppVer.Opus71, 1858, OPUS.Main.OpusBuild.General)]
        public void Update1858()
        {
            DM.CreateSP("SelectEmployeeList");
        }

        [OpusDB(1859, OpusAppVer.Opus62, 1859, OPUS.Main.OpusBuild.General)]
        public void Update1859()
        {
            // Every appended piece ends in a newline, so each T-SQL double-dash comment inside the
            // procedure text ends at its own line instead of commenting out the statements that
            // follow it in the string.
            StringBuilder SQL = new StringBuilder();

            SQL.Append("CREATE PROCEDURE Tempprocedure \n");
            SQL.Append("AS \n");
            SQL.Append("  DECLARE @LastCode INT \n");
            SQL.Append(" \n");
            // @LastCode starts 10 below the lowest non-standard code, so the first field in cursor
            // order keeps its code. With a lowest code of 100, @LastCode is 90, and 90 + 10 = 100.
            // If there are no non-standard rows, Min returns NULL, but C1 is then empty and the
            // loop body never runs.
            SQL.Append("  SET @LastCode = (SELECT Min(Code) \n");
            SQL.Append("                   FROM   HealthField \n");
            SQL.Append("                   WHERE  IsStandard = 0) - 10 \n");
            SQL.Append(" \n");
            SQL.Append("  --Gå igenom alla icke standardfält \n");
            // C1 yields each non-standard FieldName once with its lowest non-standard code, in
            // ascending code order. DISTINCT adds nothing beyond the GROUP BY. Standard rows are
            // left out of the cursor but still count in the duplicate test below.
            SQL.Append("  DECLARE C1 CURSOR FORWARD_ONLY FOR \n");
            SQL.Append("    SELECT DISTINCT FieldName, \n");
            SQL.Append("                    Min(Code) AS mincode \n");
            SQL.Append("    FROM   HealthField \n");
            SQL.Append("    WHERE  IsStandard = 0 \n");
            SQL.Append("    GROUP  BY FieldName \n");
            SQL.Append("    ORDER  BY mincode \n");
            SQL.Append("  DECLARE @FieldName VARCHAR(50), \n");
            SQL.Append("          @MinCode   INT \n");
            SQL.Append(" \n");
            SQL.Append("  OPEN C1 \n");
            SQL.Append(" \n");
            SQL.Append("  FETCH C1 INTO @FieldName, @MinCode \n");
            SQL.Append(" \n");
            SQL.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            SQL.Append("    BEGIN \n");
            SQL.Append("        --Om det finns fler med samma namn \n");
            // The count covers all HealthField rows with this name, standard or not. A
            // non-standard name that also exists as a standard field therefore enters the merge
            // branch.
            SQL.Append("        IF (SELECT Count(*) \n");
            SQL.Append("            FROM   HealthField \n");
            SQL.Append("            WHERE  FieldName = @FieldName) > 1 \n");
            SQL.Append("          BEGIN \n");
            SQL.Append("              --Gå igenom alla med samma namn som är markerade \n");
            // C2 is declared, used and deallocated within each pass of the outer loop. Without the
            // DEALLOCATE further down, the next DECLARE C2 would fail because the cursor name
            // would still exist.
            SQL.Append("              DECLARE C2 CURSOR FORWARD_ONLY FOR \n");
            SQL.Append("                SELECT Health_ID \n");
            SQL.Append("                FROM   HealthProp \n");
            // C2 lists every Health_ID with value 1 on any higher-coded duplicate of the field. A
            // Health_ID set on two duplicates comes out twice: the first pass moves one row to
            // @MinCode, and the second pass finds that row and sets it to 1.
            SQL.Append("                WHERE  PropCode > @MinCode \n");
            SQL.Append("                       AND PropCode IN (SELECT Code \n");
            SQL.Append("                                        FROM   HealthField \n");
            SQL.Append("                                        WHERE  FieldName = @FieldName) \n");
            SQL.Append("                       AND PropValue = 1 \n");
            SQL.Append("              DECLARE @HealthID INT \n");
            SQL.Append(" \n");
            SQL.Append("              OPEN C2 \n");
            SQL.Append(" \n");
            SQL.Append("              FETCH C2 INTO @HealthID \n");
            SQL.Append(" \n");
            SQL.Append("              WHILE( @@FETCH_STATUS = 0 ) \n");
            SQL.Append("                BEGIN \n");
            // Sets value 1 on the HealthProp row for @MinCode; when there is none, one duplicate
            // row with value 1 is moved to @MinCode instead. No row is inserted.
            SQL.Append("                    --sätt värdet på första raden \n");
            SQL.Append("                    IF EXISTS (SELECT * \n");
            SQL.Append("                               FROM   HealthProp \n");
            SQL.Append("                               WHERE  Health_ID = @HealthID \n");
            SQL.Append("                                      AND PropCode = @MinCode) \n");
            SQL.Append("                    UPDATE HealthProp \n");
            SQL.Append("                    SET    PropValue = 1 \n");
            SQL.Append("                    WHERE  Health_ID = @HealthID \n");
            SQL.Append("                           AND PropCode = @MinCode \n");
            SQL.Append("                    ELSE \n");
            // TOP (1) moves a single row. Moving every matching row would give one Health_ID
            // several rows with the same PropCode.
            SQL.Append("                    UPDATE TOP (1) HealthProp \n");
            SQL.Append("                    SET    PropCode = @MinCode \n");
            SQL.Append("                    WHERE  Health_ID = @HealthID \n");
            SQL.Append("                           AND PropCode > @MinCode \n");
            SQL.Append("                           AND PropCode IN (SELECT Code \n");
            SQL.Append("                                            FROM   HealthField \n");
            SQL.Append("                                            WHERE  FieldName = @FieldName) \n");
            SQL.Append("                           AND PropValue = 1 \n");
            SQL.Append(" \n");
            // Without this fetch, @@FETCH_STATUS would stay 0 and the inner WHILE would repeat the
            // same @HealthID without end.
            SQL.Append("                    FETCH C2 INTO @HealthID \n");
            SQL.Append("                END \n");
            SQL.Append(" \n");
            SQL.Append("              CLOSE C2 \n");
            SQL.Append(" \n");
            SQL.Append("              DEALLOCATE C2 \n");
            SQL.Append(" \n");
            SQL.Append("              --radera alla som har samma namn då värdena förts över till första raden \n");
            // The higher-coded HealthProp rows are removed whatever their value once C2 is done.
            // This must run before the HealthField delete, because the subquery finds the
            // duplicate codes through HealthField.
            SQL.Append("              DELETE FROM HealthProp \n");
            SQL.Append("              WHERE  PropCode > @MinCode \n");
            SQL.Append("                     AND PropCode IN (SELECT Code \n");
            SQL.Append("                                      FROM   HealthField \n");
            SQL.Append("                                      WHERE  FieldName = @FieldName) \n");
            SQL.Append(" \n");
            // Removes every HealthField row of this name coded above @MinCode. The @MinCode row is
            // left as the only entry for the name, and the renumbering below then moves it.
            SQL.Append("              DELETE FROM HealthField \n");
            SQL.Append("              WHERE  FieldName = @FieldName \n");
            SQL.Append("                     AND Code > @MinCode \n");
            SQL.Append("          END \n");
            SQL.Append(" \n");
            SQL.Append("        --Sätter ner code-värdet till nästa 10-tal \n");
            // Codes are compacted into steps of 10 in cursor order. Example: lowest codes 100, 130
            // and 145 give a starting @LastCode of 90. Then 100 equals 90 + 10 and is kept, 130
            // becomes 110, and 145 becomes 120, with @LastCode taking each result in turn.
            SQL.Append("        IF @MinCode = ( @LastCode + 10 ) \n");
            SQL.Append("          BEGIN \n");
            SQL.Append("              SET @LastCode = @MinCode \n");
            SQL.Append("          END \n");
            SQL.Append("        ELSE \n");
            SQL.Append("          BEGIN \n");
            // HealthProp rows move to the new code before the HealthField row does. Both
            // statements match on the old @MinCode, so their order does not change which rows are
            // hit.
            SQL.Append("              UPDATE HealthProp \n");
            SQL.Append("              SET    PropCode = ( @LastCode + 10 ) \n");
            SQL.Append("              WHERE  PropCode = @MinCode \n");
            SQL.Append(" \n");
            SQL.Append("              UPDATE HealthField \n");
            SQL.Append("              SET    Code = ( @LastCode + 10 ) \n");
            SQL.Append("              WHERE  Code = @MinCode \n");
            SQL.Append(" \n");
            SQL.Append("              SET @LastCode = @LastCode + 10 \n");
            SQL.Append("          END \n");
            SQL.Append(" \n");
            // This fetch also resets @@FETCH_STATUS, which the inner C2 loop left non-zero. The
            // outer WHILE therefore tests the result of this fetch and not the last C2 fetch.
            SQL.Append("        FETCH C1 INTO @FieldName, @MinCode \n");
            SQL.Append("    END \n");
            SQL.Append(" \n");
            SQL.Append("  CLOSE C1 \n");
            SQL.Append(" \n");
            SQL.Append("  DEALLOCATE C1 \n");
            SQL.Append(" \n");
            SQL.Append("  RETURN \n");

            // The three statements run in order: create the procedure, execute it, then drop it.
            // CREATE PROCEDURE fails if a procedure named Tempprocedure already exists. If any
            // ExecuteSQL call throws, the statements after it in this method do not run.
            MSSQLDM.ExecuteSQL(SQL.ToString());
            MSSQLDM.ExecuteSQL("EXEC Tempprocedure");
            MSSQLDM.ExecuteSQL("DROP PROCEDURE Tempprocedure");
        }

        [OpusDB(1860, OpusAppVer.Opus70, 1860, OPUS.Main.OpusBuild.General)]
        public void Update1860()
        {
            // Each call passes a PreDefinedDataTables entry looked up by name, an enum member cast
            // to int, and true. The first call uses an EntityGroup member; the other ten use
            // Entity members.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.UnknownGroup, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailableClinic, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailableLab, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailableNote, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailablePlannerMaster, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailablePriority, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailLabRequestTypeFilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailLabRequestSubTypeFilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailLabRequestHealthFilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailCertTypeFilter, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailCertSubTypeFilter, true);
        }

        [OpusDB(1861, OpusAppVer.Opus71, 1861, OPUS.Main.OpusBuild.General)]
        public void Update1861()
        {
            // Same call shape as Update1860, for one more Entity member.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.AvailableSpecialist, true);
        }

        [OpusDB(1862, OpusAppVer.Opus71, 1862, OPUS.Main.OpusBuild.General)]
        public void Update1862()
        {
            // Passes 0 as the size and true as the last argument. Update1864 makes the same kind
            // of call with 300 and false.
            DM.UpdateField("ICD10", "Tekst60N", FieldType.opVarchar, 0, true);
        }

        [OpusDB(1863, OpusAppVer.Opus71, 1863, OPUS.Main.OpusBuild.General)]
        public void Update1863()
        {
            DM.CreateSP("InsertGhostBooking");
        }

        [OpusDB(1864, OpusAppVer.Opus71, 1864, OPUS.Main.OpusBuild.General)]
        public void Update1864()
        {
            // The FieldName column change is issued before the two HealthField procedure calls
            // that follow it.
            DM.UpdateField("HealthField", "FieldName", FieldType.opVarchar, 300, false);
            DM.CreateSP("UpdateHealthField");
            DM.CreateSP("InsertHealthField");
        }

        [OpusDB(1865, OpusAppVer.Opus70, 1865, OPUS.Main.OpusBuild.General)]
        public void Update1865()
        {
            // The column is added only when ObjectExist reports it missing. Update1867, Update1871
            // and Update1879 follow the same pattern for other MessageCentral columns.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "MessageRoutingType"))
            {
                DM.CreateField("MessageCentral", "MessageRoutingType");
            }
        }

        /// <summary>
        /// Empty body: calling it makes no change.
        /// </summary>
        [OpusDB(1866, OpusAppVer.Opus71, 1866, OPUS.Main.OpusBuild.General)]
        public void Update1866()
        {
        }

        [OpusDB(1867, OpusAppVer.Opus70, 1867, OPUS.Main.OpusBuild.General)]
        public void Update1867()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "Enterprise_ID"))
            {
                DM.CreateField("MessageCentral", "Enterprise_ID");
            }
        }

        /// <summary>
        /// Empty, like Update1866.
        /// </summary>
        [OpusDB(1868, OpusAppVer.Opus70, 1868, OPUS.Main.OpusBuild.General)]
        public void Update1868()
        {
        }

        [OpusDB(1869, OpusAppVer.Opus70, 1869, OPUS.Main.OpusBuild.General)]
        public void Update1869()
        {
            // Only HasSamordNumber is guarded. The Patient view and InsertPatientSe and
            // UpdatePatientSe are called unconditionally after it.
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasSamordNumber"))
            {

                DM.CreateField("MainActor", "HasSamordNumber");

            }
            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");

            // DisplayedPersonalNo goes to DeleteField and then CreateField with no existence
            // check, so every run deletes and re-adds the column. This method does not read or
            // copy any values the column held.
            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");
            // RefreshViews runs once right after the column is re-added and again after the two
            // employee views, always before the employee procedures are created.
            DM.RefreshViews();
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.RefreshViews();
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        /// <summary>
        /// Same body as Update1869, call for call. Only the attribute's version argument differs:
        /// Opus71 instead of Opus70.
        /// </summary>
        [OpusDB(1870, OpusAppVer.Opus71, 1870, OPUS.Main.OpusBuild.General)]
        public void Update1870()
        {
            if (!DM.ObjectExist(ObjectType.Column, "MainActor", "HasSamordNumber"))
            {

                DM.CreateField("MainActor", "HasSamordNumber");

            }

            DM.CreateView("Patient");
            DM.CreateSP("InsertPatientSe");
            DM.CreateSP("UpdatePatientSe");

            DM.DeleteField("MainActor", "DisplayedPersonalNo");
            DM.CreateField("MainActor", "DisplayedPersonalNo");
            DM.RefreshViews();
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.RefreshViews();
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        [OpusDB(1871, OpusAppVer.Opus70, 1871, OPUS.Main.OpusBuild.General)]
        public void Update1871()
        {
            // Same guarded pattern as Update1865, for ExternalMessageId.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "ExternalMessageId"))
            {
                DM.CreateField("MessageCentral", "ExternalMessageId");
            }
        }

        [OpusDB(1872, OpusAppVer.Opus71, 1872, OPUS.Main.OpusBuild.General)]
        public void Update1872()
        {
            // The Exported column is added first. The eighteen procedure drops below come in six
            // groups of Insert, Update and Delete, and each drop runs only when ObjectExist finds
            // that procedure.
            if (!DM.ObjectExist(ObjectType.Column, "Preblock", "Exported"))
            {
                DM.CreateField("Preblock", "Exported");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertPreblockModel", "InsertPreblockModel"))
            {
                DM.DeleteSP("InsertPreblockModel");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePreblockModel", "UpdatePreblockModel"))
            {
                DM.DeleteSP("UpdatePreblockModel");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletePreblockModel", "DeletePreblockModel"))
            {
                DM.DeleteSP("DeletePreblockModel");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockModelItemCodeGroup", "InsertlnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("InsertlnkPreblockModelItemCodeGroup");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockModelItemCodeGroup", "UpdatelnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("UpdatelnkPreblockModelItemCodeGroup");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockModelItemCodeGroup", "DeletelnkPreblockModelItemCodeGroup"))
            {
                DM.DeleteSP("DeletelnkPreblockModelItemCodeGroup");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockModelBookingCategory", "InsertlnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("InsertlnkPreblockModelBookingCategory");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockModelBookingCategory", "UpdatelnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("UpdatelnkPreblockModelBookingCategory");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockModelBookingCategory", "DeletelnkPreblockModelBookingCategory"))
            {
                DM.DeleteSP("DeletelnkPreblockModelBookingCategory");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertPreblock", "InsertPreblock"))
            {
                DM.DeleteSP("InsertPreblock");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatePreblock", "UpdatePreblock"))
            {
                DM.DeleteSP("UpdatePreblock");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletePreblock", "DeletePreblock"))
            {
                DM.DeleteSP("DeletePreblock");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockItemCodeGroup", "InsertlnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("InsertlnkPreblockItemCodeGroup");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockItemCodeGroup", "UpdatelnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("UpdatelnkPreblockItemCodeGroup");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockItemCodeGroup", "DeletelnkPreblockItemCodeGroup"))
            {
                DM.DeleteSP("DeletelnkPreblockItemCodeGroup");
            }

            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertlnkPreblockBookingCategory", "InsertlnkPreblockBookingCategory"))
            {
                DM.DeleteSP("InsertlnkPreblockBookingCategory");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdatelnkPreblockBookingCategory", "UpdatelnkPreblockBookingCategory"))
            {
                DM.DeleteSP("UpdatelnkPreblockBookingCategory");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeletelnkPreblockBookingCategory", "DeletelnkPreblockBookingCategory"))
            {
                DM.DeleteSP("DeletelnkPreblockBookingCategory");
            }
        }

        [OpusDB(1873, OpusAppVer.Opus71, 1873, OPUS.Main.OpusBuild.General)]
        public void Update1873()
        {
            // The three BookingDuration procedures are dropped before the BookingDuration table,
            // and each step has its own existence check.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "InsertBookingDuration", "InsertBookingDuration"))
            {
                DM.DeleteSP("InsertBookingDuration");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "UpdateBookingDuration", "UpdateBookingDuration"))
            {
                DM.DeleteSP("UpdateBookingDuration");
            }
            if (DM.ObjectExist(ObjectType.StoredProcedure, "DeleteBookingDuration", "DeleteBookingDuration"))
            {
                DM.DeleteSP("DeleteBookingDuration");
            }

            if (DM.ObjectExist(ObjectType.Table, "BookingDuration", "BookingDuration"))
            {
                DM.DeleteTable("BookingDuration");
            }

            // The drop passes ConstraintType.CheckConstraint with the same table and constraint
            // names that ObjectExist was given.
            if (DM.ObjectExist(ObjectType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType"))
            {
                DM.DeleteConstraint(ConstraintType.CheckConstraint, "MainActor", "CHK_MainActor_CreationType");
            }
        }

        [OpusDB(1874, OpusAppVer.Opus70, 1874, OPUS.Main.OpusBuild.General)]
        public void Update1874()
        {
            // Called unconditionally, like every CreateSP call in these updates.
            DM.CreateSP("InsertBookingImport");
        }

        [OpusDB(1875, OpusAppVer.Opus70, 1875, OPUS.Main.OpusBuild.General)]
        public void Update1875()
        {
            // Each of the four columns is set to varchar 150 only if ObjectExist finds it. A
            // missing column is skipped, not created.
            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "Receivername"))
            {
                DM.UpdateField("MessageCentral", "Receivername", FieldType.opVarchar, 150);
            }

            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "Sendername"))
            {
                DM.UpdateField("MessageCentral", "Sendername", FieldType.opVarchar, 150);
            }

            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "ReceiverTopOrganization"))
            {
                DM.UpdateField("MessageCentral", "ReceiverTopOrganization", FieldType.opVarchar, 150);
            }

            if (DM.ObjectExist(ObjectType.Column, "MessageCentral", "SenderTopOrganization"))
            {
                DM.UpdateField("MessageCentral", "SenderTopOrganization", FieldType.opVarchar, 150);
            }
        }

        [OpusDB(1876, OpusAppVer.Opus70, 1876, OPUS.Main.OpusBuild.General)]
        public void Update1876()
        {
            // Passes the raw number 291, where Update1860 passes enum members cast to int.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 291, true);
        }

        [OpusDB(1877, OpusAppVer.Opus70, 1877, OPUS.Main.OpusBuild.General)]
        public void Update1877()
        {
            // Each index is created only when ObjectExist finds no index of that name on the given
            // table. The two WorkPeriod indexes are checked separately, so either one can be added
            // alone.
            if (!DM.ObjectExist(ObjectType.Index, "BookingHistory", "IX_INC_BookingHistory_NewBooking_ID"))
            {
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

        [OpusDB(1878, OpusAppVer.Opus70, 1878, OPUS.Main.OpusBuild.General)]
        public void Update1878()
        {
            // Called unconditionally, like the other single-procedure updates in this series.
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        [OpusDB(1879, OpusAppVer.Opus71, 1879, OPUS.Main.OpusBuild.General)]
        public void Update1879()
        {
            // Guarded the same way as the MessageCentral column additions in Update1865,
            // Update1867 and Update1871.
            if (!DM.ObjectExist(ObjectType.Column, "MessageCentral", "TimeBookingStatus"))
            {
                DM.CreateField("MessageCentral", "TimeBookingStatus");
            }
        }



        #endregion
	}
	#endregion
}

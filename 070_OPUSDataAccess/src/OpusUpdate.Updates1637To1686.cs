/*
 * Schema and data upgrade steps, one public method per build number, each tagged with an OpusDB
 * attribute that carries the build number twice, an OpusAppVer value and OpusBuild.General. The
 * methods share no state and do not call each other; each one works directly through the DM and
 * MSSQLDM members of the partial class. Most structural steps check ObjectExist before
 * CreateField, CreateTable or DeleteField, so running a method a second time skips objects already
 * in the requested state, while CreateView, CreateSP and most raw SQL updates run every time. The
 * methods do not appear in numeric order here (1678, 1658 and 1643 come last), so the build number
 * lives in the attribute, not in the position in the file. Several methods have empty bodies and
 * change nothing when run.
 */
using System;
using System.Text;
using System.Data;
using OPUS.Main;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    /// <summary>
    /// inneholder metoder for å kjøre oppgraderinger for Opus
    /// navn på hver metode settes lik 'Update' + build-nummeret
    /// </summary>
    partial class OpusUpdate
    {
        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1637, OpusAppVer.Opus62, 1637, OPUS.Main.OpusBuild.General)]
        public void Update1637()
        {
            // Passes the PermissionEntity predefined-data table, the integer value of
            // Entity.CustomerEdit and true, and does so before the Permission rows for that same
            // entity id are rewritten on the next line.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CustomerEdit, true);
            // Int32.GetHashCode returns the value itself, so the formatted id is exactly
            // (int)Entity.CustomerEdit; the statement has no user-group filter, so every
            // Permission row for that entity gets 192, and running it again gives the same result.
            MSSQLDM.ExecuteSQL(string.Format("UPDATE Permission SET Permission = 192 WHERE PermissionEntity_ID = {0}", ((int)Entity.CustomerEdit).GetHashCode()));
        }

        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1638, OpusAppVer.Opus62, 1638, OPUS.Main.OpusBuild.General)]
        public void Update1638()
        {
        }


        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1639, OpusAppVer.Opus62, 1639, OPUS.Main.OpusBuild.General)]
        public void Update1639()
        {
            #region FileEcoExport fields
            // The nine OutputFile columns 7 through 15 all use the same negated check, so
            // CreateField runs only for columns ObjectExist reports missing; on a second run all
            // nine checks are true and nothing is added.
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile7"))
            {                
                DM.CreateField("FileEcoExport", "OutputFile7");
            }
            // Each block is independent, so if OutputFile7 already exists and OutputFile8 does
            // not, only OutputFile8 is created.
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile8"))
            {
                DM.CreateField("FileEcoExport", "OutputFile8");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile9"))
            {
                DM.CreateField("FileEcoExport", "OutputFile9");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile10"))
            {
                DM.CreateField("FileEcoExport", "OutputFile10");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile11"))
            {
                DM.CreateField("FileEcoExport", "OutputFile11");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile12"))
            {
                DM.CreateField("FileEcoExport", "OutputFile12");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile13"))
            {
                DM.CreateField("FileEcoExport", "OutputFile13");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile14"))
            {
                DM.CreateField("FileEcoExport", "OutputFile14");
            }
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "OutputFile15"))
            {
                // Last of the series; adding OutputFile16 means copying this check-and-create pair
                // with the next number.
                DM.CreateField("FileEcoExport", "OutputFile15");
            }
            #endregion              
        }


        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1640, OpusAppVer.Opus62, 1640, OPUS.Main.OpusBuild.General)]
        public void Update1640()
        {
            // The column is added before the views and procedures below are recreated, so any of
            // them that refer to InvoicingRefNo find it in place.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "InvoicingRefNo"))
            {
                DM.CreateField("CustomerActor", "InvoicingRefNo");
            }
            // These view and procedure calls have no existence check and run on every execution of
            // this method.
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
        /// Oppdaterer Abonnement med info om risk
        /// </summary>
        [OpusDB(1641, OpusAppVer.Opus62, 1641, OPUS.Main.OpusBuild.General)]
        public void Update1641()
        {
            #region Nye felter

            // The same Abonnement.Risk check is repeated in Update1644; whichever runs second
            // finds the column and does nothing.
            if (!DM.ObjectExist(ObjectType.Column, "Abonnement", "Risk"))
            {
                DM.CreateField("Abonnement", "Risk");
            }

            #endregion  
        }

        #region Versjon 6.2 Build 64

        /// <summary>
        /// hente ut info om utløpte Helsepersonell/brukere
        /// </summary>
        [OpusDB(1642, OpusAppVer.Opus62, 1642, OPUS.Main.OpusBuild.General)]
        public void Update1642()
        {

            #region Nye felter

            // Expires and ExpiryDate are checked separately, so a database holding only one of
            // them gets just the other.
            if (!DM.ObjectExist(ObjectType.Column, "UserGroup", "Expires"))
            {
                DM.CreateField("UserGroup", "Expires");
            }

            if (!DM.ObjectExist(ObjectType.Column, "UserGroup", "ExpiryDate"))
            {
                DM.CreateField("UserGroup", "ExpiryDate");
            }

            #endregion
            #region SP

            // The four UserGroup procedures are recreated after both new columns are in place.
            DM.CreateSP("SelectUserGroupById");
            DM.CreateSP("SelectUserGroupList");
            DM.CreateSP("InsertUserGroup");
            DM.CreateSP("UpdateUserGroup");

            #endregion
            #region 'Manglende' tabeller

            // For ObjectType.Table the table name is passed in both name arguments, a pattern
            // every table check here follows.
            if (!DM.ObjectExist(ObjectType.Table, "AuthorizationAssignment", "AuthorizationAssignment"))
            {
                DM.CreateTable("AuthorizationAssignment");
            }

            #endregion
        }

        #endregion


        /// <summary>
        /// Oppdaterer Abonnement med info om risk
        /// </summary>
        [OpusDB(1644, OpusAppVer.Opus62, 1644, OPUS.Main.OpusBuild.General)]
        public void Update1644()
        {
            // Identical to the check in Update1641, so on a database where that step already ran
            // this method changes nothing.
            if (!DM.ObjectExist(ObjectType.Column, "Abonnement", "Risk"))
            {
                DM.CreateField("Abonnement", "Risk");
            }
        }

        /// <summary>
        /// Sletter forældet BookingObject- og Preblock felt
        /// </summary>
        [OpusDB(1645, OpusAppVer.Opus62, 1645, OPUS.Main.OpusBuild.General)]
        public void Update1645()
        {
            #region Andre oppdaterte
            // This check is not negated: DeleteField runs only when the column is present, so a
            // table that never had OpusWeek, or already lost it, is skipped.
            if (DM.ObjectExist(ObjectType.Column, "BookingObject", "OpusWeek"))
            {
                DM.DeleteField("BookingObject", "OpusWeek");
            }

            if (DM.ObjectExist(ObjectType.Column, "Preblock", "OpusWeek"))
            {
                DM.DeleteField("Preblock", "OpusWeek");
            }

            // WorkPeriod is handled the same way as BookingObject and Preblock; each of the three
            // tables is checked on its own.
            if (DM.ObjectExist(ObjectType.Column, "WorkPeriod", "OpusWeek"))
            {
                DM.DeleteField("WorkPeriod", "OpusWeek");
            }
            #endregion
            #region SP og View
            // Runs after the OpusWeek columns are removed; SelectWorkDayList is recreated again in
            // Update1659 and SelectWorkPeriodList again in Update1682.
            DM.CreateSP("SelectWorkDayList");
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateView("Booking");
            #endregion
        }

        /// <summary>
        /// Nye felter for kostnadssted og valgfritt ansattnummer
        /// </summary>
        [OpusDB(1646, OpusAppVer.Opus62, 1646, OPUS.Main.OpusBuild.General)]
        public void Update1646()
        {
            #region Felter
            // CostCenter is added before InsertEnterprise and UpdateEnterprise are recreated, and
            // the Enterprise view is rebuilt at the end of the method.
            if (!DM.ObjectExist(ObjectType.Column, "EnterpriseActor", "CostCenter"))
            {
                DM.CreateField("EnterpriseActor", "CostCenter");
            }
            #endregion
            #region SP og View
            DM.CreateSP("InsertEnterprise");
            DM.CreateSP("UpdateEnterprise");
            // OptionalEmployeeNo has to exist before the backfill on the following lines,
            // otherwise the UPDATE would name a missing column.
            if (!DM.ObjectExist(ObjectType.Column, "EmployeeActor", "OptionalEmployeeNo"))
            {
                DM.CreateField("EmployeeActor", "OptionalEmployeeNo");
            }
            DM.CreateSP("InsertEmployee");
            DM.CreateSP("UpdateEmployee");
            // Copies EmployeeNo only into rows whose OptionalEmployeeNo is null, so values already
            // set are kept; for example a row with EmployeeNo 17 and no optional number gets 17, a
            // row holding 42 keeps 42.
            MSSQLDM.ExecuteSQL("UPDATE EmployeeActor SET OptionalEmployeeNo = EmployeeNo WHERE OptionalEmployeeNo is null");
            // The views and the select procedures are rebuilt after the column exists and has been
            // filled.
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
            DM.CreateSP("SelectEmployeeList");
            DM.CreateView("Enterprise");
            #endregion
        }

        /// <summary>
        /// Sette typen til datobasert på Use_SMS
        /// </summary>
        [OpusDB(1647, OpusAppVer.Opus62, 1647, OPUS.Main.OpusBuild.General)]
        public void Update1647()
        {
            // No existence check and no other filter: every Setting row in group 5000 gets
            // SettingType 5 each time this runs.
            MSSQLDM.ExecuteSQL("UPDATE Setting SET SettingType = 5 WHERE SettingGroupCode = 5000");
        }

        /// <summary>
        /// Oppdatering av BuildScriptTempaletet
        /// </summary>
        [OpusDB(1648, OpusAppVer.Opus62, 1648, OPUS.Main.OpusBuild.General)]
        public void Update1648()
        {
        }

        /// <summary>
        /// Aktiverer å laste føde- og patient nummer for kontaktperson
        /// </summary>
        [OpusDB(1649, OpusAppVer.Opus62, 1649, OPUS.Main.OpusBuild.General)]
        public void Update1649()
        {
            // Changes only DefaultValue of the single row with SettingID 260, writing the text
            // 'true'.
            MSSQLDM.ExecuteSQL("UPDATE Setting SET DefaultValue = 'true' WHERE SettingID = 260");
        }

        /// <summary>
        /// Fjerner NULL-verdier i ATBDemandAmount
        /// </summary>
        [OpusDB(1650, OpusAppVer.Opus62, 1650, OPUS.Main.OpusBuild.General)]
        public void Update1650()
        {
            // Not negated: the NULL cleanup runs only when the table exists, so databases without
            // it are skipped instead of failing on the UPDATE.
            if (DM.ObjectExist(ObjectType.Table, "SeDentalCareContractMessage", "SeDentalCareContractMessage"))
            {
                // Only NULLs are replaced with 0; rows that already hold an amount keep it, so a
                // rerun finds nothing to change.
                MSSQLDM.ExecuteSQL("UPDATE SeDentalCareContractMessage SET ATBDemandAmount = 0 WHERE ATBDemandAmount is null");
            }
        }

        /// <summary>
        /// Leveringsstatus for SMS
        /// </summary>
        [OpusDB(1651, OpusAppVer.Opus62, 1651, OPUS.Main.OpusBuild.General)]
        public void Update1651()
        {
            #region Nye felter
            // DeliveryStatus is added to SMS only when ObjectExist reports it missing.
            if (!DM.ObjectExist(ObjectType.Column, "SMS", "DeliveryStatus"))
            {
                DM.CreateField("SMS", "DeliveryStatus");
            }
            #endregion
        }

        /// <summary>
        /// Aktiverer DentalCareDocument
        /// </summary>
        [OpusDB(1652, OpusAppVer.Opus60, 1652, OPUS.Main.OpusBuild.General)]
        public void Update1652()
        {
            // Changes the Type of the single TreatmentCode row with ID 32100; this method's
            // attribute uses OpusAppVer.Opus60 where most of its neighbours use Opus62.
            MSSQLDM.ExecuteSQL("UPDATE TreatmentCode SET Type = 7 WHERE TreatmentCodeID = 32100");
        }

        /// <summary>
        /// Fikse sql 2005/2008. Tillater ikke varbinary(max) med default verdi.
        /// </summary>
        [OpusDB(1653, OpusAppVer.Opus62, 1653, OPUS.Main.OpusBuild.General)]
        public void Update1653()
        {
            // Starts false and stays false when the version query returns no table or no row, so
            // the column changes below are skipped in that case.
            Boolean isSQLServer2K8 = false;

            string err = "";
            int iError = 0;
            // Integer division by 0x01000000 (2 to the 24th) drops the low 24 bits of
            // @@microsoftversion, leaving the high part aliased as Version; iError and err are
            // passed by reference but not read afterwards.
            DataSet dsinfo = MSSQLDM.ExecuteSQLAdapter("select @@microsoftversion / 0x01000000 AS Version", ref iError, ref err);
            // Both counts are checked before Rows[0] is read, so an empty DataSet does not raise
            // an index error.
            if (dsinfo.Tables.Count > 0 && dsinfo.Tables[0].Rows.Count > 0)
            {
                // Compared as text: a Version of 10 or 9 sets the flag, anything else such as 8 or
                // 11 leaves it false, despite the variable name mentioning only one version.
                if (dsinfo.Tables[0].Rows[0]["Version"].ToString() == "10")
                {
                    isSQLServer2K8 = true;
                }
                else if (dsinfo.Tables[0].Rows[0]["Version"].ToString() == "9")
                {
                    isSQLServer2K8 = true;
                }
                else
                {
                    isSQLServer2K8 = false;
                }
            }

            if (isSQLServer2K8)
            {
                // UpdateField is given opVarbinary with length 0 for TemplateContent and
                // CommunicationContent, and only when the version check set the flag.
                DM.UpdateField("CommunicationTemplate", "TemplateContent", FieldType.opVarbinary, 0);
                DM.UpdateField("DentalRecordCommunicationItem", "CommunicationContent", FieldType.opVarbinary, 0);
            }
        }

        /// <summary>
        /// No summary and an empty body; running it changes nothing.
        /// </summary>
        [OpusDB(1654, OpusAppVer.Opus60, 1654, OPUS.Main.OpusBuild.General)]
        public void Update1654()
        {
        }

        /// <summary>
        /// St_PeriodontalDeepestPocketByPatientID
        /// </summary>
        [OpusDB(1655, OpusAppVer.Opus62, 1655, OPUS.Main.OpusBuild.General)]
        public void Update1655()
        {
            // Recreates one procedure unconditionally.
            DM.CreateSP("SelectPeriodontalDeepestPocketByPatientID");
        }

        /// <summary>
        /// Sikre at ALLE feltene i Journal i restorert rad er riktig
        /// Se EUS VISP 16613
        /// </summary>
        [OpusDB(1656, OpusAppVer.Opus62, 1656, OPUS.Main.OpusBuild.General)]
        public void Update1656()
        {
            #region BehDato
            // Ten UPDATEs follow, one per Journal column, all with the same join: JRRestored links
            // an original journal row (ORG, via JRORg_ID) to a restored one (RESTORED, via
            // JRRESTORED_ID), and the restored row's column is filled from the original.
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.BehDato = ORG.BehDato");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            // Only NULLs are filled, so a restored value already set is never overwritten; if ORG
            // is also NULL the column stays NULL, and a rerun changes nothing new.
            sb.AppendLine("RESTORED.BehDato is null ");
            // Each column goes out as its own statement, so one column being filled does not
            // depend on any other column of the same row.
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region Takst
            // The builder is replaced rather than cleared, so none of the previous statement's
            // text leaks into this one; every later block does the same.
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.Takst = ORG.Takst");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.Takst is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region Surface
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.Surface = ORG.Surface");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.Surface is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region ToothPosition
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.ToothPosition = ORG.ToothPosition");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.ToothPosition is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region InternalCode
            // InternalCode is copied as-is from the original row; Update1666 widens this same
            // Journal column to varchar(10).
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.InternalCode = ORG.InternalCode");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.InternalCode is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region PriceCode
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.PriceCode = ORG.PriceCode");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.PriceCode is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region DiagnosisCode
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.DiagnosisCode = ORG.DiagnosisCode");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.DiagnosisCode is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region PriceList_GUID
            // The three GUID columns close the sequence with the same join and the same NULL-only
            // rule as the other columns.
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.PriceList_GUID = ORG.PriceList_GUID");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.PriceList_GUID is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region InsuranceList_GUID
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.InsuranceList_GUID = ORG.InsuranceList_GUID");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.InsuranceList_GUID is null ");
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
            #region Price_GUID
            sb = new StringBuilder();
            sb.AppendLine("UPDATE RESTORED SET ");
            sb.AppendLine("RESTORED.Price_GUID = ORG.Price_GUID");
            sb.AppendLine("FROM");
            sb.AppendLine("JRRestored inner join journal ORG");
            sb.AppendLine("ON JRORg_ID = ORG.ID");
            sb.AppendLine("INNER JOIN journal RESTORED");
            sb.AppendLine("ON JRRESTORED_ID = RESTORED.ID");
            sb.AppendLine("WHERE ");
            sb.AppendLine("RESTORED.Price_GUID is null ");
            // Last of the ten statements; a new column needs another copy of the same block with
            // its name in both the SET and the WHERE.
            this.MSSQLDM.ExecuteSQL(sb.ToString());
            #endregion
        }

        /// <summary>
        /// Nytt felt ClinicID i FileEcoExport
        /// </summary>
        [OpusDB(1657, OpusAppVer.Opus62, 1657, OPUS.Main.OpusBuild.General)]
        public void Update1657()
        {
            // ClinicID is added only when missing, matching the OutputFile pattern of Update1639.
            if (!DM.ObjectExist(ObjectType.Column, "FileEcoExport", "ClinicID"))
            {
                DM.CreateField("FileEcoExport", "ClinicID");
            }

        }


        /// <summary>
        /// Ny sp for timeliste.
        /// </summary>
        [OpusDB(1659, OpusAppVer.Opus62, 1659, OPUS.Main.OpusBuild.General)]
        public void Update1659()
        {
            // Same procedure as the one recreated in Update1645; calling it again rebuilds it
            // unconditionally.
            DM.CreateSP("SelectWorkDayList");
        }

        /// <summary>
        /// NoNAVResponseMessage ny tabell for å lagre informasjon
        /// om respons på avregninger ift Nav database.
        /// </summary>
        [OpusDB(1660, OpusAppVer.Opus62, 1660, OPUS.Main.OpusBuild.General)]
        public void Update1660()
        {
            // Creates the table only when ObjectExist reports it missing.
            if (!DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                DM.CreateTable("NoNAVResponseMessage");
            }

            // A second, separate check rather than an else, so the block below runs both when the
            // table has just been created and when it already existed.
            if (DM.ObjectExist(ObjectType.Table, "NoNAVResponseMessage", "NoNAVResponseMessage"))
            {
                // Both columns are set to varchar(50) on every run.
                DM.UpdateField("NoNAVResponseMessage", "MessageGUID", FieldType.opVarchar, 50);
                DM.UpdateField("NoNAVResponseMessage", "ExternalMessageTypeId", FieldType.opVarchar, 50);

                // The empty catch swallows any exception from the ALTER, for example when a
                // constraint with this name already exists on a rerun, so the remaining steps
                // still run.
                try
                {
                    // Gives NoNAVResponseMessageGUID a newid() default, so an insert that leaves
                    // that column out receives a fresh uniqueidentifier.
                    MSSQLDM.ExecuteSQL("ALTER TABLE NoNAVResponseMessage ADD CONSTRAINT NoNAVResponseMessageGUID DEFAULT newid() FOR NoNAVResponseMessageGUID");
                }
                catch
                {
                }


                // Betalinger med EDI-kobling får type 50
                if (!DM.ObjectExist(ObjectType.Table, "lnkBetalingEDI", "lnkBetalingEDI")) { DM.CreateTable("lnkBetalingEDI"); }
                // lnkBetalingEDI is created first if missing so this subquery has a table to read;
                // the correlated condition gives Type 50 to each Betaling row whose ID appears at
                // least once as BetalingID, and the update repeats on every run.
                MSSQLDM.ExecuteSQL(
                    "UPDATE Betaling SET Type = 50 WHERE (ID IN (SELECT BetalingID FROM lnkBetalingEDI WHERE (BetalingID = Betaling.ID)))");

            }
        }


        /// <summary>
        /// IS claim, ny type innsendulng og nye tabeller for å holde orden på eventuelle endringer
        /// </summary>
        [OpusDB(1661, OpusAppVer.Opus62, 1661, OPUS.Main.OpusBuild.General)]
        public void Update1661()
        {
            // The three IsClaim tables are checked and created independently of each other.
            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessage", "IsClaimMessage"))
            {
                DM.CreateTable("IsClaimMessage");
            }
            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessageTreatments", "IsClaimMessageTreatments"))
            {
                DM.CreateTable("IsClaimMessageTreatments");
            }
            if (!DM.ObjectExist(ObjectType.Table, "IsClaimMessageStatistics", "IsClaimMessageStatistics"))
            {
                DM.CreateTable("IsClaimMessageStatistics");
            }

        }

        /// <summary>
        /// Empty body; running it changes nothing.
        /// </summary>
        [OpusDB(1662, OpusAppVer.Opus62, 1662, OPUS.Main.OpusBuild.General)]
        public void Update1662()
        {
        }

        //EUS: 26494
        [OpusDB(1663, OpusAppVer.Opus62, 1663, OPUS.Main.OpusBuild.General)]
        public void Update1663()
        {
        }


        /// <summary>
        /// Legger til 2 nye settings
        /// </summary>
        [OpusDB(1664, OpusAppVer.Opus62, 1664, OPUS.Main.OpusBuild.General)]
        public void Update1664()
        {
            // Setting entries 267 and 268 are passed with true, one call each.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 267, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 268, true);
        }

        /// <summary>
        /// Fikse Opptatt-tid
        /// </summary>
        [OpusDB(1665, OpusAppVer.Opus62, 1665, OPUS.Main.OpusBuild.General)]
        public void Update1665()
        {
            // With integer codes the range > 20 and < 33 covers 21 through 32, twelve codes; those
            // categories get both IsBusy and ShowInStatistics set to 1.
            MSSQLDM.ExecuteSQL("update BookingCategory set IsBusy = 1,ShowInStatistics = 1 where BookingCode > 20 and BookingCode < 33 ");
            // The subquery filters on BookingCode again, not on IsBusy, so it selects the same
            // categories whether or not the previous statement ran, and every BaseBookingObject in
            // them gets Busy = 1.
            MSSQLDM.ExecuteSQL("Update BaseBookingObject SET Busy = 1 WHERE BookingCategory_GUID IN (SELECT BookingCategoryGUID FROM BookingCategory where BookingCode > 20 and BookingCode < 33) ");

        }

        /// <summary>
        /// Øker InternalCode feltets lengde i Journal med 10 siffer da noen kan være over 5 siffer.
        /// </summary>
        [OpusDB(1666, OpusAppVer.Opus62, 1666, OPUS.Main.OpusBuild.General)]
        public void Update1666()
        {
            // Sets Journal.InternalCode to varchar(10) with no existence check.
            DM.UpdateField("Journal", "InternalCode", FieldType.opVarchar, 10);
        }

        /// <summary>
        /// Oppdaterer beskrivelsen av Systemadministrator-gruppen
        /// </summary>
        [OpusDB(1667, OpusAppVer.Opus62, 1667, OPUS.Main.OpusBuild.General)]
        public void Update1667()
        {
            // All three conditions must match (the GUID, the old description text and the group
            // name), so a description already edited on site is left alone, and after one
            // successful run the old text no longer matches and the update does nothing.
            StringBuilder sb = new StringBuilder();
            sb.AppendLine("UPDATE UserGroup SET Description = ");
            sb.AppendLine("'Kan registrere nye brukere og gi disse de grunnleggende rettighetene. Systemadministrator skal normalt ikke ha tilgang til helseopplysninger.'");
            sb.AppendLine("WHERE UserGroupGUID = '{43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC}'");
            sb.AppendLine("AND Description = 'Tilgang til alt og kan administrere brukere'");
            sb.AppendLine("AND UserGroupName = 'Systemadministrator';");


            // The trailing semicolon is part of the built text; the statement is sent as a single
            // command.
            this.MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// Nye felter i CustomerHistory.
        /// </summary>
        [OpusDB(1668, OpusAppVer.Opus62, 1668, OPUS.Main.OpusBuild.General)]
        public void Update1668()
        {
            #region Nye felter

            // The nine CustomerHistory columns each have their own check, so only the missing ones
            // are created.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegDate"))
            {
                DM.CreateField("CustomerHistory", "RegDate");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "User_ID"))
            {
                DM.CreateField("CustomerHistory", "User_ID");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "HaveNBActor"))
            {
                DM.CreateField("CustomerHistory", "HaveNBActor");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "AnaesthesiaWanted"))
            {
                DM.CreateField("CustomerHistory", "AnaesthesiaWanted");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegQuitted"))
            {
                DM.CreateField("CustomerHistory", "RegQuitted");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegMoved"))
            {
                DM.CreateField("CustomerHistory", "RegMoved");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "RegDeceased"))
            {
                DM.CreateField("CustomerHistory", "RegDeceased");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "SMS"))
            {
                DM.CreateField("CustomerHistory", "SMS");
            }
            if (!DM.ObjectExist(ObjectType.Column, "CustomerHistory", "HealthGroup"))
            {
                DM.CreateField("CustomerHistory", "HealthGroup");
            }
            // UpdatePatient and UpdatePatientNo are recreated after all nine columns are in place;
            // Update1669 recreates UpdatePatientNo once more.
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("UpdatePatientNo");
            #endregion

        }

        /// <summary>
        /// Oppdaterer UpdatePatientNo
        /// </summary>
        [OpusDB(1669, OpusAppVer.Opus62, 1669, OPUS.Main.OpusBuild.General)]
        public void Update1669()
        {
            DM.CreateSP("UpdatePatientNo");
        }

        /// <summary>
        /// Legge til Behandlingsprinsipp + Sykdomslistepunkt til Norsk pasient
        /// </summary>
        [OpusDB(1670, OpusAppVer.Opus62, 1670, OPUS.Main.OpusBuild.General)]
        public void Update1670()
        {
            // BehForm and Sykdomslistepunkt are added to NoPatientActor independently.
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "BehForm"))
            {
                DM.CreateField("NoPatientActor", "BehForm");
            }
            if (!DM.ObjectExist(ObjectType.Column, "NoPatientActor", "Sykdomslistepunkt"))
            {
                DM.CreateField("NoPatientActor", "Sykdomslistepunkt");
            }
        }

        /// <summary>
        /// Rettigheter for estimat
        /// </summary>
        [OpusDB(1671, OpusAppVer.Opus62, 1671, OPUS.Main.OpusBuild.General)]
        public void Update1671()
        {
            // The EntityGroup.Estimate group entry is passed before the four Entity values that
            // follow it.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntityGroup"], (int)EntityGroup.Estimate, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Estimate, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DeleteEstimate, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.PrintEstimate, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.DirectEstimate, true);
        }


        /// <summary>
        /// Ny struktur, nye tabeller og endringer.
        /// </summary>
        [OpusDB(1672, OpusAppVer.Opus70, 1672, OPUS.Main.OpusBuild.General)]
        public void Update1672()
        {
            // RunConvert is called first, before the FileItem and lnkDentalRecordFileItem checks;
            // this method is tagged OpusAppVer.Opus70.
            DM.RunConvert("Convert7000_ConvertTo70");

            #region FileItem
            // FileItem and lnkDentalRecordFileItem are each created only when missing.
            if (!DM.ObjectExist(ObjectType.Table, "FileItem", "FileItem"))
            {
                DM.CreateTable("FileItem");
            }
            #endregion

            if (!DM.ObjectExist(ObjectType.Table, "lnkDentalRecordFileItem", "lnkDentalRecordFileItem"))
            {
                DM.CreateTable("lnkDentalRecordFileItem");
            }
        }

        #region Opus Digital tannpleier lite

        /// <summary>
        /// Oppdatering av PermissionEntity - > Comment
        /// </summary>
        [OpusDB(1673, OpusAppVer.Opus62, 1673, OPUS.Main.OpusBuild.General)]
        public void Update1673()
        {
            // Passes only Entity.TimeBookComment; no Permission rows are changed here, unlike
            // Update1637 and Update1685.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.TimeBookComment, true);
        }
        #endregion

        /// <summary>
        /// UpdateForMedsokning til builds.
        /// </summary>
        [OpusDB(1674, OpusAppVer.Opus70, 1674, OPUS.Main.OpusBuild.General)]
        public void Update1674()
        {
            // ItemCode 108 and TreatmentCode 112 are passed to UpdatePreDefValue, each with its
            // own predefined-data table.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 108, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 112, true);
        }


        #region Opus Dental V6.x

        /// <summary>
        /// Empty body inside its region; running it changes nothing.
        /// </summary>
        [OpusDB(1675, OpusAppVer.Opus62, 1675, OPUS.Main.OpusBuild.General)]
        public void Update1675()
        {
        }
        #endregion

        /// <summary>
        /// Ny index
        /// </summary>
        [OpusDB(1676, OpusAppVer.Opus62, 1676, OPUS.Main.OpusBuild.General)]
        public void Update1676()
        {
            // Unlike Update1686, this CreateIndex call has no ObjectExist check and runs on every
            // execution.
            DM.CreateIndex("BaseBookingObject", "IX_BaseBookingObject_BaseBookingID_Busy");
        }

        /// <summary>
        /// Inkluderer Fellesverktøy i uttrekket.
        /// </summary>
        [OpusDB(1677, OpusAppVer.Opus70, 1677, OPUS.Main.OpusBuild.General)]
        public void Update1677()
        {
            // ItemCodeGroup 16 is passed before ItemCode 109 and TreatmentCode 113, in the same
            // pattern as Update1674.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCodeGroup"], 16, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 109, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 113, true);
        }



        /// <summary>
        /// Lagre valgt SMS-mal på booking og kunngjøring av time.
        /// </summary>
        [OpusDB(1679, OpusAppVer.Opus62, 1679, OPUS.Main.OpusBuild.General)]
        public void Update1679()
        {
            // SMSReminder is added before the Booking view and the insert and update procedures
            // are recreated on the next lines.
            if (!DM.ObjectExist(ObjectType.Column, "BookingObject", "SMSReminder"))
            {
                DM.CreateField("BookingObject", "SMSReminder");
            }

            DM.CreateView("Booking");
            DM.CreateSP("InsertBooking");
            DM.CreateSP("UpdateBooking");
        }

        /// <summary>
        /// Empty body; running it changes nothing.
        /// </summary>
        [OpusDB(1680, OpusAppVer.Opus62, 1680, OPUS.Main.OpusBuild.General)]
        public void Update1680()
        {
        }

        /// <summary>
        /// Navn på eksterne web services
        /// </summary>
        [OpusDB(1681, OpusAppVer.Opus62, 1681, OPUS.Main.OpusBuild.General)]
        public void Update1681()
        {
            // The three renames run only when ExternalService exists, so databases without that
            // table skip them without error.
            if (DM.ObjectExist(ObjectType.Table, "ExternalService", "ExternalService"))
            {
                // Each statement is keyed by a fixed ExternalServiceGUID, so only that one row
                // changes, and if no row has the GUID the statement affects nothing.
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'LANVIVIO Riskgruppering', Description = 'Drataren Riskgruppering Web Service' WHERE ExternalServiceGUID = 'FD5CF748-5E5D-4C30-870E-D7AC6CCCB592';");
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'Quavoro', Description = 'Drataren Quavoro Web Service' WHERE ExternalServiceGUID = '00F0723A-67BC-418B-A6D5-9AEB0B3A24A6';");
                MSSQLDM.ExecuteSQL("UPDATE ExternalService SET ServiceName = 'LANVIVIO Ekonomi', Description = 'Drataren Ekonomi Web Service' WHERE ExternalServiceGUID = '63F0B737-3B93-4A61-B91E-7A4B7C84DC5D';");
            }
        }

        /// <summary>
        /// Oppdatering av avtale / reservasjon prestasjoner.
        /// </summary>
        [OpusDB(1682, OpusAppVer.Opus62, 1682, OPUS.Main.OpusBuild.General)]
        public void Update1682()
        {
            // SelectWorkPeriodList is recreated again here after Update1645, together with
            // SelectWorkPeriodDynamic.
            DM.CreateSP("SelectWorkPeriodList");
            DM.CreateSP("SelectWorkPeriodDynamic");
        }

        /// <summary>
        /// Aktiverer SetClosed for virtuell lås av tann.
        /// </summary>
        [OpusDB(1683, OpusAppVer.Opus62, 1683, OPUS.Main.OpusBuild.General)]
        public void Update1683()
        {
            // LockedByPatient on Journal and the JrLocked table are each checked and created
            // separately; Update1686 then extends JrLocked.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "LockedByPatient"))
            {
                DM.CreateField("Journal", "LockedByPatient");
            }

            if (!DM.ObjectExist(ObjectType.Table, "JrLocked", "JrLocked"))
            {
                DM.CreateTable("JrLocked");
            }
        }

        /// <summary>
        /// Låse opp Customer
        /// </summary>
        [OpusDB(1685, OpusAppVer.Opus62, 1685, OPUS.Main.OpusBuild.General)]
        public void Update1685()
        {
            // Locked is added before the Customer view and the patient and customer procedures are
            // recreated, the same set Update1640 rebuilt.
            if (!DM.ObjectExist(ObjectType.Column, "CustomerActor", "Locked"))
            {
                DM.CreateField("CustomerActor", "Locked");
            }

            // reParse
            DM.CreateView("Customer");
            DM.CreateSP("InsertPatient");
            DM.CreateSP("UpdatePatient");
            DM.CreateSP("SelectCustomer");
            DM.CreateSP("InsertCustomer");
            DM.CreateSP("UpdateCustomer");

            // The CustomerLock entity entry is passed before Permission rows are set for it on the
            // next line.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.CustomerLock, true);
            // GetHashCode on an int returns the int, so the id is (int)Entity.CustomerLock; unlike
            // Update1637 the update is limited to one UserGroup_GUID and sets Permission to 32 for
            // that group only.
            MSSQLDM.ExecuteSQL("UPDATE Permission SET Permission = 32 WHERE PermissionEntity_ID = " + ((int)Entity.CustomerLock).GetHashCode().ToString() + " AND UserGroup_GUID = '{43E89BBA-F6A5-483F-9C7B-786CF4F7FCEC}'");
        }

        /// <summary>
        /// Nytt felt TakstIDRef og indeks på JrLocked
        /// </summary>
        [OpusDB(1686, OpusAppVer.Opus62, 1686, OPUS.Main.OpusBuild.General)]
        public void Update1686()
        {
            // Requires JrLocked, which Update1683 creates; the column is added only when missing.
            if (!DM.ObjectExist(ObjectType.Column, "JrLocked", "TakstIDRef"))
            {
                DM.CreateField("JrLocked", "TakstIDRef");
            }
            // The index check uses ObjectType.Index with the table name and the index name, so a
            // rerun skips CreateIndex.
            if (!DM.ObjectExist(ObjectType.Index, "JrLocked", "IX_DentalRecord_ID"))
            {
                DM.CreateIndex("JrLocked", "IX_DentalRecord_ID");
            }
        }

        /// <summary>
        /// Nye innstillinger for e-Faktura og SMS Bli Min Pasient
        /// </summary>
        [OpusDB(1678, OpusAppVer.Opus62, 1678, OPUS.Main.OpusBuild.General)]
        public void Update1678()
        {
            // Placed after Update1686 although its number is 1678; both settings are passed by
            // their SettingName enum values.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.BMP_SMS_Reminder, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.BMP_SMS_Reminder_NO_Answer_Text, true);
        }

        /// <summary>
        /// OE: Endre standard verdien til 2. Underliggende timer.
        /// </summary>
        [OpusDB(1658, OpusAppVer.Opus62, 1658, OPUS.Main.OpusBuild.General)]
        public void Update1658()
        {
            // Passes only SettingName.UnderlyingHours with true.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.UnderlyingHours, true);
        }

        /// <summary>
        /// Oppdatering av BuildScriptTempalte.cs
        /// </summary>
        [OpusDB(1643, OpusAppVer.Opus62, 1643, OPUS.Main.OpusBuild.General)]
        public void Update1643()
        {
            // Numbered 1643 and placed last in the file; it passes one Setting entry,
            // ClosedActionItemsComment.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingName.ClosedActionItemsComment, true);
        }
    }
}

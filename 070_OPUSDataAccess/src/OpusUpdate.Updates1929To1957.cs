/*
 * Database upgrade steps numbered 1929 to 1957 for the OpusUpdate class. Each step is a public
 * parameterless method tagged with an OpusDB attribute that repeats its number and names an
 * application version and build. Most steps pass object names to the DM helper, which adds or
 * updates columns, recreates views and stored procedures, updates predefined rows or runs a
 * conversion. A few steps send raw T-SQL through MSSQLDM. Table and column additions sit behind
 * ObjectExist checks so a repeat run skips them, while view and procedure recreation is unguarded.
 * The methods never call each other.
 */
using System;
using System.Data;
using System.Text;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.BusinessLogic;
using Microsoft.SqlServer.Management.Smo;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        #region OpusDB 1929

        /// <summary>
        /// Merges non-standard HealthField rows that share a FieldName into the one with the lowest
        /// Code and carries their HealthProp values along. It then renumbers the remaining
        /// non-standard codes in steps of 10, starting at the lowest. The T-SQL is wrapped in a
        /// temporary stored procedure that is dropped, created, executed and dropped again in four
        /// separate ExecuteSQL calls, because CREATE PROCEDURE must begin its own batch.
        /// </summary>
        [OpusDB(1929, OpusAppVer.Opus70, 1929, OpusBuild.General)]
        public void Update1929()
        {
            //Ska kunna köras hur många ggr som helst...
            StringBuilder sb = new StringBuilder();

            // Dropping any Tempprocedure left by an earlier run that stopped before the final DROP
            // lets the CREATE below succeed.
            sb.Append("IF EXISTS (SELECT * \n");
            sb.Append("           FROM   sys.objects \n");
            sb.Append("           WHERE  object_id = Object_id(N'[dbo].[Tempprocedure]') \n");
            sb.Append("                  AND type IN ( N'P', N'PC' )) \n");
            sb.Append("  DROP PROCEDURE [dbo].[Tempprocedure] ");
            MSSQLDM.ExecuteSQL(sb.ToString());

            sb = new StringBuilder();
            //Skapa en tillfällig procedure som ska köras direkt
            sb.Append("CREATE PROCEDURE Tempprocedure \n");
            sb.Append("AS \n");
            sb.Append("  DECLARE @LastCode INT \n");
            sb.Append(" \n");
            // With no non-standard fields, Min returns NULL, so @LastCode is NULL and the cursor
            // yields no rows, leaving everything unchanged. Otherwise @LastCode starts 10 below
            // the lowest non-standard code, so the first name fetched from C1 matches @LastCode +
            // 10 and keeps its code.
            sb.Append("  SET @LastCode = (SELECT Min(Code) \n");
            sb.Append("                   FROM   HealthField \n");
            sb.Append("                   WHERE  IsStandard = 0) - 10 \n");
            sb.Append(" \n");
            sb.Append("  --Gå igenom alla icke standardfält \n");
            // Grouping by FieldName yields one row per non-standard name, carrying its lowest
            // non-standard code. Sorting ascending by that code makes the renumbering below walk
            // the names from the lowest code upward.
            sb.Append("  DECLARE C1 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("    SELECT DISTINCT FieldName, \n");
            sb.Append("                    Min(Code) AS mincode \n");
            sb.Append("    FROM   HealthField \n");
            sb.Append("    WHERE  IsStandard = 0 \n");
            sb.Append("    GROUP  BY FieldName \n");
            sb.Append("    ORDER  BY mincode \n");
            sb.Append("  DECLARE @FieldName VARCHAR(50), \n");
            sb.Append("          @MinCode   INT \n");
            sb.Append(" \n");
            sb.Append("  OPEN C1 \n");
            sb.Append(" \n");
            sb.Append("  FETCH C1 INTO @FieldName, @MinCode \n");
            sb.Append(" \n");
            sb.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("    BEGIN \n");
            sb.Append("        --Om det finns fler med samma namn \n");
            // The count covers every HealthField row with this name, standard or not, so the merge
            // block runs whenever the name appears more than once in the table.
            sb.Append("        IF (SELECT Count(*) \n");
            sb.Append("            FROM   HealthField \n");
            sb.Append("            WHERE  FieldName = @FieldName) > 1 \n");
            sb.Append("          BEGIN \n");
            sb.Append("              --Gå igenom alla med samma namn som är markerade \n");
            // C2 is declared again for each duplicated name. The CLOSE and DEALLOCATE at the end
            // of this block free the cursor name, so the next DECLARE C2 does not fail because a
            // cursor of that name already exists.
            sb.Append("              DECLARE C2 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("                SELECT Health_ID \n");
            sb.Append("                FROM   HealthProp \n");
            // Only answers stored under the duplicate codes (above @MinCode) and set to 1 are
            // carried over. The UPDATE changes the answer row under @MinCode for that health
            // record; when there is none, one duplicate answer row is moved to @MinCode instead.
            // No new row is inserted.
            sb.Append("                WHERE  PropCode > @MinCode \n");
            sb.Append("                       AND PropCode IN (SELECT Code \n");
            sb.Append("                                        FROM   HealthField \n");
            sb.Append("                                        WHERE  FieldName = @FieldName) \n");
            sb.Append("                       AND PropValue = 1 \n");
            sb.Append("              DECLARE @HealthID INT \n");
            sb.Append(" \n");
            sb.Append("              OPEN C2 \n");
            sb.Append(" \n");
            sb.Append("              FETCH C2 INTO @HealthID \n");
            sb.Append(" \n");
            sb.Append("              WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    --sätt värdet på första raden \n");
            // A health record can have answers under two duplicate codes. On its first pass the
            // ELSE branch moves one row to @MinCode; on its second pass that row is found and only
            // set to 1. Either way the record ends with a single row under @MinCode.
            sb.Append("                    IF EXISTS (SELECT * \n");
            sb.Append("                               FROM   HealthProp \n");
            sb.Append("                               WHERE  Health_ID = @HealthID \n");
            sb.Append("                                      AND PropCode = @MinCode) \n");
            sb.Append("                    UPDATE HealthProp \n");
            sb.Append("                    SET    PropValue = 1 \n");
            sb.Append("                    WHERE  Health_ID = @HealthID \n");
            sb.Append("                           AND PropCode = @MinCode \n");
            sb.Append("                    ELSE \n");
            sb.Append("                    UPDATE TOP (1) HealthProp \n");
            sb.Append("                    SET    PropCode = @MinCode \n");
            sb.Append("                    WHERE  Health_ID = @HealthID \n");
            sb.Append("                           AND PropCode > @MinCode \n");
            sb.Append("                           AND PropCode IN (SELECT Code \n");
            sb.Append("                                            FROM   HealthField \n");
            sb.Append("                                            WHERE  FieldName = @FieldName) \n");
            sb.Append("                           AND PropValue = 1 \n");
            sb.Append(" \n");
            sb.Append("                    FETCH C2 INTO @HealthID \n");
            sb.Append("                END \n");
            sb.Append(" \n");
            sb.Append("              CLOSE C2 \n");
            sb.Append(" \n");
            sb.Append("              DEALLOCATE C2 \n");
            sb.Append(" \n");
            sb.Append("              --radera alla som har samma namn då värdena förts över till första raden \n");
            // Runs after the merge and removes every answer row still under the higher codes for
            // this name, whatever its value. This includes rows whose value was not 1 and that
            // were therefore never carried over.
            sb.Append("              DELETE FROM HealthProp \n");
            sb.Append("              WHERE  PropCode > @MinCode \n");
            sb.Append("                     AND PropCode IN (SELECT Code \n");
            sb.Append("                                      FROM   HealthField \n");
            sb.Append("                                      WHERE  FieldName = @FieldName) \n");
            sb.Append(" \n");
            // Removes the duplicate field definitions themselves, leaving only the row at @MinCode
            // for this name.
            sb.Append("              DELETE FROM HealthField \n");
            sb.Append("              WHERE  FieldName = @FieldName \n");
            sb.Append("                     AND Code > @MinCode \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        --Sätter ner code-värdet till nästa 10-tal \n");
            // Example: non-standard codes 1000 and 1030 named A, and 1050 named B, give @LastCode
            // 990. A's 1030 is merged into 1000, and 1000 equals 990 + 10, so A stays and
            // @LastCode becomes 1000. B's 1050 differs from 1010, so B's rows move to 1010 and
            // @LastCode becomes 1010.
            sb.Append("        IF @MinCode = ( @LastCode + 10 ) \n");
            sb.Append("          BEGIN \n");
            sb.Append("              SET @LastCode = @MinCode \n");
            sb.Append("          END \n");
            sb.Append("        ELSE \n");
            sb.Append("          BEGIN \n");
            // HealthProp and HealthField are both moved from @MinCode to the same new code, so the
            // answers stay attached to their field.
            sb.Append("              UPDATE HealthProp \n");
            sb.Append("              SET    PropCode = ( @LastCode + 10 ) \n");
            sb.Append("              WHERE  PropCode = @MinCode \n");
            sb.Append(" \n");
            sb.Append("              UPDATE HealthField \n");
            sb.Append("              SET    Code = ( @LastCode + 10 ) \n");
            sb.Append("              WHERE  Code = @MinCode \n");
            sb.Append(" \n");
            sb.Append("              SET @LastCode = @LastCode + 10 \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            // The inner C2 loop leaves @@FETCH_STATUS non-zero. This fetch resets it for the outer
            // WHILE test, so it must remain the last statement inside the loop.
            sb.Append("        FETCH C1 INTO @FieldName, @MinCode \n");
            sb.Append("    END \n");
            sb.Append(" \n");
            sb.Append("  CLOSE C1 \n");
            sb.Append(" \n");
            sb.Append("  DEALLOCATE C1 \n");
            sb.Append(" \n");
            sb.Append("  RETURN \n");

            // Only defines the procedure; none of its statements run until the EXEC batch below.
            MSSQLDM.ExecuteSQL(sb.ToString());

            sb = new StringBuilder();

            sb.Append("  EXEC Tempprocedure \n");

            MSSQLDM.ExecuteSQL(sb.ToString());

            //Droppa temp sp
            sb = new StringBuilder();

            sb.Append("  DROP PROCEDURE Tempprocedure ");

            // Removes the procedure after a completed run, so the next run's CREATE starts from a
            // clean name.
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        #endregion

        #region OpusDB 1930

        /// <summary>
        /// Creates KithRecipients only when ObjectExist reports it missing. The table name is
        /// passed as both name arguments, as in the other table checks here.
        /// ExternalMessageRecipientView is recreated on every run, after the table step.
        /// </summary>
        [OpusDB(1930, OpusAppVer.Opus70, 1930, OPUS.Main.OpusBuild.General)]
        public void Update1930()
        {
            if (!DM.ObjectExist(ObjectType.Table, "KithRecipients", "KithRecipients"))
            {
                DM.CreateTable("KithRecipients");
            }

            DM.CreateView("ExternalMessageRecipientView");
        }

        #endregion

        #region OpusDB 1931


        #endregion

        #region OpusDB 1932

        [OpusDB(1932, OpusAppVer.Opus70, 1932, OpusBuild.General)]
        public void Update1932()
        {
        }

        #endregion

        #region OpusDB 1933

        [OpusDB(1933, OpusAppVer.Opus70, 1933, OpusBuild.General)]
        public void Update1933()
        {
            // Passes two ItemCode rows and two TreatmentCode rows, each by id with true, to
            // DM.UpdatePreDefValue. The predefined table is looked up by name in
            // DM.DB.PreDefinedDataTables. Update1955 repeats the same four calls.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 115, true);
        }

        #endregion

        #region OpusDB 1934

        [OpusDB(1934, OpusAppVer.Opus70, 1934, OpusBuild.General)]
        public void Update1934()
        {
            #region OPUS.Constants
            // Checks the table first; && short-circuits, so the column lookup only runs for an
            // existing table. A pair whose table or column is absent from the database is skipped
            // without error, so the list can name tables a given database lacks.
            Action<string, string> f = delegate (string tablename, string columnname)
            {
                if (DM.ObjectExist(ObjectType.Table, tablename, tablename) && DM.ObjectExist(ObjectType.Column, tablename, columnname))
                    DM.UpdateField(tablename, columnname);
            };

            f("DBEvents", "EventInformation");
            f("ActorFreeTextRecord", "FreeTextRecord");
            f("ActorRememberNotes", "RememberNotes");
            f("PatientImport", "Notes");
            f("PatientImportLog", "Notes");
            f("PeriodontalExImport", "ExtOral");
            f("PeriodontalExImport", "IntOral");
            f("PeriodontalExImport", "Xray");
            f("PeriodontalExImport", "Diagnose");
            f("PeriodontalExImport", "TreatPlan");
            f("PeriodontalExImport", "Surgery");
            f("PeriodontalExImport", "MedTreat");
            f("PeriodontalExImport", "Prognose");
            f("PeriodontalExImport", "Comments");
            f("PeriodontalExImport", "Pocket");
            f("PeriodontalExImport", "Plaque");
            f("PeriodontalExImport", "Ret");
            f("PeriodontalExImport", "Bleeding");
            f("PeriodontalExImport", "Suppuration");
            f("TraumeDImport", "NSkadested");
            f("TraumeDImport", "NHendelse");
            f("TraumeDImport", "FTekst");
            f("TraumeDImport", "ETekst1");
            f("TraumeDImport", "ETekst2");
            f("TraumeDImport", "Diagnose0");
            f("TraumeDImport", "Diagnose1");
            f("TraumeDImport", "Diagnose2");
            f("TraumeDImport", "Diagnose3");
            f("TraumeDImport", "Diagnose4");
            f("TraumeDImport", "Diagnose5");
            f("TraumeDImport", "Allmen");
            f("TraumeDImport", "Skader");
            f("TraumeDImport", "Oklusjon");
            f("TraumeDImport", "Bittforhold");
            f("TraumeDImport", "BehKjOrt");
            f("TraumeDImport", "Spesiell");
            f("TraumeDImport", "BehPlan");
            f("TraumeDImport", "Merknader");
            f("TraumeDImport", "Rontgen");
            f("TraumeUImport", "Rontgen0");
            f("TraumeUImport", "Rontgen1");
            f("TraumeUImport", "Rontgen2");
            f("TraumeUImport", "Rontgen3");
            f("TraumeUImport", "Rontgen4");
            f("TraumeUImport", "Rontgen5");
            f("TraumeUImport", "Rontgen6");
            f("TraumeUImport", "Rontgen7");
            f("kjoBehAvtale", "Diagnose");
            f("kjoBehAvtale", "BehPlan");
            f("kjoBehAvtale", "HeaderText");
            f("kjoBehAvtale", "BottomText");
            f("kjoBilder", "Memo");
            f("kjoBilderImport", "Memo");
            f("kjoDiverse", "Diverse");
            f("kjoDiverseImport", "Diverse");
            f("kjoFunksjon", "Diverse");
            f("kjoFunksjonImport", "Diverse");
            f("kjoKasus", "Tilb1");
            f("kjoKasus", "Tilb2");
            f("kjoKasusImport", "Tilb1");
            f("kjoKasusImport", "Tilb2");
            f("kjoKlinisk", "Annet");
            f("kjoKliniskImport", "Annet");
            f("kjoKlinisk1", "Tekst1");
            f("kjoKlinisk1", "Tekst2");
            f("kjoKlinisk1Import", "Tekst1");
            f("kjoKlinisk1Import", "Tekst2");
            f("kjoModell", "Annet");
            f("kjoModellImport", "Annet");
            f("kjoProfil", "Oppsum");
            f("kjoProfilImport", "Oppsum");
            f("kjoRontgen", "Diverse");
            f("kjoRontgenImport", "Diverse");
            f("HenvisningImport", "Innh1");
            f("HenvisningImport", "Innh2");
            f("HenvisningImport", "Innh3");
            f("HenvisningImport", "Innh4");
            f("CAT", "CustomerReceipt");
            f("CAT", "ShopReceipt");
            f("DKDiagnostic", "Examination");
            f("DKDiagnostic", "Notes");
            f("DKDiagnostic", "Indications");
            f("DocumentTexts", "Text");
            f("FKassen", "dMemo");
            f("FKassen", "dBesk0");
            f("FKassen", "dBesk1");
            f("FKassen", "dBesk2");
            f("FKassen", "dBesk3");
            f("FKassen", "dBesk4");
            f("FKassen", "dBesk5");
            f("FKassen", "dBesk6");
            f("FKassen", "dBesk7");
            f("FKassen", "dBesk8");
            f("FKassen", "dBesk9");
            f("FKassen", "dBesk10");
            f("FKassen", "dBesk11");
            f("Helse", "HvorforKommer");
            f("Helse", "Medikamentbruk");
            f("Helse", "AnnetBeskrivelse");
            f("Helse", "tagDescription");
            f("Henvisning", "Innh1");
            f("Henvisning", "Innh2");
            f("Henvisning", "Innh3");
            f("Henvisning", "Innh4");
            f("JrPreDef", "Tekst");
            f("JrPreDef", "Terapi");
            f("JrRestored", "OrgText");
            f("MedPreDef", "txtText");
            f("Perio", "ExtraOral");
            f("Perio", "IntraOral");
            f("Perio", "Norrador");
            f("Perio", "Diag");
            f("Perio", "Pla");
            f("Perio", "Kir");
            f("Perio", "Med");
            f("Perio", "Utg1");
            f("Perio", "Kommentar");
            f("PeriodontalEx", "ExtOral");
            f("PeriodontalEx", "IntOral");
            f("PeriodontalEx", "Xray");
            f("PeriodontalEx", "Diagnose");
            f("PeriodontalEx", "TreatPlan");
            f("PeriodontalEx", "Surgery");
            f("PeriodontalEx", "MedTreat");
            f("PeriodontalEx", "Prognose");
            f("PeriodontalEx", "Comments");
            f("PeriodontalEx", "Pocket");
            f("PeriodontalEx", "Plaque");
            f("PeriodontalEx", "Ret");
            f("PeriodontalEx", "Bleeding");
            f("PeriodontalEx", "Suppuration");
            f("PreDefText", "Text");
            f("Ref1", "Tekst");
            f("rptEndo", "Diagnose");
            f("rptEndo", "Terapi");
            f("rptEndo", "Behandling");
            f("rptEndo", "Prognose");
            f("rptFDoctorCert", "AdditionalInfo");
            f("rptFiKela", "SpecimenSentTo");
            f("rptTekster", "Tekst");
            f("SEPrerequest", "StatusNote");
            f("SEPrerequest", "Anamnes");
            f("SEPrerequest", "Notes");
            f("SEPrerequest", "PrevDentalCare");
            f("SEPrerequest", "Caries");
            f("SEPrerequest", "Perio");
            f("SEPrerequest", "PlanTreatm");
            f("SEPrerequest", "Apikal");
            f("SEPrerequestEstimateRows", "JournalText");
            f("TimeAvtale", "Oppgave");
            f("TraumeD", "NSkadested");
            f("TraumeD", "NHendelse");
            f("TraumeD", "FTekst");
            f("TraumeD", "ETekst1");
            f("TraumeD", "ETekst2");
            f("TraumeD", "Diagnose0");
            f("TraumeD", "Diagnose1");
            f("TraumeD", "Diagnose2");
            f("TraumeD", "Diagnose3");
            f("TraumeD", "Diagnose4");
            f("TraumeD", "Diagnose5");
            f("TraumeD", "Allmen");
            f("TraumeD", "Skader");
            f("TraumeD", "Oklusjon");
            f("TraumeD", "Bittforhold");
            f("TraumeD", "BehKjOrt");
            f("TraumeD", "Spesiell");
            f("TraumeD", "BehPlan");
            f("TraumeD", "Merknader");
            f("TraumeD", "Rontgen");
            f("TraumeU", "Rontgen0");
            f("TraumeU", "Rontgen1");
            f("TraumeU", "Rontgen2");
            f("TraumeU", "Rontgen3");
            f("TraumeU", "Rontgen4");
            f("TraumeU", "Rontgen5");
            f("TraumeU", "Rontgen6");
            f("TraumeU", "Rontgen7");
            f("TrygdeTakster", "Behandling");
            f("TSkjema", "Arbeid");
            f("TSkjema", "Farge");
            f("TSkjema", "Kommentar");
            f("TSkjema", "Vedlegg");
            f("TSkjema", "TeknKommentar");
            f("TSoknad", "PasBegrunnelse");
            f("TSoknad", "PasTannStatus");
            f("TSoknad", "PasBehAlternativer");
            f("TSoknad", "YSkadeBeskr1");
            f("TSoknad", "YSkadeBeskr2");
            f("TSoknad", "YSkadeBeskr3");
            f("TSoknad", "YSkadeDefFraForBeskr");
            f("TSoknad", "YSkadeEndoFraForBeskr");
            f("TSoknad", "YSkadeBeh1");
            f("TSoknad", "YSkadeBeh2");
            f("TSoknad", "YSkadeBeh3");
            f("TSoknad", "YSkadeBeh4");
            f("TSoknad", "YSkadeBeh5");
            f("TSoknad", "YSkadeBeh6");
            f("TSoknad", "YSkadeVedleggMerknader");
            f("Utskrifter", "IndeksTekst");
            f("Utskrifter", "TekstLinje1");
            f("Utskrifter", "TekstLinje2");
            f("Utskrifter", "TekstLinje3");
            f("Utskrifter", "TekstLinje4");
            f("Utskrifter", "TekstLinje5");
            f("Utskrifter", "TekstLinje6");
            f("Utskrifter", "SavedName");
            f("WaitingList", "TreatmentText");
            f("Application", "LicenseKey");
            f("LicenseProfileXMLInt", "XMLLicenseProfile");
            f("NoNAV0807Import", "Field_2_1");
            f("NoNAV0807Import", "Field_5");
            f("NoNAV0807Import", "Field_6_3");
            f("NoNAV0807Import", "Field_C_9");
            f("NoNAV0807Import", "Field_C_11");
            f("NoNAV0807Import", "Field_C_12");
            f("MessageCentral", "ErrorMessage");
            f("NoNAV0807", "Field_2_1");
            f("NoNAV0807", "Field_5");
            f("NoNAV0807", "Field_6_3");
            f("NoNAV0807", "Field_C_9");
            f("NoNAV0807", "Field_C_11");
            f("NoNAV0807", "Field_C_12");
            #endregion

            // These pairs lie outside the OPUS.Constants region but go through the same existence
            // check. The region only groups lines in the editor and has no effect at run time.
            f("ImageActor", "ActorImage");
            f("PasswordActor", "ActorPassword");
            f("MainActor", "Picture");
            f("BusinessActor", "Password");
            f("BusinessActor", "Password3");
            f("BusinessActor", "Password4");
            f("EmailSetting", "SMTPPassword");
            f("Application", "LicenseProfile");
            f("SeFKResponseMessage", "XMLMessage");
            f("Certificate", "Certificate");
            f("Certificate", "PasswordKey");
            f("PatientImport", "TS_MainActor");
            f("PatientImport", "Picture");
            f("PatientImportLog", "TS_MainActor");
            f("PatientImportLog", "Picture");
            f("CustomerImport", "Picture");
            f("CustomerImportLog", "Picture");
            f("kjoBilderImport", "Bilde");
            f("INI", "BIN");
            f("kjoBilder", "Bilde");
            f("SMS", "OpusChrypto");
            f("SMSReply", "OpusChrypto");
            f("SMSSettings", "SenderID");
            f("Company", "Logo");
            f("FileEcoExport", "OutputFile");
            f("FileEcoExport", "OutputFile2");
            f("FileEcoExport", "OutputFile3");
            f("FileEcoExport", "OutputFile4");
            f("FileEcoExport", "OutputFile5");
            f("FileEcoExport", "OutputFile6");
            f("FileEcoExport", "OutputFile7");
            f("FileEcoExport", "OutputFile8");
            f("FileEcoExport", "OutputFile9");
            f("FileEcoExport", "OutputFile10");
            f("FileEcoExport", "OutputFile11");
            f("FileEcoExport", "OutputFile12");
            f("FileEcoExport", "OutputFile13");
            f("FileEcoExport", "OutputFile14");
            f("FileEcoExport", "OutputFile15");
            f("EdifactEnvelope", "OutputFile");

            // Both procedures are recreated after all column updates. Update1949 recreates
            // SaveApplication again, and Update1954 recreates both again.
            DM.CreateSP("UpdatePasswordActor");
            DM.CreateSP("SaveApplication");
        }

        #endregion

        #region OpusDB 1935

        [OpusDB(1935, OpusAppVer.Opus70, 1935, OpusBuild.General)]
        public void Update1935()
        {
            // Passes PermissionEntity row 147 with true. Update1936 does the same for row 149
            // under the Opus71 tag.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 147, true);
        }

        #endregion

        #region OpusDB 1936

        [OpusDB(1936, OpusAppVer.Opus71, 1936, OpusBuild.General)]
        public void Update1936()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], 149, true);
        }

        #endregion

        #region OpusDB 1937

        [OpusDB(1937, OpusAppVer.Opus70, 1937, OpusBuild.General)]
        public void Update1937()
        {
        }

        #endregion

        #region Opusdb 1938

        [OpusDB(1938, OpusAppVer.Opus71, 1938, OpusBuild.General)]
        public void Update1938()
        {
            // Each of the three columns is checked on its own, so a database that already has some
            // of them only gets the missing ones. The BookingModel view and both procedures are
            // recreated on every run.
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInCreateInWeb"))
                DM.CreateField("BookingModelObject", "UseInCreateInWeb");
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInChangeInWeb"))
                DM.CreateField("BookingModelObject", "UseInChangeInWeb");
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInCancelInWeb"))
                DM.CreateField("BookingModelObject", "UseInCancelInWeb");
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        #endregion

        #region OpusDB 1939

        [OpusDB(1939, OpusAppVer.Opus70, 1939, OpusBuild.General)]
        public void Update1939()
        {
            // Passes Setting row 298 with true. Update1952 does the same for row 299.
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 298, true);
        }

        #endregion

        #region OpusDB 1940

        [OpusDB(1940, OpusAppVer.Opus71, 1940, OpusBuild.General)]
        public void Update1940()
        {
            
        }
        #endregion

        #region OpusDB 1941

        [OpusDB(1941, OpusAppVer.Opus71, 1941, OpusBuild.General)]
        public void Update1941()
        {
            // SelectTodayList is recreated here and again in Update1943.
            DM.CreateSP("SelectTodayList");
        }

        #endregion

        #region OpusDB 1942

        [OpusDB(1942, OpusAppVer.Opus70, 1942, OpusBuild.General)]
        public void Update1942()
        {
        }

        #endregion

        #region OpusDB 1943

        [OpusDB(1943, OpusAppVer.Opus71, 1943, OpusBuild.General)]
        public void Update1943()
        {
            // JournalFinished is added before SelectTodayList is recreated in the next call.
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "JournalFinished"))
                DM.CreateField("Journal", "JournalFinished");

            DM.CreateSP("SelectTodayList");
        }

        #endregion

        #region OpusDB 1944

        [OpusDB(1944, OpusAppVer.Opus71, 1944, OpusBuild.General)]
        public void Update1944()
        {
        }

        #endregion

        #region OpusDB 1945

        [OpusDB(1945, OpusAppVer.Opus71, 1945, OPUS.Main.OpusBuild.General)]
        public void Update1945()
        {
            DM.CreateSP("UpdatePatientSe");
        }

        #endregion

        #region OpusDB 1946

        [OpusDB(1946, OpusAppVer.Opus71, 1946, OPUS.Main.OpusBuild.General)]
        public void Update1946()
        {
            DM.CreateSP("UpdatePatientNo");
        }

        #endregion

        #region OpusDB 1947

        [OpusDB(1947, OpusAppVer.Opus71, 1947, OpusBuild.General)]
        public void Update1947()
        {
            //Lägg till nya fält i Booking objektet
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "BookingModel_ID"))
                DM.CreateField("BaseBookingObject", "BookingModel_ID");
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "ChangeInWeb"))
                DM.CreateField("BaseBookingObject", "ChangeInWeb");
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "CancelInWeb"))
                DM.CreateField("BaseBookingObject", "CancelInWeb");

            // The old procedure is removed before the Booking views and procedures are recreated.
            DM.DeleteSP("SelectBookingDynamicByID");
            DM.CreateView("Booking");
            DM.CreateView("BookingFromToday");
            DM.CreateView("PeriodFromToday");
            DM.CreateSP("UpdateBooking");
            DM.CreateSP("InsertBooking");
        }

        #endregion

        #region OpusDB 1948

        [OpusDB(1948, OpusAppVer.Opus71, 1948, OpusBuild.General)]
        public void Update1948()
        {

        }

        #endregion

        #region OpusDB 1949

        [OpusDB(1949, OpusAppVer.Opus70, 1949, OpusBuild.General)]
        public void Update1949()
        {
            DM.CreateSP("SaveApplication");
            DM.CreateSP("SelectNewCustomerNo");
        }

        #endregion

        #region OpusDB 1950

        [OpusDB(1950, OpusAppVer.Opus71, 1950, OpusBuild.General)]
        public void Update1950()
        {
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");

            //Uppdatera stored procedures
            DM.CreateSP("SelectEmployeeByID");
        }

        #endregion

        #region OpusDB 1951

        [OpusDB(1951, OpusAppVer.Opus71, 1951, OpusBuild.General)]
        public void Update1951()
        {
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }
        #endregion

        #region OpusDB 1952

        [OpusDB(1952, OpusAppVer.Opus71, 1952, OPUS.Main.OpusBuild.General)]
        public void Update1952()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], 299, true);
        }
        #endregion

        #region OpusDB 1953

        [OpusDB(1953, OpusAppVer.Opus70, 1953, OpusBuild.General)]
        public void Update1953()
        {
            // The fetcher is given DBFetcher's LoginInfo before it reads the economy type.
            MainFetcher mf = new MainFetcher() { LoginInfo = this.DBFetcher.LoginInfo };
            EconomyType economyType = mf.GetDBEconomyType();
            if (economyType != EconomyType.HOGIA)
            {
                // Runs for every economy type except HOGIA. A repeat run finds the two accounts
                // already gone and deletes nothing further.
                MSSQLDM.ExecuteSQL("DELETE FROM Account WHERE ExternNo IN ('1581', '1920')");
            }
        }
        #endregion

        #region OpusDB 1954

        [OpusDB(1954, OpusAppVer.Opus70, 1954, OpusBuild.General)]
        public void Update1954()
        {
            DM.CreateSP("UpdatePasswordActor");
            DM.CreateSP("SaveApplication");

            //Binda tabellen med rätt värde
            MSSQLDM.ExecuteSQL("UPDATE Application SET DBCulture = 'nb-NO'"); //Det bör vara rätt default värde
        }

        #endregion

        #region OpusDB 1955

        [OpusDB(1955, OpusAppVer.Opus70, 1955, OpusBuild.General)]
        public void Update1955()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], 111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], 115, true);
        }

        #endregion

        #region OpusDB 1956

        [OpusDB(1956, OpusAppVer.Opus71, 1956, OpusBuild.General)]
        public void Update1956()
        {
            // Databases without an Announcement table skip this step. Where the table exists, the
            // column is only added if it is missing.
            if (DM.ObjectExist(ObjectType.Table, "Announcement", "Announcement") && !DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianAddress2"))
                DM.CreateField("Announcement", "GuardianAddress2");
        }

        #endregion

        #region OpusDB 1957

        [OpusDB(1957, OpusAppVer.Opus70, 1957, OpusBuild.General)]
        public void Update1957()
        {
            // Recreates the view, then rewrites ColumnMappingXML for the one PivotGridReportSource
            // row with this GUID. If no row has that GUID, the UPDATE changes nothing.
            DM.CreateView("PivotEconomy");

            //Uppdatera mappningen
            MSSQLDM.ExecuteSQL("UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_NO() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
        }

        #endregion

        /// <summary>
        /// Sits after Update1957 and outside any region, while the region named OpusDB 1931 above
        /// holds nothing. It runs the Kassadagbok conversion only when a matching Permission row
        /// exists.
        /// </summary>
        [OpusDB(1931, OpusAppVer.Opus71, 1931, OpusBuild.General)]
        public void Update1931()
        {
            #region importera journalgridinställningarna för "Kassadagbok"

            string error = "";
            int count = 0;

            // The query only tests whether any Permission row has value 32 for the POMenuSummary
            // entity. TOP 1 with the descending order picks the row with the highest permissionid,
            // but no value from that row is read.
            DataSet ds = MSSQLDM.ExecuteSQLAdapter("SELECT TOP 1 * FROM Permission WHERE Permission = 32 AND PermissionEntity_ID = " + PermissionEntity.POMenuSummary.ToString() + " order by permissionid desc", ref count, ref error);
            // The conversion runs only when the adapter returns at least one table holding at
            // least one row; otherwise the step changes nothing.
            if (ds.Tables.Count > 0 && ds.Tables[0].Rows.Count > 0)
            {
                try
                {
                    DM.RunConvert("Convert7051_KassadagbokDBToOpusDB");
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
            #endregion
        }
    }
}

/*
 * Numbered database upgrade steps for the OpusUpdate partial class. Each public UpdateNNNN method
 * carries an OpusDB attribute with its number, an application version and a build (General, Norway
 * or Sweden). Its body changes the schema or data in one of two ways: through DM helpers that
 * create tables, columns, views and stored procedures or switch predefined values, or through raw
 * SQL sent with MSSQLDM.ExecuteSQL. Most schema additions first check ObjectExist, so a step finds
 * an object already in place and skips it instead of failing. Update1929 is the largest step: it
 * builds, runs and drops a temporary procedure that merges and renumbers non-standard HealthField
 * codes.
 */
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Rallavik.BusinessLogic;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.MSReport;

using OPUS.Main;
using OPUSsg.Sitewizard;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Klassen som används för all uppdatering till databasen inför varje ny release och delrelease
    /// </summary>
    internal partial class OpusUpdate
    {
        #region 7.1 - 7.2

        #region 7.1.A

        /// <summary>
        /// Merges non-standard HealthField rows that share a FieldName into the row with the lowest
        /// code, then renumbers the remaining non-standard codes in steps of 10 from the lowest
        /// one. It sends four separate batches: drop the temporary procedure, create it, execute
        /// it, drop it. In every attribute in this class, the first and third arguments repeat the
        /// method's number.
        /// </summary>
        [OpusDB((Int16)1929, OpusAppVer.Opus70, (Int16)1929, OPUS.Main.OpusBuild.General)]
        public void Update1929()
        {
            // The builder is replaced before each batch, so every ExecuteSQL call sends only its
            // own statement.
            StringBuilder sb = new StringBuilder();

            // Drops a leftover Tempprocedure first, so the CREATE below does not fail when an
            // earlier run stopped before its final DROP. Type P is a SQL procedure and PC is a CLR
            // procedure.
            sb.Append("IF EXISTS (SELECT * \n");
            sb.Append("           FROM   sys.objects \n");
            sb.Append("           WHERE  object_id = Object_id(N'[dbo].[Tempprocedure]') \n");
            sb.Append("                  AND type IN ( N'P', N'PC' )) \n");
            sb.Append("  DROP PROCEDURE [dbo].[Tempprocedure] ");

            // The drop goes in its own batch because SQL Server requires CREATE PROCEDURE to be
            // the first statement of a batch.
            MSSQLDM.ExecuteSQL(sb.ToString());


            sb = new StringBuilder();
            sb.Append("CREATE PROCEDURE Tempprocedure \n");
            sb.Append("AS \n");
            // @LastCode holds the code given to the most recently handled field name. The next
            // name is moved to @LastCode + 10.
            sb.Append("  DECLARE @LastCode INT \n");
            sb.Append(" \n");
            // Starting 10 below the smallest non-standard code lets the first field keep its code.
            // For example, with a minimum of 1000, @LastCode starts at 990, and the first name's
            // target is 990 + 10 = 1000. If there are no non-standard rows, MIN yields NULL, the
            // cursor below is empty and the procedure changes nothing.
            sb.Append("  SET @LastCode = (SELECT Min(Code) \n");
            sb.Append("                   FROM   HealthField \n");
            sb.Append("                   WHERE  IsStandard = 0) - 10 \n");
            sb.Append(" \n");
            sb.Append("  --Gå igenom alla icke standardfält \n");
            // One row per non-standard FieldName with its smallest code, in ascending code order.
            // The ascending order is what lets the codes be packed downward one name at a time.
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
            // The first fetch comes before the WHILE so that @@FETCH_STATUS is set for the first
            // test.
            sb.Append("  FETCH C1 INTO @FieldName, @MinCode \n");
            sb.Append(" \n");
            // @@FETCH_STATUS is shared by every cursor on the connection, and the inner C2 loop
            // leaves it non-zero. The FETCH C1 at the end of this loop body must stay last, so
            // that the WHILE tests C1's status and not C2's.
            sb.Append("  WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("    BEGIN \n");
            sb.Append("        --Om det finns fler med samma namn \n");
            // The merge runs only when the name appears on more than one HealthField row. A name
            // with a single row goes straight to renumbering.
            sb.Append("        IF (SELECT Count(*) \n");
            sb.Append("            FROM   HealthField \n");
            sb.Append("            WHERE  FieldName = @FieldName) > 1 \n");
            sb.Append("          BEGIN \n");
            sb.Append("              --Gå igenom alla med samma namn som är markerade \n");
            // C2 is declared anew on every outer pass. This works only because DEALLOCATE C2 below
            // frees the name; without it, the second DECLARE would fail because the cursor already
            // exists.
            sb.Append("              DECLARE C2 CURSOR FORWARD_ONLY FOR \n");
            sb.Append("                SELECT Health_ID \n");
            sb.Append("                FROM   HealthProp \n");
            // Only rows whose PropValue is 1, on codes above the kept code @MinCode, are carried
            // over. The same Health_ID can appear once per duplicate code it holds; a repeat finds
            // the @MinCode row already there and sets it to 1 again.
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
            // Loops until C2 runs out. Each pass leaves @MinCode holding value 1 for that
            // Health_ID.
            sb.Append("              WHILE( @@FETCH_STATUS = 0 ) \n");
            sb.Append("                BEGIN \n");
            sb.Append("                    --sätt värdet på första raden \n");
            // UPDATE touches the row at @MinCode; for a Health_ID that has none at that code, one
            // duplicate row with value 1 is moved there instead. No HealthProp row is created.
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
            // Deletes every HealthProp row on the duplicate codes, whatever its PropValue, after
            // the values of 1 have been carried to @MinCode.
            sb.Append("              DELETE FROM HealthProp \n");
            sb.Append("              WHERE  PropCode > @MinCode \n");
            sb.Append("                     AND PropCode IN (SELECT Code \n");
            sb.Append("                                      FROM   HealthField \n");
            sb.Append("                                      WHERE  FieldName = @FieldName) \n");
            sb.Append(" \n");
            // Removes the duplicate HealthField definitions. Only the row at @MinCode is kept for
            // this name.
            sb.Append("              DELETE FROM HealthField \n");
            sb.Append("              WHERE  FieldName = @FieldName \n");
            sb.Append("                     AND Code > @MinCode \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            sb.Append("        --Sätter ner code-värdet till nästa 10-tal \n");
            // Example: name A on codes 1000 and 1005, B on 1030, C on 1040, so @LastCode starts at
            // 990. A's 1005 is merged away; A's 1000 equals 990 + 10, so @LastCode becomes 1000.
            // B's 1030 differs from 1010, so it moves to 1010. C's 1040 then moves to 1020. The
            // result is 1000, 1010, 1020.
            sb.Append("        IF @MinCode = ( @LastCode + 10 ) \n");
            sb.Append("          BEGIN \n");
            sb.Append("              SET @LastCode = @MinCode \n");
            sb.Append("          END \n");
            sb.Append("        ELSE \n");
            sb.Append("          BEGIN \n");
            // HealthProp rows are moved to the new code together with their HealthField row, so
            // that each property still points at its field's code.
            sb.Append("              UPDATE HealthProp \n");
            sb.Append("              SET    PropCode = ( @LastCode + 10 ) \n");
            sb.Append("              WHERE  PropCode = @MinCode \n");
            sb.Append(" \n");
            sb.Append("              UPDATE HealthField \n");
            sb.Append("              SET    Code = ( @LastCode + 10 ) \n");
            sb.Append("              WHERE  Code = @MinCode \n");
            sb.Append(" \n");
            // Advances @LastCode only after both updates have used the old value of @LastCode +
            // 10.
            sb.Append("              SET @LastCode = @LastCode + 10 \n");
            sb.Append("          END \n");
            sb.Append(" \n");
            // Fetches the next name and refreshes @@FETCH_STATUS for the outer WHILE.
            sb.Append("        FETCH C1 INTO @FieldName, @MinCode \n");
            sb.Append("    END \n");
            sb.Append(" \n");
            sb.Append("  CLOSE C1 \n");
            sb.Append(" \n");
            sb.Append("  DEALLOCATE C1 \n");
            sb.Append(" \n");
            sb.Append("  RETURN \n");

            // Creates the procedure. At this point it has only been defined; nothing in the tables
            // has changed yet.
            MSSQLDM.ExecuteSQL(sb.ToString());


            sb = new StringBuilder();
            sb.Append("  EXEC Tempprocedure \n");

            // Running the procedure is the step that actually merges and renumbers the rows.
            MSSQLDM.ExecuteSQL(sb.ToString());


            sb = new StringBuilder();
            sb.Append("  DROP PROCEDURE Tempprocedure ");

            // Removes the temporary procedure, so only the data changes remain in the database.
            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        /// <summary>
        /// Norway build only. Creates the KithRecipients table if it is absent, then creates the
        /// ExternalMessageRecipientView view.
        /// </summary>
        [OpusDB((Int16)1930, OpusAppVer.Opus70, (Int16)1930, OpusBuild.Norway)]
        public void Update1930()
        {
            if (!DM.ObjectExist(ObjectType.Table, "KithRecipients", "KithRecipients"))
                DM.CreateTable("KithRecipients");
            // Unlike the table above, the view is created with no existence check.
            DM.CreateView("ExternalMessageRecipientView");
        }

        /// <summary>
        /// Empty body: this step makes no database change.
        /// </summary>
        [OpusDB((Int16)1931, OpusAppVer.Opus71, (Int16)1931, OPUS.Main.OpusBuild.General)]
        public void Update1931()
        {

        }

        /// <summary>
        /// Sets TreatmentName on three SeReferencePriceList rows chosen by GUID. If a GUID is not
        /// present, its UPDATE matches no row and changes nothing.
        /// </summary>
        [OpusDB((Int16)1932, OpusAppVer.Opus70, (Int16)1932, OPUS.Main.OpusBuild.General)]
        public void Update1932()
        {
            //Rätta alla behandlingsnamn
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET TreatmentName='Utbytesåtgärd  En implantatförankrad krona på ett käkbensförankrat implantat vid diagnos/tillstånd 5011,5031,5034,5036,5037.' WHERE SeReferencePriceListGUID='A1F34112-FCC3-4817-A22E-1CB1FFDB0086'");
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET TreatmentName='Fyllning av tre eller flera ytor på molar eller premolar' WHERE SeReferencePriceListGUID='B98F7AE8-29A4-46BC-BD2B-078F0C600AA5'");
            MSSQLDM.ExecuteSQL("UPDATE SeReferencePriceList SET TreatmentName='Fyllning av tre eller flera ytor på molar eller premolar' WHERE SeReferencePriceListGUID='47F8E53E-9D03-4CB4-92EE-0042B64F65C5'");

        }

        #region RIS


        /// <summary>
        /// Sets predefined values to true: ids 110 and 111 in the ItemCode table and ids 114 and
        /// 115 in TreatmentCode. Each table is found by name in DM.DB.PreDefinedDataTables.
        /// </summary>
        [OpusDB((Int16)1933, OpusAppVer.Opus70, (Int16)1933, OPUS.Main.OpusBuild.General)]
        public void Update1933()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (Int32)110, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["ItemCode"], (Int32)111, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (Int32)114, true);
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["TreatmentCode"], (Int32)115, true);

        }

        #endregion

        /// <summary>
        /// Runs DM.UpdateField over a long list of table and column pairs, then creates two stored
        /// procedures.
        /// </summary>
        [OpusDB((Int16)1934, OpusAppVer.Opus70, (Int16)1934, OPUS.Main.OpusBuild.General)]
        public void Update1934()
        {
            // The helper calls UpdateField only when both the table and the column exist, so a
            // pair missing from a given database is skipped instead of raising an error.
            Action<String, String> cf = (tablename, columnname) =>
            {
                // Because && short-circuits, the column is looked up only after the table has been
                // found.
                if (DM.ObjectExist(ObjectType.Table, tablename, tablename) && DM.ObjectExist(ObjectType.Column, tablename, columnname))
                    DM.UpdateField(tablename, columnname);
            };

            // Each call is independent, so the order of the pairs has no effect on the result. A
            // table may appear several times, once per column.
            cf("DBEvents", "EventInformation");

            cf("ActorFreeTextRecord", "FreeTextRecord");
            cf("ActorRememberNotes", "RememberNotes");
            cf("PatientImport", "Notes");
            cf("PatientImportLog", "Notes");
            cf("PeriodontalExImport", "ExtOral");
            cf("PeriodontalExImport", "IntOral");
            cf("PeriodontalExImport", "Xray");
            cf("PeriodontalExImport", "Diagnose");
            cf("PeriodontalExImport", "TreatPlan");
            cf("PeriodontalExImport", "Surgery");
            cf("PeriodontalExImport", "MedTreat");
            cf("PeriodontalExImport", "Prognose");
            cf("PeriodontalExImport", "Comments");
            cf("PeriodontalExImport", "Pocket");
            cf("PeriodontalExImport", "Plaque");
            cf("PeriodontalExImport", "Ret");
            cf("PeriodontalExImport", "Bleeding");
            cf("PeriodontalExImport", "Suppuration");
            cf("TraumeDImport", "NSkadested");
            cf("TraumeDImport", "NHendelse");
            cf("TraumeDImport", "FTekst");
            cf("TraumeDImport", "ETekst1");
            cf("TraumeDImport", "ETekst2");
            cf("TraumeDImport", "Diagnose0");
            cf("TraumeDImport", "Diagnose1");
            cf("TraumeDImport", "Diagnose2");
            cf("TraumeDImport", "Diagnose3");
            cf("TraumeDImport", "Diagnose4");
            cf("TraumeDImport", "Diagnose5");
            cf("TraumeDImport", "Allmen");
            cf("TraumeDImport", "Skader");
            cf("TraumeDImport", "Oklusjon");
            cf("TraumeDImport", "Bittforhold");
            cf("TraumeDImport", "BehKjOrt");
            cf("TraumeDImport", "Spesiell");
            cf("TraumeDImport", "BehPlan");
            cf("TraumeDImport", "Merknader");
            cf("TraumeDImport", "Rontgen");
            cf("TraumeUImport", "Rontgen0");
            cf("TraumeUImport", "Rontgen1");
            cf("TraumeUImport", "Rontgen2");
            cf("TraumeUImport", "Rontgen3");
            cf("TraumeUImport", "Rontgen4");
            cf("TraumeUImport", "Rontgen5");
            cf("TraumeUImport", "Rontgen6");
            cf("TraumeUImport", "Rontgen7");
            cf("kjoBehAvtale", "Diagnose");
            cf("kjoBehAvtale", "BehPlan");
            cf("kjoBehAvtale", "HeaderText");
            cf("kjoBehAvtale", "BottomText");
            cf("kjoBilder", "Memo");
            cf("kjoBilderImport", "Memo");
            cf("kjoDiverse", "Diverse");
            cf("kjoDiverseImport", "Diverse");
            cf("kjoFunksjon", "Diverse");
            cf("kjoFunksjonImport", "Diverse");
            cf("kjoKasus", "Tilb1");
            cf("kjoKasus", "Tilb2");
            cf("kjoKasusImport", "Tilb1");
            cf("kjoKasusImport", "Tilb2");
            cf("kjoKlinisk", "Annet");
            cf("kjoKliniskImport", "Annet");
            cf("kjoKlinisk1", "Tekst1");
            cf("kjoKlinisk1", "Tekst2");
            cf("kjoKlinisk1Import", "Tekst1");
            cf("kjoKlinisk1Import", "Tekst2");
            cf("kjoModell", "Annet");
            cf("kjoModellImport", "Annet");
            cf("kjoProfil", "Oppsum");
            cf("kjoProfilImport", "Oppsum");
            cf("kjoRontgen", "Diverse");
            cf("kjoRontgenImport", "Diverse");
            cf("HenvisningImport", "Innh1");
            cf("HenvisningImport", "Innh2");
            cf("HenvisningImport", "Innh3");
            cf("HenvisningImport", "Innh4");
            cf("CAT", "CustomerReceipt");
            cf("CAT", "ShopReceipt");
            cf("DKDiagnostic", "Examination");
            cf("DKDiagnostic", "Notes");
            cf("DKDiagnostic", "Indications");
            cf("DocumentTexts", "Text");
            cf("FKassen", "dMemo");
            cf("FKassen", "dBesk0");
            cf("FKassen", "dBesk1");
            cf("FKassen", "dBesk2");
            cf("FKassen", "dBesk3");
            cf("FKassen", "dBesk4");
            cf("FKassen", "dBesk5");
            cf("FKassen", "dBesk6");
            cf("FKassen", "dBesk7");
            cf("FKassen", "dBesk8");
            cf("FKassen", "dBesk9");
            cf("FKassen", "dBesk10");
            cf("FKassen", "dBesk11");
            cf("Helse", "HvorforKommer");
            cf("Helse", "Medikamentbruk");
            cf("Helse", "AnnetBeskrivelse");
            cf("Helse", "tagDescription");
            cf("Henvisning", "Innh1");
            cf("Henvisning", "Innh2");
            cf("Henvisning", "Innh3");
            cf("Henvisning", "Innh4");
            cf("JrPreDef", "Tekst");
            cf("JrPreDef", "Terapi");
            cf("JrRestored", "OrgText");
            cf("MedPreDef", "txtText");
            cf("Perio", "ExtraOral");
            cf("Perio", "IntraOral");
            cf("Perio", "Norrador");
            cf("Perio", "Diag");
            cf("Perio", "Pla");
            cf("Perio", "Kir");
            cf("Perio", "Med");
            cf("Perio", "Utg1");
            cf("Perio", "Kommentar");
            cf("PeriodontalEx", "ExtOral");
            cf("PeriodontalEx", "IntOral");
            cf("PeriodontalEx", "Xray");
            cf("PeriodontalEx", "Diagnose");
            cf("PeriodontalEx", "TreatPlan");
            cf("PeriodontalEx", "Surgery");
            cf("PeriodontalEx", "MedTreat");
            cf("PeriodontalEx", "Prognose");
            cf("PeriodontalEx", "Comments");
            cf("PeriodontalEx", "Pocket");
            cf("PeriodontalEx", "Plaque");
            cf("PeriodontalEx", "Ret");
            cf("PeriodontalEx", "Bleeding");
            cf("PeriodontalEx", "Suppuration");
            cf("PreDefText", "Text");
            cf("Ref1", "Tekst");
            cf("rptEndo", "Diagnose");
            cf("rptEndo", "Terapi");
            cf("rptEndo", "Behandling");
            cf("rptEndo", "Prognose");
            cf("rptFDoctorCert", "AdditionalInfo");
            cf("rptFiKela", "SpecimenSentTo");
            cf("rptTekster", "Tekst");
            cf("SEPrerequest", "StatusNote");
            cf("SEPrerequest", "Anamnes");
            cf("SEPrerequest", "Notes");
            cf("SEPrerequest", "PrevDentalCare");
            cf("SEPrerequest", "Caries");
            cf("SEPrerequest", "Perio");
            cf("SEPrerequest", "PlanTreatm");
            cf("SEPrerequest", "Apikal");
            cf("SEPrerequestEstimateRows", "JournalText");
            cf("TimeAvtale", "Oppgave");
            cf("TraumeD", "NSkadested");
            cf("TraumeD", "NHendelse");
            cf("TraumeD", "FTekst");
            cf("TraumeD", "ETekst1");
            cf("TraumeD", "ETekst2");
            cf("TraumeD", "Diagnose0");
            cf("TraumeD", "Diagnose1");
            cf("TraumeD", "Diagnose2");
            cf("TraumeD", "Diagnose3");
            cf("TraumeD", "Diagnose4");
            cf("TraumeD", "Diagnose5");
            cf("TraumeD", "Allmen");
            cf("TraumeD", "Skader");
            cf("TraumeD", "Oklusjon");
            cf("TraumeD", "Bittforhold");
            cf("TraumeD", "BehKjOrt");
            cf("TraumeD", "Spesiell");
            cf("TraumeD", "BehPlan");
            cf("TraumeD", "Merknader");
            cf("TraumeD", "Rontgen");
            cf("TraumeU", "Rontgen0");
            cf("TraumeU", "Rontgen1");
            cf("TraumeU", "Rontgen2");
            cf("TraumeU", "Rontgen3");
            cf("TraumeU", "Rontgen4");
            cf("TraumeU", "Rontgen5");
            cf("TraumeU", "Rontgen6");
            cf("TraumeU", "Rontgen7");
            cf("TrygdeTakster", "Behandling");
            cf("TSkjema", "Arbeid");
            cf("TSkjema", "Farge");
            cf("TSkjema", "Kommentar");
            cf("TSkjema", "Vedlegg");
            cf("TSkjema", "TeknKommentar");
            cf("TSoknad", "PasBegrunnelse");
            cf("TSoknad", "PasTannStatus");
            cf("TSoknad", "PasBehAlternativer");
            cf("TSoknad", "YSkadeBeskr1");
            cf("TSoknad", "YSkadeBeskr2");
            cf("TSoknad", "YSkadeBeskr3");
            cf("TSoknad", "YSkadeDefFraForBeskr");
            cf("TSoknad", "YSkadeEndoFraForBeskr");
            cf("TSoknad", "YSkadeBeh1");
            cf("TSoknad", "YSkadeBeh2");
            cf("TSoknad", "YSkadeBeh3");
            cf("TSoknad", "YSkadeBeh4");
            cf("TSoknad", "YSkadeBeh5");
            cf("TSoknad", "YSkadeBeh6");
            cf("TSoknad", "YSkadeVedleggMerknader");
            cf("Utskrifter", "IndeksTekst");
            cf("Utskrifter", "TekstLinje1");
            cf("Utskrifter", "TekstLinje2");
            cf("Utskrifter", "TekstLinje3");
            cf("Utskrifter", "TekstLinje4");
            cf("Utskrifter", "TekstLinje5");
            cf("Utskrifter", "TekstLinje6");
            cf("Utskrifter", "SavedName");
            cf("WaitingList", "TreatmentText");
            // Application appears twice in this list, here for LicenseKey and below for
            // LicenseProfile. Each pair is handled on its own.
            cf("Application", "LicenseKey");
            cf("LicenseProfileXMLInt", "XMLLicenseProfile");
            cf("NoNAV0807Import", "Field_2_1");
            cf("NoNAV0807Import", "Field_5");
            cf("NoNAV0807Import", "Field_6_3");
            cf("NoNAV0807Import", "Field_C_9");
            cf("NoNAV0807Import", "Field_C_11");
            cf("NoNAV0807Import", "Field_C_12");
            cf("MessageCentral", "ErrorMessage");
            cf("NoNAV0807", "Field_2_1");
            cf("NoNAV0807", "Field_5");
            cf("NoNAV0807", "Field_6_3");
            cf("NoNAV0807", "Field_C_9");
            cf("NoNAV0807", "Field_C_11");
            cf("NoNAV0807", "Field_C_12");
            cf("ImageActor", "ActorImage");
            cf("PasswordActor", "ActorPassword");
            cf("MainActor", "Picture");
            cf("BusinessActor", "Password");
            cf("BusinessActor", "Password3");
            cf("BusinessActor", "Password4");
            cf("EmailSetting", "SMTPPassword");
            cf("Application", "LicenseProfile");
            cf("SeFKResponseMessage", "XMLMessage");
            cf("Certificate", "Certificate");
            cf("Certificate", "PasswordKey");
            // PatientImport and PatientImportLog appear a second time, for further columns, after
            // their Notes columns earlier in the list.
            cf("PatientImport", "TS_MainActor");
            cf("PatientImport", "Picture");
            cf("PatientImportLog", "TS_MainActor");
            cf("PatientImportLog", "Picture");
            cf("CustomerImport", "Picture");
            cf("CustomerImportLog", "Picture");
            cf("kjoBilderImport", "Bilde");
            cf("INI", "BIN");
            cf("kjoBilder", "Bilde");
            cf("SMS", "OpusChrypto");
            cf("SMSReply", "OpusChrypto");
            cf("SMSSettings", "SenderID");
            cf("Company", "Logo");
            cf("FileEcoExport", "OutputFile");
            cf("FileEcoExport", "OutputFile2");
            cf("FileEcoExport", "OutputFile3");
            cf("FileEcoExport", "OutputFile4");
            cf("FileEcoExport", "OutputFile5");
            cf("FileEcoExport", "OutputFile6");
            cf("FileEcoExport", "OutputFile7");
            cf("FileEcoExport", "OutputFile8");
            cf("FileEcoExport", "OutputFile9");
            cf("FileEcoExport", "OutputFile10");
            cf("FileEcoExport", "OutputFile11");
            cf("FileEcoExport", "OutputFile12");
            cf("FileEcoExport", "OutputFile13");
            cf("FileEcoExport", "OutputFile14");
            cf("FileEcoExport", "OutputFile15");
            cf("EdifactEnvelope", "OutputFile");


            // The stored procedures are created after all the fields have been processed.
            // Update1954 creates both procedures again, and Update1949 also creates
            // SaveApplication.
            DM.CreateSP("UpdatePasswordActor");
            DM.CreateSP("SaveApplication");
        }

        /// <summary>
        /// Sets PermissionEntity id 147 to true.
        /// </summary>
        [OpusDB((Int16)1935, OpusAppVer.Opus70, (Int16)1935, OPUS.Main.OpusBuild.General)]
        public void Update1935()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
              (Int32)147, true);
        }


        #region 7.1 blocket: #2010.3#

        /// <summary>
        /// Sets PermissionEntity id 149 to true, under version Opus71.
        /// </summary>
        [OpusDB((Int16)1936, OpusAppVer.Opus71, (Int16)1936, OPUS.Main.OpusBuild.General)]
        public void Update1936()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"],
                (Int32)149, true);
        }


        /// <summary>
        /// Empty body: this step makes no database change.
        /// </summary>
        [OpusDB((Int16)1937, OpusAppVer.Opus70, (Int16)1937, OPUS.Main.OpusBuild.General)]
        public void Update1937()
        {
        }

        #endregion


        #region Bokningsunderlag till webben

        /// <summary>
        /// Adds three columns to BookingModelObject, each only if it is missing, and then creates
        /// the BookingModel view and its insert and update procedures.
        /// </summary>
        [OpusDB((Int16)1938, OpusAppVer.Opus71, (Int16)1938, OPUS.Main.OpusBuild.General)]
        public void Update1938()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInCreateInWeb"))
                DM.CreateField("BookingModelObject", "UseInCreateInWeb");

            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInChangeInWeb"))
                DM.CreateField("BookingModelObject", "UseInChangeInWeb");
    
            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "UseInCancelInWeb"))
                DM.CreateField("BookingModelObject", "UseInCancelInWeb");

            // The view and procedures are created only after all three column checks have run.
            DM.CreateView("BookingModel");
            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
        }

        /// <summary>
        /// Sets Setting id 298 to true.
        /// </summary>
        [OpusDB((Int16)1939, OpusAppVer.Opus70, (Int16)1939, OPUS.Main.OpusBuild.General)]
        public void Update1939()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
                (Int32)298, true);
        }

        /// <summary>
        /// Creates the Createpedstatistics procedure.
        /// </summary>
        [OpusDB((Int16)1940, OpusAppVer.Opus71, (Int16)1940, OPUS.Main.OpusBuild.General)]
        public void Update1940()
        {
            DM.CreateSP("Createpedstatistics");
        }

        /// <summary>
        /// Creates SelectTodayList. Update1943 creates it again after adding
        /// Journal.JournalFinished.
        /// </summary>
        [OpusDB((Int16)1941, OpusAppVer.Opus71, (Int16)1941, OPUS.Main.OpusBuild.General)]
        public void Update1941()
        {
            DM.CreateSP("SelectTodayList");
        }


        #region #2011.3#
        /// <summary>
        /// Creates the SeClaimMessageFileItems table only when it does not already exist.
        /// </summary>
        [OpusDB((Int16)1942, OpusAppVer.Opus70, (Int16)1942, OPUS.Main.OpusBuild.General)]
        public void Update1942()
        {
            #region Ny tabell
            if (!DM.ObjectExist(ObjectType.Table, "SeClaimMessageFileItems", "SeClaimMessageFileItems"))
                DM.CreateTable("SeClaimMessageFileItems");
            #endregion
        }

        /// <summary>
        /// Adds the JournalFinished column when it is missing, then creates SelectTodayList again.
        /// </summary>
        [OpusDB((Int16)1943, OpusAppVer.Opus71, (Int16)1943, OPUS.Main.OpusBuild.General)]
        public void Update1943()
        {
            #region Ny kolumn
            if (!DM.ObjectExist(ObjectType.Column, "Journal", "JournalFinished"))
                DM.CreateField("Journal", "JournalFinished");
            #endregion
            // Runs after the column step, so JournalFinished is present whether it was just added
            // or already existed.
            DM.CreateSP("SelectTodayList");
        }

        /// <summary>
        /// Removes several Account rows by ExternNo, except in databases whose economy type is
        /// RecallandPM.
        /// </summary>
        [OpusDB((Int16)1944, OpusAppVer.Opus71, (Int16)1944, OPUS.Main.OpusBuild.General)]
        public void Update1944()
        {
            // The fetcher takes DBFetcher's login info, so it reads the economy type from the
            // database being upgraded.
            OPUS.DataAccess.Main.MainFetcher fetcher = new MainFetcher { LoginInfo = DBFetcher.LoginInfo };
            EconomyType currentEconomy = fetcher.GetDBEconomyType();

            // Any ExternNo in the list that has no matching row is simply not deleted. In
            // RecallandPM databases nothing is removed.
            if (currentEconomy != EconomyType.RecallandPM)
                MSSQLDM.ExecuteSQL(@"DELETE FROM Account WHERE ExternNo IN (3898, 1482, 3221, 3899, 3113, 3410, 3825, 3300, 3320)");

            
        }
        /// <summary>
        /// Sweden build only: creates UpdatePatientSe.
        /// </summary>
        [OpusDB((Int16)1945, OpusAppVer.Opus71, (Int16)1945, OpusBuild.Sweden)]
        public void Update1945()
        {
            DM.CreateSP("UpdatePatientSe");
        }
        /// <summary>
        /// Norway build only: creates UpdatePatientNo.
        /// </summary>
        [OpusDB((Int16)1946, OpusAppVer.Opus71, (Int16)1946, OpusBuild.Norway)]
        public void Update1946()
        {
            DM.CreateSP("UpdatePatientNo");
        }
        /// <summary>
        /// Adds three booking columns to BaseBookingObject when they are missing, removes one
        /// procedure, and then creates three views and two procedures.
        /// </summary>
        [OpusDB((Int16)1947, OpusAppVer.Opus71, (Int16)1947, OPUS.Main.OpusBuild.General)]
        public void Update1947()
        {
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "BookingModel_ID"))
                DM.CreateField("BaseBookingObject", "BookingModel_ID");
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "ChangeInWeb"))
                DM.CreateField("BaseBookingObject", "ChangeInWeb");
            if (!DM.ObjectExist(ObjectType.Column, "BaseBookingObject", "CancelInWeb"))
                DM.CreateField("BaseBookingObject", "CancelInWeb");

            // SelectBookingDynamicByID is deleted before the views and procedures below are
            // created.
            DM.DeleteSP("SelectBookingDynamicByID");
            DM.CreateView("Booking");
            DM.CreateView("BookingFromToday");
            DM.CreateView("PeriodFromToday");

            // The insert and update procedures are created after the views.
            DM.CreateSP("UpdateBooking");
            DM.CreateSP("InsertBooking");

        }
        /// <summary>
        /// Empty body: this step makes no database change.
        /// </summary>
        [OpusDB((Int16)1948, OpusAppVer.Opus71, (Int16)1948, OPUS.Main.OpusBuild.General)]
        public void Update1948()
        {
        }
        /// <summary>
        /// Creates SaveApplication again, along with SelectNewCustomerNo.
        /// </summary>
        [OpusDB((Int16)1949, OpusAppVer.Opus70, (Int16)1949, OPUS.Main.OpusBuild.General)]
        public void Update1949()
        {
            DM.CreateSP("SaveApplication");
            DM.CreateSP("SelectNewCustomerNo");
        }
        /// <summary>
        /// Creates the EmployeeSimple view before the Employee view, and both before
        /// SelectEmployeeByID.
        /// </summary>
        [OpusDB((Int16)1950, OpusAppVer.Opus71, (Int16)1950, OPUS.Main.OpusBuild.General)]
        public void Update1950()
        {
            DM.CreateView("EmployeeSimple");
            DM.CreateView("Employee");
            DM.CreateSP("SelectEmployeeByID");
        }
        /// <summary>
        /// Creates the UpdateEmployee and InsertEmployee procedures.
        /// </summary>
        [OpusDB((Int16)1951, OpusAppVer.Opus71, (Int16)1951, OPUS.Main.OpusBuild.General)]
        public void Update1951()
        {
            DM.CreateSP("UpdateEmployee");
            DM.CreateSP("InsertEmployee");
        }

        /// <summary>
        /// Sweden build only: sets Setting id 299 to true.
        /// </summary>
        [OpusDB((Int16)1952, OpusAppVer.Opus71, (Int16)1952, OpusBuild.Sweden)]
        public void Update1952()
        {
            DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"],
            (Int32)299, true);
        }

        /// <summary>
        /// Same pattern as Update1944: deletes the Account rows with ExternNo 1581 and 1920 unless
        /// the economy type is RecallandPM.
        /// </summary>
        [OpusDB((Int16)1953, OpusAppVer.Opus70, (Int16)1953, OPUS.Main.OpusBuild.General)]
        public void Update1953()
        {
            OPUS.DataAccess.Main.MainFetcher fetcher = new MainFetcher { LoginInfo = DBFetcher.LoginInfo };
            EconomyType currentEconomy = fetcher.GetDBEconomyType();

            // The ExternNo values are written here as quoted strings, whereas Update1944 uses
            // numbers.
            if (currentEconomy != EconomyType.RecallandPM)
                MSSQLDM.ExecuteSQL(@"DELETE FROM Account WHERE ExternNo IN ('1581', '1920')");
        }

        /// <summary>
        /// Creates two stored procedures again and then sets DBCulture.
        /// </summary>
        [OpusDB((Int16)1954, OpusAppVer.Opus70, (Int16)1954, OPUS.Main.OpusBuild.General)]
        public void Update1954()
        {
            DM.CreateSP("UpdatePasswordActor");
            DM.CreateSP("SaveApplication");
            // The UPDATE has no WHERE clause, so every Application row gets DBCulture 'sv-SE'. The
            // step is marked for the General build.
            MSSQLDM.ExecuteSQL(@"UPDATE Application SET DBCulture = 'sv-SE'");
        }

        /// <summary>
        /// Empty body: this step makes no database change.
        /// </summary>
        [OpusDB((Int16)1955, OpusAppVer.Opus70, (Int16)1955, OPUS.Main.OpusBuild.General)]
        public void Update1955()
        {
        }

        /// <summary>
        /// Adds GuardianAddress2 only when the Announcement table exists and the column does not.
        /// </summary>
        [OpusDB((Int16)1956, OpusAppVer.Opus71, (Int16)1956, OPUS.Main.OpusBuild.General)]
        public void Update1956()
        {
            // If the table is missing, the step does nothing rather than trying to add a column to
            // a table that is not there.
            if (DM.ObjectExist(ObjectType.Table, "Announcement", "Announcement") && DM.ObjectExist(ObjectType.Column, "Announcement", "GuardianAddress2") == false)
                DM.CreateField("Announcement", "GuardianAddress2");
        }

        /// <summary>
        /// Creates the PivotEconomy view and replaces ColumnMappingXML on one PivotGridReportSource
        /// row.
        /// </summary>
        [OpusDB((Int16)1957, OpusAppVer.Opus70, (Int16)1957, OPUS.Main.OpusBuild.General)]
        public void Update1957()
        {
            DM.CreateView("PivotEconomy");
            // The XML returned by Staticvalues.PivotEconomy_SE() is placed directly between single
            // quotes in the SQL text. Only the row with this GUID is changed; if it is absent,
            // nothing is updated.
            MSSQLDM.ExecuteSQL(@"UPDATE PivotGridReportSource SET ColumnMappingXML ='" + Staticvalues.PivotEconomy_SE() + "' WHERE PivotGridReportSourceGUID = '34EF725B-D4F9-4B4F-96D7-EB891A88F4AA' ");
        }
        #endregion        

        #endregion
        #endregion
        #endregion
    }
}

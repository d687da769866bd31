/*
 * Brings an existing database schema forward one numbered step at a time. Each UpdateClassic_N
 * method carries an OpusDB attribute whose first and third arguments repeat N, and does its work
 * through the DM and MSSQLDM members: adding tables, fields and indexes, resizing or retyping
 * columns, or sending raw SQL text. Many later steps add fields to tables that an earlier step
 * creates, so the steps depend on running in ascending number order. Up to step 322 most changes
 * go through DM, with MSSQLDM used for SQL text. Steps 700 to 703 call MSSQLDM for every change.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {

        /// <summary>
        /// Has the usual .NET event-handler shape: the raising object as sender, and a
        /// ProgressEventArgs carrying the progress details.
        /// </summary>
        public delegate void OpusUpdateProgressInformationEventHandler(object sender, OPUS.General.ProgressEventArgs info);

        #region 5000 "Quantum project"

        /// <summary>
        /// The region that starts above holds steps 255 through 702, and step 703 comes after it.
        /// In every attribute the build argument is OpusBuild.General, and the version argument is
        /// OpusAppVer.Opus51 everywhere except step 701.
        /// </summary>
        [OpusDB(255, OpusAppVer.Opus51, 255, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_255()
        {
            // Adds a single field, so the step's whole effect depends on how DM defines H48 for
            // the Helse table.
            DM.CreateField("Helse", "H48");
        }

        [OpusDB(256, OpusAppVer.Opus51, 256, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_256()
        {
            DM.CreateField("Helse", "Slettet");
        }

        [OpusDB(257, OpusAppVer.Opus51, 257, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_257()
        {
        }

        [OpusDB(258, OpusAppVer.Opus51, 258, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_258()
        {
        }

        [OpusDB(259, OpusAppVer.Opus51, 259, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_259()
        {
            // Trygderefusjon SK og SM

            DM.CreateField("TRefSkjema", "Diagnose");
            // Both fields in this step are named directly, unlike the numbered fields built by the
            // loop below.
            DM.CreateField("TRefSkjema", "ICD10");
            // The loop runs for i = 14, 15, 16, 17 and 18, which is five passes. Each pass adds
            // six fields, so the step requests 30 numbered fields plus the two named ones above,
            // 32 in all.
            for (var i = 14; i < 19; i++)
            {
                // Each name is the prefix with the number appended, so the first pass gives
                // IDJrDiag14 and the last gives Ref18.
                DM.CreateField("TRefSkjema", "IDJrDiag" + i);
                DM.CreateField("TRefSkjema", "IDJrUtf" + i);
                DM.CreateField("TRefSkjema", "Tid" + i);
                DM.CreateField("TRefSkjema", "Takst" + i);
                DM.CreateField("TRefSkjema", "Hon" + i);
                DM.CreateField("TRefSkjema", "Ref" + i);
            }
        }

        [OpusDB(260, OpusAppVer.Opus51, 260, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_260()
        {
            // The bound is exclusive, so this adds 19 fields, Varighet0 through Varighet18.
            for (var i = 0; i < 19; i++)
            {
                DM.CreateField("TRefSkjema", "Varighet" + i);
            }
        }

        [OpusDB(261, OpusAppVer.Opus51, 261, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_261()
        {
            DM.CreateField("SePrerequest", "Apikal");
        }

        [OpusDB(262, OpusAppVer.Opus51, 262, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_262()
        {
            DM.CreateTable("TKassen");
        }

        [OpusDB(263, OpusAppVer.Opus51, 263, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_263()
        {
        }

        [OpusDB(264, OpusAppVer.Opus51, 264, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_264()
        {
        }

        [OpusDB(265, OpusAppVer.Opus51, 265, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_265()
        {
            // Helse - Pasient +/-
            DM.CreateField("Journal", "FkHon1");
            // NOTakster is created here. Steps 269, 270 and 290 add fields to it, so they must run
            // after this step.
            DM.CreateTable("NOTakster");
        }

        [OpusDB(266, OpusAppVer.Opus51, 266, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_266()
        {
        }

        [OpusDB(267, OpusAppVer.Opus51, 267, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_267()
        {
            // For å kunne angi vedtak i Arkiv (J1) og evt. tillegg
            DM.CreateField("kjoBehAvtale", "Tilsagn");
            DM.CreateField("kjoBehAvtale", "TilsagnDatoVedtak");
            DM.CreateField("kjoBehAvtale", "TilsagnBel");
            DM.CreateField("kjoBehAvtale", "Tillegg");
            DM.CreateField("kjoBehAvtale", "TilleggDatoVedtak");
            DM.CreateField("kjoBehAvtale", "TilleggBel");
        }

        [OpusDB(268, OpusAppVer.Opus51, 268, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_268()
        {
            //
            // SMS!!!
            //
            DM.CreateTable("SMS");
            // SMSSettings is created here and extended by steps 273, 292 and 295, all of which
            // assume this table already exists.
            DM.CreateTable("SMSText");
            DM.CreateTable("SMSSettings");
        }

        [OpusDB(269, OpusAppVer.Opus51, 269, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_269()
        {
            // Relies on NOTakster from step 265. The next step adds the matching time-based pair
            // in the same way.
            DM.CreateField("NOTakster", "OffHonEgen");
            DM.CreateField("NOTakster", "OffHon2Egen");
        }

        [OpusDB(270, OpusAppVer.Opus51, 270, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_270()
        {
            DM.CreateField("NOTakster", "OffHonTime");
            DM.CreateField("NOTakster", "OffHon2Time");
        }

        [OpusDB(271, OpusAppVer.Opus51, 271, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_271()
        {
            //
            // SMS REPLY
            //
            DM.CreateTable("SMSReply");
        }

        [OpusDB(272, OpusAppVer.Opus51, 272, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_272()
        {
            // This loop covers Hon0 through Hon18 and Ref0 through Ref18. Step 259 already
            // requested Hon14 to Hon18 and Ref14 to Ref18, so for those ten names CreateField is
            // called a second time on the same table.
            for (var i = 0; i < 19; i++)
            {
                DM.CreateField("TRefSkjema", "Hon" + i);
                DM.CreateField("TRefSkjema", "Ref" + i);
            }
        }

        [OpusDB(273, OpusAppVer.Opus51, 273, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_273()
        {
            //
            // SMS 
            //
            DM.CreateField("SMSSettings", "ProcessResult");
        }

        [OpusDB(274, OpusAppVer.Opus51, 274, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_274()
        {
        }

        [OpusDB(275, OpusAppVer.Opus51, 275, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_275()
        {
            DM.CreateField("Journal", "OrgKode");
        }

        [OpusDB(276, OpusAppVer.Opus51, 276, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_276()
        {
            //
            // Worker : 11.02.08
            //
            DM.CreateField("Worker", "ServicePermission");
            //
            // rptFiKela : 11.08.08
            //
            DM.CreateField("rptFiKela", "Signature_ID");
        }

        [OpusDB(277, OpusAppVer.Opus51, 277, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_277()
        {
            //
            // Worker
            //
            DM.CreateField("Worker", "AppDuration");
        }

        [OpusDB(278, OpusAppVer.Opus51, 278, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_278()
        {
            //
            // Journal
            //
            DM.CreateField("Journal", "FkHonTime");
        }

        [OpusDB(279, OpusAppVer.Opus51, 279, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_279()
        {
            //
            // Company
            //
            DM.CreateField("Company", "FaktRegnSjekk");
            DM.CreateField("Company", "DKIkkemottHon");
        }

        /// <summary>
        /// This step bypasses DM and sends literal T-SQL through MSSQLDM to set Journal.Fordeling
        /// to NVARCHAR(2). If any stored value is longer than two characters, SQL Server rejects
        /// the change.
        /// </summary>
        [OpusDB(280, OpusAppVer.Opus51, 280, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_280()
        {
            //
            // Journal
            //
            MSSQLDM.ExecuteSQL("ALTER TABLE Journal ALTER COLUMN Fordeling NVARCHAR(2)");
        }

        [OpusDB(281, OpusAppVer.Opus51, 281, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_281()
        {
            // Extends kjoBehAvtale, the same table that step 267 gave its Tilsagn and Tillegg
            // fields.
            DM.CreateField("kjoBehAvtale", "StonadTidligere");
        }

        [OpusDB(282, OpusAppVer.Opus51, 282, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_282()
        {
        }


        [OpusDB(283, OpusAppVer.Opus51, 283, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_283()
        {
            DM.CreateField("Company", "CATTermID");
        }


        [OpusDB(284, OpusAppVer.Opus51, 284, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_284()
        {
            // For å vedlikeholde meldinger
            DM.CreateTable("Announcement");
            // The Announcement table created here gains SearchCriteria3 in step 317, which
            // therefore depends on this step.
            DM.CreateTable("AnnouncementArea");
            DM.CreateTable("AnnouncementSetting");
            DM.CreateTable("CustomerHistory");
        }

        [OpusDB(285, OpusAppVer.Opus51, 285, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_285()
        {
        }

        [OpusDB(286, OpusAppVer.Opus51, 286, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_286()
        {
            // For å sjekke på Trygdesøknad
            DM.CreateField("Journal", "TSID");
            // The index is requested after the TSID field it is named for, so the column has been
            // created by the time the index is built.
            DM.CreateIndex("Journal", "IX_Journal_TSID");
            // TSoknad is created here. Steps 312, 313 and 315 add fields to it.
            DM.CreateTable("TSoknad");
        }

        /// <summary>
        /// The UPDATE matches only rows that still hold the old TypeTekst spelling and have Type
        /// 460. A second run finds no matching rows and changes nothing, so repeating the step is
        /// harmless.
        /// </summary>
        [OpusDB(287, OpusAppVer.Opus51, 287, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_287()
        {
            //Endring fra Skriftfeil ved tekster : Påminelse - recall
            MSSQLDM.ExecuteSQL(
                "Update rptTekster set TypeTekst = 'Påminnelse - recall' where TypeTekst = 'Påminelse - recall' AND Type = 460");
        }

        [OpusDB(288, OpusAppVer.Opus51, 288, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_288()
        {
            //For å logge hvilke klinikker som er knyttet til brukeren
            DM.CreateTable("lnkLoginComp");
            //For å vise betalingsdato på journalen
            DM.CreateField("Journal", "BehDato");
            // For å indikere at en pasient er VIP
            DM.CreateField("Pasient", "VIP");
        }

        [OpusDB(289, OpusAppVer.Opus51, 289, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_289()
        {
            //Lagrer ned kariesrisiko for pasienten som sist ble vurdert for å vise på start-grafikken
            DM.CreateField("Pasient", "LastCariesRisk");
            DM.CreateField("Pasient", "LastParodontitisRisk");
            DM.CreateField("Pasient", "LastTechnicalRisk");
            DM.CreateField("Pasient", "LastGeneralRisk");
        }

        [OpusDB(290, OpusAppVer.Opus51, 290, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_290()
        {
            // For å angi honorarfordeling mellom 2 behandlere
            DM.CreateField("NOTakster", "Fordeling");
        }

        [OpusDB(291, OpusAppVer.Opus51, 291, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_291()
        {
            //Endrer til real for å kun ha en datatype for å angi prosjektstatus 
            for (var i = 0; i < 20; i++)
            {
                // The loop sends twenty separate ALTER statements, for columns Pro0 through Pro19,
                // and retypes each one to REAL.
                MSSQLDM.ExecuteSQL("ALTER TABLE kjoProfil ALTER COLUMN Pro" + i + " REAL");
            }
            //For å vise ventetid i planlegger
            DM.UpdateField("kjoBehAvtale", "BehTid", FieldType.opNvarchar, 5);
            // These kjoKlinisk fields continue numbered series that start below 3 for the jaw
            // fields and below 3 for PasientVane.
            DM.CreateField("kjoKlinisk", "Poverkjeve3");
            DM.CreateField("kjoKlinisk", "Poverkjeve4");
            DM.CreateField("kjoKlinisk", "Punderkjeve3");
            DM.CreateField("kjoKlinisk", "Punderkjeve4");
            DM.CreateField("kjoKlinisk", "PasientVane3");
            DM.CreateField("kjoKlinisk", "PasientVane4");
            DM.CreateField("kjoKlinisk", "PasientVane5");
            DM.CreateField("kjoKlinisk", "PasientVane6");
            DM.CreateField("kjoKlinisk", "PasientVane7");
        }

        [OpusDB(292, OpusAppVer.Opus51, 292, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_292()
        {
            //For å angi grensetid og grensetid varsel
            DM.CreateField("SMSSettings", "GWProcessTime");
            DM.CreateField("SMSSettings", "GWFailTime");
            DM.CreateField("SMSSettings", "NoOfSMSToSend");
            DM.CreateField("SMSSettings", "SendHoursBeforeAppmt");
            // SMSService is created here, and step 295 adds its Version field, so that step must
            // follow this one.
            DM.CreateTable("SMSService");
        }

        [OpusDB(293, OpusAppVer.Opus51, 293, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_293()
        {
            //Endring fra 144 - Legger til felter i utskrifter tabellen knyttet til tilpasningsoppsett av resepter
            DM.CreateField("Utskrifter", "PrescrSpecial");
            DM.CreateField("Utskrifter", "PrescrStrengthNumbers");
            DM.CreateField("Utskrifter", "PrescrStrengthText");
            DM.CreateField("Utskrifter", "PrescrQuantityNumbers");
            DM.CreateField("Utskrifter", "PrescrQuantityText");
        }

        [OpusDB(294, OpusAppVer.Opus51, 294, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_294()
        {
            //Endring fra 146
            DM.CreateField("AccountingSystem", "CompanyName");
        }

        [OpusDB(295, OpusAppVer.Opus51, 295, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_295()
        {
            //Endring fra 148 - fra 5.1.3 til 5.1.4 og ny struktur
            DM.CreateField("SMSService", "Version");
            DM.CreateField("SMSSettings", "HandleSMSReminder");
            DM.CreateField("SMSSettings", "DontCountWeekdays");
        }

        [OpusDB(296, OpusAppVer.Opus51, 296, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_296()
        {
            //Endring fra 150 - For lagring av filnavn til valgt bilde
            DM.CreateField("kjoBilder", "Filnavn");
        }

        [OpusDB(297, OpusAppVer.Opus51, 297, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_297()
        {
        }

        [OpusDB(298, OpusAppVer.Opus51, 298, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_298()
        {
            //Endring fra 156 - For å revurdere oppgjør 
            DM.CreateTable("lnkInvoicePaymentRecordJrRestored");
        }

        [OpusDB(299, OpusAppVer.Opus51, 299, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_299()
        {
            //Endring fra 158
            DM.CreateTable("EcoExport");
            DM.CreateTable("NExport");
            // The field is added before its index, in the same way as TSID in step 286. Step 322
            // later applies the field's definition again.
            DM.CreateField("Journal", "EcoExport_ID");
            DM.CreateIndex("Journal", "IX_Journal_EcoExport_ID");
        }

        [OpusDB(300, OpusAppVer.Opus51, 300, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_300()
        {
            //Endring fra 160 - For EDI/Edifact
            DM.CreateTable("DkSI_Invoice");
            DM.CreateTable("EdifactEnvelope");
            DM.CreateTable("EdifactMessage");
            // These two counters sit on Company beside the Edifact tables created above, rather
            // than in a table of their own.
            DM.CreateField("Company", "LastEdifactEnvelopeNo");
            DM.CreateField("Company", "LastEdifactMessageNo");
            DM.CreateField("Pasient", "EdifactLocationId");
        }

        [OpusDB(301, OpusAppVer.Opus51, 301, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_301()
        {
            //Endring fra 162 - For å gruppere servicepermissions
            DM.CreateField("Worker", "UserFlag");
        }

        [OpusDB(302, OpusAppVer.Opus51, 302, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_302()
        {
            //Endring fra 165
            DM.CreateField("Company", "EdifactReceipt");
            // EdifactReceivedMessage is created here. Step 303 adds ReceiptType to it.
            DM.CreateTable("EdifactReceivedEnvelope");
            DM.CreateTable("EdifactReceivedMessage");
        }


        [OpusDB(303, OpusAppVer.Opus51, 303, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_303()
        {
            //Endring fra 167 - For å angi respons type på mottatt hastemelding
            DM.CreateField("EdifactReceivedMessage", "ReceiptType");
        }

        [OpusDB(304, OpusAppVer.Opus51, 304, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_304()
        {
            //Endring fra 169
            DM.CreateField("Journal", "FaktKvittRecallIntervall");
        }

        [OpusDB(305, OpusAppVer.Opus51, 305, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_305()
        {
            //Endring fra 171
            DM.CreateField("AccountingSystem", "FinancialYearFrom");
            DM.CreateField("AccountingSystem", "FinancialYearTo");
            DM.CreateField("SExport", "FinancialYearFrom");
            DM.CreateField("SExport", "FinancialYearTo");
        }

        /// <summary>
        /// This overload gives only a type, with no length, and changes TimeAvtale.SMS to int.
        /// </summary>
        [OpusDB(306, OpusAppVer.Opus51, 306, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_306()
        {
            //Endring fra 173
            DM.UpdateField("TimeAvtale", "SMS", FieldType.opInt);
        }

        [OpusDB(307, OpusAppVer.Opus51, 307, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_307()
        {
        }

        [OpusDB(308, OpusAppVer.Opus51, 308, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_308()
        {
        }

        [OpusDB(310, OpusAppVer.Opus51, 310, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_310()
        {
            //Endring fra 176
            DM.CreateTable("EcoExportItem");
            // Adds fields to EcoExport, which step 299 creates. The EcoExportItem table created
            // just above gets its RegDate field in step 314.
            DM.CreateField("EcoExport", "FinancialYearFrom");
            DM.CreateField("EcoExport", "FinancialYearTo");
            DM.CreateField("Account", "AccountType");
        }

        [OpusDB(311, OpusAppVer.Opus51, 311, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_311()
        {
        }

        [OpusDB(312, OpusAppVer.Opus51, 312, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_312()
        {
            //Endring fra 180
            DM.CreateField("TSoknad", "SkjemaType");
        }

        [OpusDB(313, OpusAppVer.Opus51, 313, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_313()
        {
            //Endring fra 182
            DM.CreateField("TSoknad", "YSkadeVedleggMerknader");
        }

        [OpusDB(314, OpusAppVer.Opus51, 314, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_314()
        {
            //Endring fra 184
            if (!DM.ObjectExist(ObjectType.Column, "EcoExportItem", "RegDate"))
            {
                // Of all the steps here, only this one checks with ObjectExist before creating.
                // When RegDate is already a column of EcoExportItem, the step does nothing.
                DM.CreateField("EcoExportItem", "RegDate");
            }
        }

        [OpusDB(315, OpusAppVer.Opus51, 315, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_315()
        {
            //Endring fra 186
            DM.CreateField("TSoknad", "PasHarHjemmesykepleie");
            DM.CreateField("TSoknad", "PasSamtykkeVedtakSendes");
        }

        [OpusDB(316, OpusAppVer.Opus51, 316, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_316()
        {
            //Endring fra 188
            DM.CreateField("lnkKlinikPasient", "UGrp2");
            DM.CreateField("lnkKlinikPasient", "UGrp3");
        }

        [OpusDB(317, OpusAppVer.Opus51, 317, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_317()
        {
            //Endring fra 190
            DM.CreateField("Announcement", "SearchCriteria3");
        }

        [OpusDB(319, OpusAppVer.Opus51, 319, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_319()
        {
            // Runs the conversion that DM knows by the name Convert5000. It is the only RunConvert
            // call among these steps.
            DM.RunConvert("Convert5000");
        }
        [OpusDB(320, OpusAppVer.Opus51, 320, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_320()
        {
            DM.CreateField("Worker", "PrescriptionDKID");
        }
        [OpusDB(321, OpusAppVer.Opus51, 321, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_321()
        {
            DM.CreateField("Pasient", "EANLocationId");
        }

        [OpusDB(322, OpusAppVer.Opus51, 322, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_322()
        {
            // Looks up the field object through DM.DB by table name and field name, then passes it
            // to UpdateField. The step therefore needs DM.DB to hold a Journal table with an
            // EcoExport_ID field, which step 299 added.
            DM.UpdateField(DM.DB.Tables["Journal"].Fields["EcoExport_ID"]);
        }

        [OpusDB(700, OpusAppVer.Opus51, 700, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_700()
        {
            // Sets Pasient.Postnr to varchar of length 5, the same size that step 702 gives
            // Postadresseregister.Postnr.
            MSSQLDM.UpdateField("Pasient", "Postnr", FieldType.opVarchar, 5);
        }

        /// <summary>
        /// Of all these steps, only this one passes OpusAppVer.Opus60 in its attribute.
        /// </summary>
        [OpusDB(701, OpusAppVer.Opus60, 701, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_701()
        {
            //Endring for å støtte prisliste og tannflate
            MSSQLDM.CreateField("Journal", "Surface");
            // All eight Journal fields in this step are added through MSSQLDM rather than DM.
            MSSQLDM.CreateField("Journal", "RootSurface");
            MSSQLDM.CreateField("Journal", "RootCanal");
            MSSQLDM.CreateField("Journal", "User_ID");
            MSSQLDM.CreateField("Journal", "PriceList_GUID");
            MSSQLDM.CreateField("Journal", "Price_GUID");
            MSSQLDM.CreateField("Journal", "InternalCode");
            MSSQLDM.CreateField("Journal", "PriceCode");
        }

        [OpusDB(702, OpusAppVer.Opus51, 702, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_702()
        {
            // The six indexes are dropped before their columns are resized, because SQL Server
            // will not alter a column while an index depends on it. These drops use the bare
            // column names as the index names.
            MSSQLDM.DeleteIndex("Postadresseregister", "Postnr");
            MSSQLDM.DeleteIndex("Postadresseregister", "Poststedsnavn");
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommunekode");
            MSSQLDM.DeleteIndex("Postadresseregister", "Fylke");
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommune");
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommunenavn");
            // Each column is resized in turn while no index covers it, and each call sets a
            // varchar with an explicit length.
            MSSQLDM.UpdateField("Postadresseregister", "Postnr", FieldType.opVarchar, 5);
            MSSQLDM.UpdateField("Postadresseregister", "Poststedsnavn", FieldType.opVarchar, 32);
            MSSQLDM.UpdateField("Postadresseregister", "Kommunekode", FieldType.opVarchar, 10);
            MSSQLDM.UpdateField("Postadresseregister", "Fylke", FieldType.opVarchar, 2);
            MSSQLDM.UpdateField("Postadresseregister", "Kommune", FieldType.opVarchar, 2);
            MSSQLDM.UpdateField("Postadresseregister", "Kommunenavn", FieldType.opVarchar, 30);
            // The indexes are rebuilt only after every resize has been done. Their names follow
            // the IX_Table_Column pattern, so they differ from the names dropped above.
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Postnr");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Poststedsnavn");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommunekode");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Fylke");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommune");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommunenavn");
            // JrPreDef's T1 to T4 all get the same varchar length of 20, and none of them has an
            // index dropped beforehand.
            MSSQLDM.UpdateField("JrPreDef", "T1", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T2", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T3", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T4", FieldType.opVarchar, 20);
            // Sets Company.Navn to varchar of length 50, in the same step as the address-register
            // changes.
            MSSQLDM.UpdateField("Company", "Navn", FieldType.opVarchar, 50);
        }
        #endregion

        [OpusDB(703, OpusAppVer.Opus51, 703, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_703()
        {
            // The field is created before the index that is named for it on the next line.
            MSSQLDM.CreateField("ICD10", "ICD10CODE");
            MSSQLDM.CreateIndex("ICD10", "IX_ICD10_ICD10CODE");
        }

    }
}

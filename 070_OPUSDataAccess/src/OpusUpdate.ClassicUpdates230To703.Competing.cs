/*
 * Defines a run of numbered upgrade steps that bring the OPUS database schema forward, one public
 * method per step, each tagged with an OpusDB attribute whose first and third arguments equal the
 * number in the method's name. Most steps call DM to create tables, fields and indexes by name, or
 * to give a column a new type and length. Raw SQL statements and the 700-series steps go through
 * MSSQLDM instead. The methods keep no state of their own and are linked only through the
 * database: later steps add columns to tables that earlier steps create, such as TRefSkjema from
 * step 249 or TSoknad from step 286, so those steps need to run in rising number order. Steps 235
 * and 702 drop indexes before changing column types and rebuild them afterwards.
 */
using System;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
        /// <summary>
        /// Signature for progress reports raised while the steps run; the details travel in
        /// ProgressEventArgs.
        /// </summary>
        public delegate void OpusUpdateProgressInformationEventHandler(object sender, ProgressEventArgs info);

        /// <summary>
        /// The first and third OpusDB arguments repeat the number in the method name, 230 here, and
        /// every step in this file follows that pattern with OpusBuild.General as the last
        /// argument, so a new step keeps all three numbers in agreement.
        /// </summary>
        [OpusDB(230, OpusAppVer.Opus51, 230, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_230()
        {
            // The column is added by table and column name only, with no type or length passed,
            // unlike the UpdateField calls later in this file that state both.
            DM.CreateField("Pasient", "WaitingListNote");
        }

        [OpusDB(231, OpusAppVer.Opus51, 231, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_231()
        {
            // AccountingSystem made here gets CompanyName in step 294 and FinancialYearFrom and
            // FinancialYearTo in step 305, so both of those steps rely on this one.
            DM.CreateTable("AccountingSystem");
        }

        [OpusDB(232, OpusAppVer.Opus51, 232, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_232()
        {
            // The two tables are created in separate calls; CTakt's CaseID column and its index
            // are changed later in step 235.
            DM.CreateTable("CTakt");
            DM.CreateTable("CTaktPasient");
        }
     
        [OpusDB(233, OpusAppVer.Opus51, 233, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_233()
        {
            DM.CreateField("Pasient", "HandleInsurance");
        }

        [OpusDB(234, OpusAppVer.Opus51, 234, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_234()
        {
            DM.CreateTable("GlobalSettings");
        }

        [OpusDB(235, OpusAppVer.Opus51, 235, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_235()
        {
            // The index is dropped, CaseID is widened to nvarchar(20), and the same index name is
            // rebuilt, so the column is not indexed while its type changes; if UpdateField throws,
            // CreateIndex is not reached and IX_CTakt_CaseID stays dropped.
            DM.DeleteIndex("Ctakt", "IX_CTakt_CaseID");
            DM.UpdateField("Ctakt", "CaseID", FieldType.opNvarchar, 20);
            DM.CreateIndex("Ctakt", "IX_CTakt_CaseID");
        }

        [OpusDB(236, OpusAppVer.Opus51, 236, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_236()
        {
        }

        [OpusDB(237, OpusAppVer.Opus51, 237, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_237()
        {
            // Twelve columns each, TVRNo0 to TVRNo11 and then Jaw0 to Jaw11.
            for (int i = 0; i < 12; i++)
                DM.CreateField("FKassen", "TVRNo" + i.ToString());

            for (int i = 0; i < 12; i++)
                DM.CreateField("FKassen", "Jaw" + i.ToString());

            // Journal gets one Jaw column with no number suffix, separate from the twelve numbered
            // Jaw columns added to FKassen just above.
            DM.CreateField("Journal", "Jaw");
        }

        [OpusDB(238, OpusAppVer.Opus51, 238, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_238()
        {
            DM.CreateTable("WaitingList");
        }

        [OpusDB(239, OpusAppVer.Opus51, 239, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_239()
        {
            // No existence check here, so a database that ran this step reaches step 241 with
            // VarsletIkkeMott already present and skips the CreateField there.
            DM.CreateField("TimeAvtale", "VarsletIkkeMott");
        }

        [OpusDB(240, OpusAppVer.Opus51, 240, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_240()
        {
            DM.CreateTable("DocumentTexts");
        }

        [OpusDB(241, OpusAppVer.Opus51, 241, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_241()
        {
            // Names the same table and column as step 239, so it adds the column only when missing.
            if (!DM.ObjectExist(ObjectType.Column, "TimeAvtale", "VarsletIkkeMott"))
                DM.CreateField("TimeAvtale", "VarsletIkkeMott");
        }

        [OpusDB(242, OpusAppVer.Opus51, 242, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_242()
        {
            DM.CreateField("Company", "PaymReceiver");
        }

        [OpusDB(243, OpusAppVer.Opus51, 243, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_243()
        {
            // Both date columns go onto rptFiKela, the same table whose Divergent values step 244
            // rewrites and to which step 276 adds Signature_ID.
            DM.CreateField("rptFiKela", "XRayOrdDate1");
            DM.CreateField("rptFiKela", "XRayOrdDate2");
        }

        [OpusDB(244, OpusAppVer.Opus51, 244, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_244()
        {
            // Only rows holding Divergent 3 are rewritten, so once this has run, a repeat finds no
            // rows holding 3.
            MSSQLDM.ExecuteSQL("UPDATE rptFIKela SET Divergent = 8 WHERE Divergent = 3");
            // AdditionalCharge goes onto Journal after the UPDATE and plays no part in it, since
            // the SQL touches only rptFIKela.Divergent, so the order of these two calls does not
            // change the result.
            DM.CreateField("Journal", "AdditionalCharge");
        }

        [OpusDB(245, OpusAppVer.Opus51, 245, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_245()
        {
        }

        [OpusDB(246, OpusAppVer.Opus51, 246, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_246()
        {
        }

        [OpusDB(247, OpusAppVer.Opus51, 247, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_247()
        {
            DM.CreateTable("rptFDoctorCert");
        }

        [OpusDB(248, OpusAppVer.Opus51, 248, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_248()
        {
            // Hon is the first honorarium column on Trygdetakster; step 254 adds HonLav, HonHoy,
            // HonTime and RefType beside it.
            DM.CreateField("Trygdetakster", "Hon");
        }

        [OpusDB(249, OpusAppVer.Opus51, 249, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_249()
        {
            // TRefSkjema starts here with no columns added in this step; steps 251, 259, 260 and
            // 272 each add columns to it and so depend on this step having run.
            DM.CreateTable("TRefSkjema");
        }

        [OpusDB(250, OpusAppVer.Opus51, 250, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_250()
        {
        }

        [OpusDB(251, OpusAppVer.Opus51, 251, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_251()
        {
            // TRefSkjema is created in step 249, so this step depends on it.
            DM.CreateField("TRefSkjema", "TKNr");
        }

        [OpusDB(252, OpusAppVer.Opus51, 252, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_252()
        {
            // All eight phone and fax columns of Pasient, including the F1 and F2 variants, are
            // given the same nvarchar(20) type by separate calls, each stating type and length
            // explicitly.
            DM.UpdateField("Pasient", "TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "Mobil", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "TlfArbeid", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "Fax", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F1TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F1TlfArbeid", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F2TlfPrivat", FieldType.opNvarchar, 20);
            DM.UpdateField("Pasient", "F2TlfArbeid", FieldType.opNvarchar, 20);
            // SavedName on Utskrifter and four Company columns follow; AdmFee added here is the
            // column that step 253 drops and creates again.
            DM.CreateField("Utskrifter", "SavedName");
            DM.CreateField("Company", "DaysReminder");
            DM.CreateField("Company", "StdPurreGebyr2");
            DM.CreateField("Company", "MinLoss");
            DM.CreateField("Company", "AdmFee");
        }

        [OpusDB(253, OpusAppVer.Opus51, 253, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_253()
        {
            // The four calls run in this order: a temporary tAdmFee is created, AdmFee is dropped
            // and created anew, then tAdmFee is dropped, so after the step Company holds an AdmFee
            // defined by the second CreateField and no tAdmFee.
            DM.CreateField("Company", "tAdmFee");
            DM.DeleteField("Company", "AdmFee");
            DM.CreateField("Company", "AdmFee");
            DM.DeleteField("Company", "tAdmFee");
        }

        [OpusDB(254, OpusAppVer.Opus51, 254, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_254()
        {
            DM.CreateField("Trygdetakster", "HonLav");
            DM.CreateField("Trygdetakster", "HonHoy");
            DM.CreateField("Trygdetakster", "HonTime");
            DM.CreateField("Trygdetakster", "RefType");
            // Journal.TakstIDRef is added in the same step as the four new Trygdetakster columns,
            // keeping both tables' changes under one step number.
            DM.CreateField("Journal", "TakstIDRef");
        }

        [OpusDB(255, OpusAppVer.Opus51, 255, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_255()
        {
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
            // Diagnose and ICD10 are plain columns on TRefSkjema from step 249, added before the
            // numbered loop; the ICD10 table in step 703 is a separate object.
            DM.CreateField("TRefSkjema", "Diagnose");
            DM.CreateField("TRefSkjema", "ICD10");
            // i runs from 14 to 18, so five rounds of six names give 30 columns, from IDJrDiag14
            // up to Ref18.
            for (int i = 14; i < 19; i++)
            {
                // Each round adds its six names in this order, so for i = 14 the columns
                // IDJrDiag14, IDJrUtf14, Tid14, Takst14, Hon14 and Ref14 all exist before any
                // column ending in 15 is created.
                DM.CreateField("TRefSkjema", "IDJrDiag" + i.ToString());
                DM.CreateField("TRefSkjema", "IDJrUtf" + i.ToString());
                DM.CreateField("TRefSkjema", "Tid" + i.ToString());
                DM.CreateField("TRefSkjema", "Takst" + i.ToString());
                DM.CreateField("TRefSkjema", "Hon" + i.ToString());
                DM.CreateField("TRefSkjema", "Ref" + i.ToString());
            }
        }

        [OpusDB(260, OpusAppVer.Opus51, 260, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_260()
        {
            // Varighet0 to Varighet18, 19 columns; 18 is also the top of the range used in step
            // 259.
            for (int i = 0; i < 19; i++)
            { 
                // The suffix is i itself, so i = 0 gives Varighet0 and i = 18 gives Varighet18,
                // covering every number in between with no gap.
                DM.CreateField("TRefSkjema", "Varighet" + i.ToString());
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
            // FkHon1 on Journal and the new NOTakster table are independent calls; NOTakster
            // receives columns in steps 269, 270 and 290, which need this step first.
            DM.CreateField("Journal", "FkHon1");
            DM.CreateTable("NOTakster");
        }

        [OpusDB(266, OpusAppVer.Opus51, 266, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_266()
        {
        }

        [OpusDB(267, OpusAppVer.Opus51, 267, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_267()
        {
            // Six kjoBehAvtale columns in two groups of three, Tilsagn and Tillegg, each with a
            // DatoVedtak and a Bel column; step 281 adds StonadTidligere to the same table and
            // step 291 retypes its BehTid.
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
            // The three SMS tables are created together; SMSSettings gains columns in steps 273,
            // 292 and 295, and SMSReply follows separately in step 271.
            DM.CreateTable("SMS");
            DM.CreateTable("SMSText");
            DM.CreateTable("SMSSettings");
        }

        [OpusDB(269, OpusAppVer.Opus51, 269, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_269()
        {
            // NOTakster is created in step 265.
            DM.CreateField("NOTakster", "OffHonEgen");
            DM.CreateField("NOTakster", "OffHon2Egen");
        }

        [OpusDB(270, OpusAppVer.Opus51, 270, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_270()
        {
            // Hourly columns in the same pairing as step 269, one plain name and one with 2, added
            // to NOTakster from step 265.
            DM.CreateField("NOTakster", "OffHonTime");
            DM.CreateField("NOTakster", "OffHon2Time");
        }

        [OpusDB(271, OpusAppVer.Opus51, 271, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_271()
        {
            DM.CreateTable("SMSReply");
        }

        [OpusDB(272, OpusAppVer.Opus51, 272, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_272()
        {
            // For i = 0 to 13 the Hon and Ref names are new in this step; no ObjectExist check
            // surrounds these calls, unlike steps 241 and 314.
            for (int i = 0; i < 19; i++)
            {
                // The 0–18 range includes 14–18, whose Hon and Ref names step 259 already used.
                DM.CreateField("TRefSkjema", "Hon" + i.ToString());
                DM.CreateField("TRefSkjema", "Ref" + i.ToString());
            }
        }

        [OpusDB(273, OpusAppVer.Opus51, 273, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_273()
        {
            // SMSSettings is created in step 268.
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
            DM.CreateField("Worker", "ServicePermission");
            DM.CreateField("rptFiKela", "Signature_ID");
        }

        [OpusDB(277, OpusAppVer.Opus51, 277, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_277()
        {
            DM.CreateField("Worker", "AppDuration");
        }

        [OpusDB(278, OpusAppVer.Opus51, 278, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_278()
        {
            DM.CreateField("Journal", "FkHonTime");
        }

        [OpusDB(279, OpusAppVer.Opus51, 279, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_279()
        {
            DM.CreateField("Company", "FaktRegnSjekk");
            DM.CreateField("Company", "DKIkkemottHon");
        }

        /// <summary>
        /// The statement goes through MSSQLDM.ExecuteSQL rather than DM, with the type written in
        /// the SQL text as NVARCHAR(2); NOTakster gets a Fordeling column of its own in step 290, a
        /// different table.
        /// </summary>
        [OpusDB(280, OpusAppVer.Opus51, 280, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_280()
        {
            // SQL Server rejects this ALTER COLUMN with a truncation error if any stored Fordeling
            // value is longer than two characters, and also while an index uses the column.
            MSSQLDM.ExecuteSQL("ALTER TABLE Journal ALTER COLUMN Fordeling NVARCHAR(2)");
        }

        [OpusDB(281, OpusAppVer.Opus51, 281, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_281()
        {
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
            // The four tables are created one after another with no call here depending on
            // another; Announcement receives SearchCriteria3 in step 317.
            DM.CreateTable("Announcement");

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
            DM.CreateField("Journal", "TSID");
            // The index on TSID comes after the column it covers, so these two lines keep this
            // order.
            DM.CreateIndex("Journal", "IX_Journal_TSID");
            // TSoknad is created after the Journal index; steps 312, 313 and 315 add columns to it
            // and need this step to have run first.
            DM.CreateTable("TSoknad");
        }

        [OpusDB(287, OpusAppVer.Opus51, 287, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_287()
        {
            // The WHERE clause matches only the older text with Type 460. Rows already rewritten
            // and rows of other types are untouched, so a second run changes nothing.
            MSSQLDM.ExecuteSQL("Update rptTekster set TypeTekst = 'Påminnelse - recall' where TypeTekst = 'Påminelse - recall' AND Type = 460");
        }

        [OpusDB(288, OpusAppVer.Opus51, 288, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_288()
        {
            // A new lnkLoginComp table and two single columns on Journal and Pasient are grouped
            // under one step number with no dependency between the three calls.
            DM.CreateTable("lnkLoginComp");
            DM.CreateField("Journal", "BehDato");
            DM.CreateField("Pasient", "VIP");
        }

        [OpusDB(289, OpusAppVer.Opus51, 289, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_289()
        {
            DM.CreateField("Pasient", "LastCariesRisk");
            DM.CreateField("Pasient", "LastParodontitisRisk");
            DM.CreateField("Pasient", "LastTechnicalRisk");
            DM.CreateField("Pasient", "LastGeneralRisk");
        }

        [OpusDB(290, OpusAppVer.Opus51, 290, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_290()
        {
            // This Fordeling column belongs to NOTakster from step 265 and is separate from
            // Journal.Fordeling, which step 280 narrows with raw SQL.
            DM.CreateField("NOTakster", "Fordeling");
        }

        [OpusDB(291, OpusAppVer.Opus51, 291, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_291()
        {
            // The loop index becomes the column suffix, so i = 7 sends ALTER TABLE kjoProfil ALTER
            // COLUMN Pro7 REAL; each column is changed by its own statement, and a throw from one
            // stops the loop before later columns are reached.
            for (int i = 0; i < 20; i++)
            {
                // Runs for Pro0 to Pro19, which is 20 statements. Each statement fails if a stored
                // value cannot convert to REAL. REAL keeps about seven significant digits, so
                // longer numbers are rounded.
                MSSQLDM.ExecuteSQL("ALTER TABLE kjoProfil ALTER COLUMN Pro" + i.ToString() + " REAL");
            }

            // BehTid on kjoBehAvtale is changed through DM with type and length, unlike the raw
            // ALTER statements above that name the type in SQL text.
            DM.UpdateField("kjoBehAvtale", "BehTid", FieldType.opNvarchar, 5);
            
            // The kjoKlinisk columns extend numbered sets: Poverkjeve and Punderkjeve get 3 and 4,
            // and PasientVane gets 3 through 7, nine columns in all.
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
            // Four settings columns go onto SMSSettings from step 268 before SMSService is created
            // last; step 295 adds Version to SMSService and so needs this step.
            DM.CreateField("SMSSettings", "GWProcessTime");
            DM.CreateField("SMSSettings", "GWFailTime");
            DM.CreateField("SMSSettings", "NoOfSMSToSend");
            DM.CreateField("SMSSettings", "SendHoursBeforeAppmt");
            DM.CreateTable("SMSService");
        }

        [OpusDB(293, OpusAppVer.Opus51, 293, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_293()
        {
            // Five prescription columns are added to Utskrifter, the table that received SavedName
            // in step 252.
            DM.CreateField("Utskrifter", "PrescrSpecial");
            DM.CreateField("Utskrifter", "PrescrStrengthNumbers");
            DM.CreateField("Utskrifter", "PrescrStrengthText");
            DM.CreateField("Utskrifter", "PrescrQuantityNumbers");
            DM.CreateField("Utskrifter", "PrescrQuantityText");
        }

        [OpusDB(294, OpusAppVer.Opus51, 294, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_294()
        {
            // AccountingSystem is created in step 231.
            DM.CreateField("AccountingSystem", "CompanyName");
        }

        [OpusDB(295, OpusAppVer.Opus51, 295, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_295()
        {
            // SMSService is created in step 292.
            DM.CreateField("SMSService", "Version");
            // These two SMSSettings columns do not depend on SMSService; only the first call in
            // this step needs the table from step 292.
            DM.CreateField("SMSSettings", "HandleSMSReminder");
            DM.CreateField("SMSSettings", "DontCountWeekdays");
        }

        [OpusDB(296, OpusAppVer.Opus51, 296, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_296()
        {
            DM.CreateField("kjoBilder", "Filnavn");
        }

        [OpusDB(297, OpusAppVer.Opus51, 297, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_297()
        {
        }

        [OpusDB(298, OpusAppVer.Opus51, 298, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_298()
        {
            DM.CreateTable("lnkInvoicePaymentRecordJrRestored");
        }

        [OpusDB(299, OpusAppVer.Opus51, 299, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_299()
        {
            // EcoExport gets FinancialYearFrom and FinancialYearTo in step 310; the Journal column
            // and index that follow link Journal rows to this table by name.
            DM.CreateTable("EcoExport");
            DM.CreateTable("NExport");
            DM.CreateField("Journal", "EcoExport_ID");
            // EcoExport_ID must be in place before its index, hence the order of these two lines.
            DM.CreateIndex("Journal", "IX_Journal_EcoExport_ID");
        }

        [OpusDB(300, OpusAppVer.Opus51, 300, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_300()
        {
            // Three new tables and two Company counters are created; the receiving-side Edifact
            // tables come later in step 302.
            DM.CreateTable("DkSI_Invoice");
            DM.CreateTable("EdifactEnvelope");
            DM.CreateTable("EdifactMessage");
            DM.CreateField("Company", "LastEdifactEnvelopeNo");
            DM.CreateField("Company", "LastEdifactMessageNo");
            DM.CreateField("Pasient", "EdifactLocationId");
        }

        [OpusDB(301, OpusAppVer.Opus51, 301, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_301()
        {
            DM.CreateField("Worker", "UserFlag");
        }

        [OpusDB(302, OpusAppVer.Opus51, 302, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_302()
        {
            // EdifactReceivedMessage created here receives ReceiptType in step 303, so that step
            // needs this one first.
            DM.CreateField("Company", "EdifactReceipt");
            DM.CreateTable("EdifactReceivedEnvelope");
            DM.CreateTable("EdifactReceivedMessage");
        }

        [OpusDB(303, OpusAppVer.Opus51, 303, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_303()
        {
            // EdifactReceivedMessage is created in step 302.
            DM.CreateField("EdifactReceivedMessage", "ReceiptType");
        }

        [OpusDB(304, OpusAppVer.Opus51, 304, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_304()
        {
            DM.CreateField("Journal", "FaktKvittRecallIntervall");
        }

        [OpusDB(305, OpusAppVer.Opus51, 305, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_305()
        {
            // The same pair of year columns is added to AccountingSystem from step 231 and to
            // SExport; step 310 adds the pair to EcoExport as well.
            DM.CreateField("AccountingSystem", "FinancialYearFrom");
            DM.CreateField("AccountingSystem", "FinancialYearTo");
            DM.CreateField("SExport", "FinancialYearFrom");
            DM.CreateField("SExport", "FinancialYearTo");
        }

        [OpusDB(306, OpusAppVer.Opus51, 306, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_306()
        {
            // Only a type is passed, with no length, unlike the nvarchar and varchar calls that
            // give one; SMS on TimeAvtale becomes opInt.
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
            // EcoExportItem is created here, and step 314 later adds RegDate to it behind an
            // existence check.
            DM.CreateTable("EcoExportItem");
            // EcoExport is created in step 299, so this step cannot run before it.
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
            // TSoknad is created in step 286; this step and steps 313 and 315 depend on it.
            DM.CreateField("TSoknad", "SkjemaType");
        }

        [OpusDB(313, OpusAppVer.Opus51, 313, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_313()
        {
            DM.CreateField("TSoknad", "YSkadeVedleggMerknader");
        }

        [OpusDB(314, OpusAppVer.Opus51, 314, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_314()
        {
            // RegDate is added only when it is not already there; no other step in this file
            // checks before adding.
            if (!DM.ObjectExist(ObjectType.Column, "EcoExportItem", "RegDate"))
            {
                DM.CreateField("EcoExportItem", "RegDate");
            }
        }

        [OpusDB(315, OpusAppVer.Opus51, 315, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_315()
        {
            DM.CreateField("TSoknad", "PasHarHjemmesykepleie");
            DM.CreateField("TSoknad", "PasSamtykkeVedtakSendes");
        }

        [OpusDB(316, OpusAppVer.Opus51, 316, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_316()
        {
            DM.CreateField("lnkKlinikPasient", "UGrp2");
            DM.CreateField("lnkKlinikPasient", "UGrp3");
        }

        [OpusDB(317, OpusAppVer.Opus51, 317, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_317()
        {
            // Announcement is created in step 284.
            DM.CreateField("Announcement", "SearchCriteria3");
        }

        [OpusDB(319, OpusAppVer.Opus51, 319, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_319()
        {
            // The conversion is chosen by the name Convert5000 alone; no table, field or other
            // argument is passed to DM.RunConvert.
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
            // EANLocationId joins Pasient beside EdifactLocationId from step 300; both are added
            // by name only.
            DM.CreateField("Pasient", "EANLocationId");
        }

        /// <summary>
        /// Journal.EcoExport_ID was created and indexed in step 299; this step applies its
        /// definition again as held in the DM.DB table and field collections, looked up by name.
        /// </summary>
        [OpusDB(322, OpusAppVer.Opus51, 322, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_322()
        {
            // Unlike the other calls, this one passes the field definition held in DM.DB instead
            // of a type and length.
            DM.UpdateField(DM.DB.Tables["Journal"].Fields["EcoExport_ID"]);
        }



        /// <summary>
        /// From here on the steps call MSSQLDM directly for schema changes rather than DM, and this
        /// column becomes varchar rather than the nvarchar used in earlier steps.
        /// </summary>
        [OpusDB(700, OpusAppVer.Opus51, 700, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_700()
        {
            // Same varchar(5) as Postadresseregister.Postnr in step 702.
            MSSQLDM.UpdateField("Pasient", "Postnr", FieldType.opVarchar, 5);
        }

        /// <summary>
        /// This is the only OpusDB attribute in the file with OpusAppVer.Opus60; its step numbers
        /// and build argument follow the same pattern as every other step.
        /// </summary>
        [OpusDB(701, OpusAppVer.Opus60, 701, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_701()
        {
            //--- Journal ---
            MSSQLDM.CreateField("Journal", "Surface");
            // Eight Journal columns are added by name alone in one step, with no existence checks
            // and no index created for any of them here.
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
            //--- Postadresseregister ---
            
            MSSQLDM.DeleteIndex("Postadresseregister", "Postnr");                      
            MSSQLDM.DeleteIndex("Postadresseregister", "Poststedsnavn");                    
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommunekode");                
            MSSQLDM.DeleteIndex("Postadresseregister", "Fylke");                    
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommune");                     
            MSSQLDM.DeleteIndex("Postadresseregister", "Kommunenavn");
            
            // All six indexes are removed before any column type changes here, for the same SQL
            // Server rule as in step 235. The UpdateField calls must stay below the DeleteIndex
            // calls.
            MSSQLDM.UpdateField("Postadresseregister", "Postnr", FieldType.opVarchar, 5);
            // Each register column gets its own varchar length: Postnr 5, Poststedsnavn 32,
            // Kommunekode 10, Fylke 2, Kommune 2 and Kommunenavn 30.
            MSSQLDM.UpdateField("Postadresseregister", "Poststedsnavn", FieldType.opVarchar, 32);
            MSSQLDM.UpdateField("Postadresseregister", "Kommunekode", FieldType.opVarchar, 10);
            MSSQLDM.UpdateField("Postadresseregister", "Fylke", FieldType.opVarchar, 2);
            MSSQLDM.UpdateField("Postadresseregister", "Kommune", FieldType.opVarchar, 2);
            MSSQLDM.UpdateField("Postadresseregister", "Kommunenavn", FieldType.opVarchar, 30);

            // The indexes come back under IX_Postadresseregister_* names, not the bare column
            // names they were dropped under. A later step that drops them has to use the new
            // names.
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Postnr");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Poststedsnavn");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommunekode");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Fylke");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommune");
            MSSQLDM.CreateIndex("Postadresseregister", "IX_Postadresseregister_Kommunenavn");

            // JrPreDef T1 to T4 all become varchar(20) and Company.Navn becomes varchar(50); no
            // indexes are dropped or rebuilt around these five calls in this step.
            MSSQLDM.UpdateField("JrPreDef", "T1", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T2", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T3", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("JrPreDef", "T4", FieldType.opVarchar, 20);
            MSSQLDM.UpdateField("Company", "Navn", FieldType.opVarchar, 50);
        }

        /// <summary>
        /// ICD10 is used here as a table name; TRefSkjema also has an ICD10 column from step 259,
        /// which is a different object.
        /// </summary>
        [OpusDB(703, OpusAppVer.Opus51, 703, OPUS.Main.OpusBuild.General)]
        public void UpdateClassic_703()
        {
            MSSQLDM.CreateField("ICD10", "ICD10CODE");
            // ICD10CODE is added before the index that covers it.
            MSSQLDM.CreateIndex("ICD10", "IX_ICD10_ICD10CODE");
        }
    }
}

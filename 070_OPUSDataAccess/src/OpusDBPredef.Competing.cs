/*
 * Builds new in-memory typed tables of predefined rows for settings, health fields, permission
 * types and permission entity groups; nothing here reads or writes the database. Each Populate
 * method carries an OpusDB attribute with a table name and a number, and returns a freshly filled
 * table for the caller to store. PopulateHealthField and PopulatePermissionEntityGroup read DB, so
 * DB must be set before they are called. Both also set the static Properties.Resources.Culture,
 * which changes the language of every later resource lookup in the process. PopulateHealthField
 * adds or swaps some rows depending on the current build.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Reflection;
using OPUS.Main;
using OPUS.General;

namespace OPUS.DataAccess
{
    #region Predefined

    /// <summary>
    /// Provides predefined tables and data access to the Opus Dent core database, OpusDB.
    /// </summary>
    public class OpusDBPredef
    {
        /// <summary>
        /// Holds the database context that supplies the build and culture. It starts as null, and
        /// CurrentBuild, PopulateHealthField and PopulatePermissionEntityGroup then throw a
        /// NullReferenceException; PopulateSettingInt and PopulatePermissionType never touch it.
        /// </summary>
        internal DB DB
        {
            get;
            set;
        }

        /// <summary>
        /// Reads the build through DB on every access with no caching, so a change to
        /// DB.CurrentBuild between calls shows up in the next read. PopulateHealthField reads it
        /// three times in one call.
        /// </summary>
        internal OpusBuild CurrentBuild
        {
            get
            {
                return this.DB.CurrentBuild;
            }
        }

        #region Tables

        #region Settings

        /// <summary>
        /// Populates the SettingValue data table with predefined values.
        /// </summary>
        /// <returns>A DataSet with one table with data. Table name = "SettingValue".</returns>
        [OpusDB("SettingValue", 15, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 0)]
        public DataSet PopulateSettingValue()
        {
            return new DataSet();
        }

        /// <summary>
        /// Populates the SettingInt data table with predefined values.
        /// </summary>
        /// <returns>A SettingInt data table with predefined data.</returns>
        [OpusDB("SettingInt", 16, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSSettingInt.SettingIntDataTable PopulateSettingInt()
        {
            // Every SettingInt row gets 0 here as the predefined version number, together with
            // OpusAppVer.Opus60 as the version.
            const short predefVerNo = 0;

            // A new table is built on each call, so calling twice gives two independent tables
            // holding the same rows.
            DSSettingInt.SettingIntDataTable dtSettingInt = new DSSettingInt.SettingIntDataTable();
            // The first two arguments repeat the row ID, and the third groups rows: IDs 1–7 share
            // 25, 8–9 share 27, 10–11 share 28 and 12–19 share 29. In group 25 the fifth values
            // are the powers of two 1 to 32, and "General" uses 32767, the largest short, which
            // has every one of those bits set (1|2|4|8|16|32 = 63 is contained in it). The
            // (short)32767 argument on every row is the same short.MaxValue.
            dtSettingInt.AddSettingIntRow(1, 1, 25, "Default", 1, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(2, 2, 25, "Internal", 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(3, 3, 25, "Norway", 4, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(4, 4, 25, "Sweden", 8, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(5, 5, 25, "Denmark", 16, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(6, 6, 25, "Finland", 32, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(7, 7, 25, "General", 32767, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            // Group 27 holds only two rows, with values 1 and 2.
            dtSettingInt.AddSettingIntRow(8, 8, 27, "Private", 1, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(9, 9, 27, "The public sector", 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            // Group 28 also holds two rows, with values 1 and 2.
            dtSettingInt.AddSettingIntRow(10, 10, 28, "University", 1, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(11, 11, 28, "Military", 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            // In group 29 the values run in sequence from 0 for "None" to 7 for "SIE", so they are
            // not bit values like those in group 25.
            dtSettingInt.AddSettingIntRow(12, 12, 29, "None", 0, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(13, 13, 29, "daTax", 1, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(14, 14, 29, "micro80", 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(15, 15, 29, "EasyRegn", 3, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(16, 16, 29, "President", 4, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(17, 17, 29, "Svensk offentlig (Ek)", 5, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(18, 18, 29, "Galbemex", 6, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtSettingInt.AddSettingIntRow(19, 19, 29, "SIE", 7, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);

            // The table is returned with 19 rows and no changes accepted, so every row still has
            // the Added state for the caller that writes it.
            return dtSettingInt;
        }

        #endregion

        #region healthfields

        /// <summary>
        /// Populates the HealthField data table with predefined values.
        /// </summary>
        /// <returns>A HealthField data table with predefined data.</returns>
        [OpusDB("HealthField", 20, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSHealthField.HealthFieldDataTable PopulateHealthField()
        {
            // All rows use predefined version number 0. Most use version Opus60, but the
            // AlroVan-only row at the end uses Opus71.
            const short predefVerNo = 0;
            // Taken once so every row in this table gets exactly the same change time.
            // DateTime.Now gives local time, not UTC.
            DateTime dtChanged = DateTime.Now;
            // After the table is created, the culture is set from DB.DBCulture before any resource
            // text is read, so every label below comes out in the database's language.
            // CultureInfo.GetCultureInfo throws when that name is null or not a known culture, and
            // no rows are added then.
            DSHealthField.HealthFieldDataTable dtHealthField = new DSHealthField.HealthFieldDataTable();

            // Use culture for automatic translation.
            Properties.Resources.Culture = CultureInfo.GetCultureInfo(this.DB.DBCulture);

            // Get Food for opus build
            const OpusBuild opusBuildForFood = OpusBuild.Evaluation & ~OpusBuild.PRIVILIX_X;

            // Load resource strings
            System.Resources.ResourceManager stringList = new System.Resources.ResourceManager("items", Assembly.GetExecutingAssembly());
            // The ninth argument sorts rows into groups: 1 for the conditions starting here, 0 for
            // the disorder rows, 2 for allergies and 3 for oral findings. The third argument
            // numbers a row within its group, and the fifth rises by 10 per row from 1000 across
            // the whole table. Labels come from Properties.Resources under the culture set above.
            dtHealthField.AddHealthFieldRow(HealthField.Heart, Properties.Resources.strHeart, 1, true, 1000, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.HighBloodPressure, Properties.Resources.strHighBloodPressure, 2, true, 1010, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Diabetes, Properties.Resources.strDiabetes, 3, true, 1020, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Epilepsy, Properties.Resources.strEpilepsy, 4, true, 1030, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.ImmunologicDisease, Properties.Resources.strImmunologicDisease, 5, true, 1040, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Hepatitis, Properties.Resources.strHepatitis, 6, true, 1050, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // This is an equality test, not a flag test, so a build value that combines PRIVILIX_X
            // with other bits falls through to the else branch. For the two PRIVILIX builds
            // FeverOfGout gets number 23, its seventh argument is false and it is open to
            // OpusBuild.General. Every other build gets number 7 and true, limited to
            // opusBuildForFood, which is the Evaluation bits with the PRIVILIX_X bits cleared.
            if (CurrentBuild == OpusBuild.PRIVILIX_X || CurrentBuild == OpusBuild.PRIVILIX_Education)
                dtHealthField.AddHealthFieldRow(HealthField.FeverOfGout, Properties.Resources.strFeverOfGout, 23, false, 1060, true, false, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            else
                dtHealthField.AddHealthFieldRow(HealthField.FeverOfGout, Properties.Resources.strFeverOfGout, 7, false, 1060, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, opusBuildForFood, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.EarsNoseThroat, Properties.Resources.strEarsNoseThroat, 8, false, 1070, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.MentalHealthProblems, Properties.Resources.strMentalHealthProblems, 9, false, 1080, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.HeadNeckRadiotherapy, Properties.Resources.strHeadNeckRadiotherapy, 10, true, 1090, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.NourishmentDiet, Properties.Resources.strNourishmentDiet, 11, false, 1100, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.ComplicAfterDentCare, Properties.Resources.strComplicAfterDentCare, 12, false, 1110, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.SmokerSnuffUser, Properties.Resources.strSmokerSnuffUser, 13, false, 1120, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Asthma, Properties.Resources.strAsthma, 14, false, 1130, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Haemophilia, Properties.Resources.strHaemophilia, 15, true, 1140, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Dystopia, Properties.Resources.strDystopia, 16, false, 1150, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.HIVAIDS, Properties.Resources.strHIVAIDS, 17, true, 1160, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.LungDisease, Properties.Resources.strLungDisease, 18, true, 1170, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.CerebralHaemmorhage, Properties.Resources.strCerebralHaemmorhage, 19, true, 1180, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.ParkinsonsDisease, Properties.Resources.strParkinsonsDisease, 20, false, 1190, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Cancer, Properties.Resources.strCancer, 21, true, 1200, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // The PRIVILIX builds get seven rows here and all other builds get two. In this branch
            // RheumaticDisease takes number 7 in group 1, which FeverOfGout left free by moving to
            // 23. NeurologicalDisease, AutoimmuneDisease, StomachAndIntestinalDisease and
            // KidneyDisease go into group 0 with numbers 5 to 8, after the four disorder rows
            // added below that use 1 to 4.
            if (CurrentBuild == OpusBuild.PRIVILIX_X || CurrentBuild == OpusBuild.PRIVILIX_Education)
            {
                dtHealthField.AddHealthFieldRow(HealthField.RheumaticDisease, Properties.Resources.strRheumaticDisease, 7, false, 1210, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.FacialTrauma, Properties.Resources.strFacialTrauma, 22, false, 1440, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.OrganTransplantationAndJointProsthesis, Properties.Resources.strOrganTransplantationJointProsthesis, 23, false, 1450, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.NeurologicalDisease, Properties.Resources.strNeurologicalDisease, 7, false, 1460, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.AutoimmuneDisease, Properties.Resources.strAutoimmuneDisease, 5, false, 1470, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.StomachAndIntestinalDisease, Properties.Resources.strStomachAndIntestinalDisease, 8, false, 1480, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.KidneyDisease, Properties.Resources.strKidneyDisease, 6, false, 1490, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
                // "Other" takes number 24 here, the last in group 1 for these builds, but its
                // fifth value 1220 sits between Cancer's 1200 and the disorder rows' 1230, not
                // after the 1440–1490 rows above.
                dtHealthField.AddHealthFieldRow(HealthField.Other, Properties.Resources.strOther, 24, true, 1220, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            }
            else
            {
                // For all other builds, RheumaticDisease and Other take numbers 22 and 23 and are
                // limited to opusBuildForFood rather than OpusBuild.General, the same restriction
                // FeverOfGout got in its else branch.
                dtHealthField.AddHealthFieldRow(HealthField.RheumaticDisease, Properties.Resources.strRheumaticDisease, 22, false, 1210, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, opusBuildForFood, 0, 0);
                dtHealthField.AddHealthFieldRow(HealthField.Other, Properties.Resources.strOther, 23, true, 1220, true, true, dtChanged, 1, (short)OpusAppVer.Opus60, predefVerNo, opusBuildForFood, 0, 0);
            }
            // These four disorder rows are added for every build in group 0 with numbers 1 to 4.
            // For PRIVILIX builds the group continues with the four rows numbered 5 to 8 added
            // above.
            dtHealthField.AddHealthFieldRow(HealthField.VisionDisorder, Properties.Resources.strVisionDisorder, 1, false, 1230, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.HearingDisorder, Properties.Resources.strHearingDisorder, 2, false, 1240, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.SpeechDisorder, Properties.Resources.strSpeechDisorder, 3, false, 1250, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.MobilityDisorder, Properties.Resources.strMobilityDisorder, 4, false, 1260, true, true, dtChanged, 0, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // Allergy rows go into group 2 with numbers 1 to 7. OtherAllergy reuses the strOther
            // label, as do OtherOral and Other, so three different HealthField keys can show the
            // same text.
            dtHealthField.AddHealthFieldRow(HealthField.Penicillin, Properties.Resources.strPenicillin, 1, true, 1270, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.LocalAnaesthesia, Properties.Resources.strLocalAnaesthesia, 2, true, 1280, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Pollen, Properties.Resources.strPollen, 3, false, 1290, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Food, Properties.Resources.strFood, 4, false, 1300, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Nickel, Properties.Resources.strNickel, 5, false, 1320, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Latex, Properties.Resources.strLatex, 6, false, 1330, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.OtherAllergy, Properties.Resources.strOther, 7, false, 1340, true, true, dtChanged, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // Oral rows go into group 3 with numbers 1 to 9. NothingToObserve, the last row, gets
            // 11 and fifth value 1530.
            dtHealthField.AddHealthFieldRow(HealthField.BleedingGums, Properties.Resources.strBleedingGums, 1, false, 1350, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.BadBreath, Properties.Resources.strBadBreath, 2, false, 1360, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.MouthWound, Properties.Resources.strMouthWound, 3, false, 1370, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.DryMouth, Properties.Resources.strDryMouth, 4, false, 1380, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.Bruxism, Properties.Resources.strBruxism, 5, false, 1390, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.TenderBitingMuscles, Properties.Resources.strTenderBitingMuscles, 6, false, 1400, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.ThumbSucker, Properties.Resources.strThumbSucker, 7, false, 1410, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.MouthBreather, Properties.Resources.strMouthBreather, 8, false, 1420, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.OtherOral, Properties.Resources.strOther, 9, false, 1430, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtHealthField.AddHealthFieldRow(HealthField.NothingToObserve, Properties.Resources.strNothingToObserve, 11, false, 1530, true, true, dtChanged, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);

            // Only the AlroVan build gets CaveFromFm. It is placed in group 2 with number 0, lower
            // than every other allergy row, and its fifth value 1005 falls between Heart's 1000
            // and HighBloodPressure's 1010.
            if (CurrentBuild == OpusBuild.AlroVan)
                dtHealthField.AddHealthFieldRow(HealthField.CaveFromFm, Properties.Resources.strCaveFromFm, 0, false, 1005, true, true, dtChanged, 2, (short)OpusAppVer.Opus71, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // The row count depends on the build: the PRIVILIX builds get five more rows than the
            // others, and AlroVan gets one extra row.
            return dtHealthField;
        }

        #endregion

        #region PermissionType

        /// <summary>
        /// Populates the PermissionType data table with predefined values.
        /// </summary>
        /// <returns>A PermissionType data table with predefined data.</returns>
        [OpusDB("PermissionType", 30, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSPermissionType.PermissionTypeDataTable PopulatePermissionType()
        {
            // Rows 1–8 use this 0 with Opus60. Row 9 passes its own pair, Opus71 and 2218,
            // directly instead.
            const short predefVerNo = 0;
            DSPermissionType.PermissionTypeDataTable dtPermissionType = new DSPermissionType.PermissionTypeDataTable();
            // Like SettingInt, the first two arguments repeat the row ID, and (short)32767 is
            // short.MaxValue on every row. Rows 2, 4, 5 and 8 share the third value 32 and differ
            // only in the fourth (2, 6, 8, 7). Rows 1, 3, 6, 7 and 9 share the fourth value 2.
            dtPermissionType.AddPermissionTypeRow(1, 1, 257, 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(2, 2, 32, 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(3, 3, 192, 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(4, 4, 32, 6, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(5, 5, 32, 8, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(6, 6, 15, 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(7, 7, 14, 2, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            dtPermissionType.AddPermissionTypeRow(8, 8, 32, 7, (short)OpusAppVer.Opus60, predefVerNo, (short) 32767, 0, 0);
            // This is the only row with a version after Opus60, and the only one with a nonzero
            // predefined version number.
            dtPermissionType.AddPermissionTypeRow(9, 9, 704, 2, (short)OpusAppVer.Opus71, 2218, (short) 32767, 0, 0);
            return dtPermissionType;
        }

        #endregion

        #region PermissionEntityGroup

        /// <summary>
        /// Populates the PermissionEntityGroup data table with predefined values.
        /// </summary>
        /// <returns>A PermissionEntityGroup data table with predefined data.</returns>
        [OpusDB("PermissionEntityGroup", 40, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSPermissionEntityGroup.PermissionEntityGroupDataTable PopulatePermissionEntityGroup()
        {
            // Used only by the first thirteen rows. The rows from Reports on carry their own
            // nonzero numbers.
            const short predefVerNo = 0;

            // Use culture for automatic translation.
            Properties.Resources.Culture = CultureInfo.GetCultureInfo(this.DB.DBCulture);

            // The culture is set just before this, and the labels in the rows below are read under
            // it. This changes the same static Resources culture that PopulateHealthField sets, so
            // whichever method runs last decides the culture for later lookups.
            DSPermissionEntityGroup.PermissionEntityGroupDataTable dtPermissionEntityGroup = new DSPermissionEntityGroup.PermissionEntityGroupDataTable();
            // The same EntityGroup value is passed as both the first and second argument on every
            // row. The fourth argument is an OpusModules value (None, AbsenceMessage, FlowBox or
            // FlowTask), and the fifth is the row's order number starting at 1.
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Patient, EntityGroup.Patient, Properties.Resources.ResText_Patient, OpusModules.None, 1, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.DentalRecord, EntityGroup.DentalRecord, Properties.Resources.ResText_DentalRecord, OpusModules.AbsenceMessage, 2, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.AppointmentBook, EntityGroup.AppointmentBook, Properties.Resources.ResText_AppointmentBook, OpusModules.FlowBox, 3, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Economy, EntityGroup.Economy, Properties.Resources.ResText_Economy, OpusModules.AbsenceMessage, 4, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Employee, EntityGroup.Employee, Properties.Resources.ResText_Employee, OpusModules.None, 5, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Business, EntityGroup.Business, Properties.Resources.ResText_Business, OpusModules.None, 6, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Enterprise, EntityGroup.Enterprise, Properties.Resources.ResText_Enterprise, OpusModules.None, 7, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Application, EntityGroup.Application, Properties.Resources.ResText_Application, OpusModules.None, 8, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.OpusModules, EntityGroup.OpusModules, Properties.Resources.ResText_OpusModules, OpusModules.None, 9, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.ThirdPartyModules, EntityGroup.ThirdPartyModules, Properties.Resources.ResText_ThirdPartyModules, OpusModules.None, 10, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Computer, EntityGroup.Computer, Properties.Resources.ResText_Computer, OpusModules.None, 11, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Room, EntityGroup.Room, Properties.Resources.ResText_Room, OpusModules.None, 12, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // From this row on, the label goes through GetLeftText before it is stored. The first
            // twelve rows store the resource text unchanged. The build argument ORs General with
            // itself, which equals OpusBuild.General alone.
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.ThirdPartyModulesAnnouncement, EntityGroup.ThirdPartyModulesAnnouncement, OPUS.General.Functions.GetLeftText(Properties.Resources.strThirdPartyModules_Announcement), OpusModules.FlowTask, 13, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General | OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.ArchiveListing, EntityGroup.ArchiveListing, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_ArchiveListing), OpusModules.FlowTask, 14, (short)OpusAppVer.Opus60, predefVerNo, OPUS.Main.OpusBuild.General, 0, 0);
            // From Reports on, each row brings its own version, Opus70 or Opus71, and a rising
            // number in place of predefVerNo (1860, 1918, 2018, 2080, 2158, 2476).
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.Reports, EntityGroup.Reports, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_Reports), OpusModules.None, 15, (short)OpusAppVer.Opus70, 1860, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.License, EntityGroup.License, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_License), OpusModules.None, 16, (short)OpusAppVer.Opus71, 1918, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.University, EntityGroup.University, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_University), OpusModules.None, 17, (short)OpusAppVer.Opus71, 2018, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.MessageCentral, EntityGroup.MessageCentral, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_MessageCentral), OpusModules.None, 17, (short)OpusAppVer.Opus71, 2080, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.AccessSystem, EntityGroup.AccessSystem, OPUS.General.Functions.GetLeftText(Properties.Resources.ResText_AccessSystem), OpusModules.None, 18, (short)OpusAppVer.Opus71, 2158, OPUS.Main.OpusBuild.General, 0, 0);
            dtPermissionEntityGroup.AddPermissionEntityGroupRow(EntityGroup.ThirdPartyModulesPRIVILIX, EntityGroup.ThirdPartyModulesPRIVILIX, OPUS.General.Functions.GetLeftText(Properties.Resources.strThirdPartyModules_PRIVILIX), OpusModules.None, 19, (short)OpusAppVer.Opus71, 2476, OPUS.Main.OpusBuild.General, 0, 0);

            // The table is returned with twenty rows, and their labels are fixed in the language
            // that was current when this method ran.
            return dtPermissionEntityGroup;
        }

        #endregion

        #endregion
    }

    #endregion
}

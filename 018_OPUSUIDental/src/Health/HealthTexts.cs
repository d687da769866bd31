// Read by frmHealth.HealthProp.cs. The texts of the
// standard health fields are 070's (OPUS.DataAccess.Properties.Resources, the names its database manager seeds the
// [HealthField] rows with, per code); a field the clinic added itself (IsStandard = 0) keeps its own FieldName.
using System.Collections.Generic;
using System.Data;
using OPUS.General;

namespace OPUS.UI.Dental.Health
{
    public static class HealthTexts
    {
        // The code of each standard field and the name of its text in 070's resources (070 DBManager's HealthField rows).
        private static readonly Dictionary<int, string> _standardTexts = new Dictionary<int, string>
        {
            { 1000, "strHeart" },
            { 1005, "strCaveFromFm" },
            { 1010, "strHighBloodPressure" },
            { 1020, "strDiabetes" },
            { 1030, "strEpilepsy" },
            { 1040, "strImmunologicDisease" },
            { 1050, "strHepatitis" },
            { 1060, "strFeverOfGout" },
            { 1070, "strEarsNoseThroat" },
            { 1080, "strMentalHealthProblems" },
            { 1090, "strHeadNeckRadiotherapy" },
            { 1100, "strNourishmentDiet" },
            { 1110, "strComplicAfterDentCare" },
            { 1120, "strSmokerSnuffUser" },
            { 1130, "strAsthma" },
            { 1140, "strHaemophilia" },
            { 1150, "strDystopia" },
            { 1160, "strHIVAIDS" },
            { 1170, "strLungDisease" },
            { 1180, "strCerebralHaemmorhage" },
            { 1190, "strParkinsonsDisease" },
            { 1200, "strCancer" },
            { 1210, "strRheumaticDisease" },
            { 1220, "strOther" },
            { 1230, "strVisionDisorder" },
            { 1240, "strHearingDisorder" },
            { 1250, "strSpeechDisorder" },
            { 1260, "strMobilityDisorder" },
            { 1270, "strPenicillin" },
            { 1280, "strLocalAnaesthesia" },
            { 1290, "strPollen" },
            { 1300, "strFood" },
            { 1320, "strNickel" },
            { 1330, "strLatex" },
            { 1340, "strOther" },
            { 1350, "strBleedingGums" },
            { 1360, "strBadBreath" },
            { 1370, "strMouthWound" },
            { 1380, "strDryMouth" },
            { 1390, "strBruxism" },
            { 1400, "strTenderBitingMuscles" },
            { 1410, "strThumbSucker" },
            { 1420, "strMouthBreather" },
            { 1430, "strOther" },
            { 1440, "strFacialTrauma" },
            { 1450, "strOrganTransplantationJointProsthesis" },
            { 1460, "strNeurologicalDisease" },
            { 1470, "strAutoimmuneDisease" },
            { 1480, "strStomachAndIntestinalDisease" },
            { 1490, "strKidneyDisease" },
            { 1530, "strNothingToObserve" },
        };

        /// <summary>The text of a standard health field by its code, in the program's language; "" for an unknown code.</summary>
        public static string GetTextForHealthCode(int code)
        {
            string name;
            if (!_standardTexts.TryGetValue(code, out name))
                return "";
            return OPUS.DataAccess.Properties.Resources.ResourceManager.GetString(name, OPUS.DataAccess.Properties.Resources.Culture) ?? "";
        }

        /// <summary>The text of a [HealthField] row: a standard field's text by its code, else the row's FieldName.</summary>
        public static string GetTextField(DataRow healthField)
        {
            string text = "";
            if (Functions.NotDBNullBool(healthField["IsStandard"]))
                text = GetTextForHealthCode(Functions.NotDBNullInt(healthField["Code"]));
            return text != "" ? text : Functions.NotDBNullString(healthField["FieldName"]);
        }

        public static string GetTextField(DataRowView healthField)
        {
            return GetTextField(healthField.Row);
        }
    }
}

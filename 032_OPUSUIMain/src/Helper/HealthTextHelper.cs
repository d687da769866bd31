/*
 * Resolves the display text for a health field row. Standard rows map their numeric Code to a
 * localized resource string through GetTextForHealthCode. Custom rows use their own field name,
 * with the English name preferred when the UI culture is English and that name is filled. A single
 * shared instance is handed out by Instance().
 */
using OPUS.DataAccess;
using OPUS.Global;
using System;
using System.Data;
using System.Threading;

namespace OPUS.UI.Main.Helper
{
    /// <summary>
    /// Helper klasse for å hente health tekst
    /// </summary>
    public class HealthTextHelper
    {
        private static HealthTextHelper _instance;
        /// <summary>
        /// The instance is created on the first call and returned on every later call.
        /// </summary>
        public static HealthTextHelper Instance()
        {
            if (_instance == null)
            {
                _instance = new HealthTextHelper();
            }

            return _instance;
        }

        /// <summary>
        /// Hent text for helsefelt
        /// </summary>
        public string GetTextField(DataRowView row)
        {
            // Delegates to the DataRow overload, so both overloads resolve text the same way.
            return GetTextField(row.Row);
        }

        /// <summary>
        /// Hent text for helsefelt
        /// </summary>
        public string GetTextField(DataRow row)
        {
            // Direct casts require Code to hold an int and IsStandard a bool; a DBNull or
            // differently typed value throws InvalidCastException.
            int healthCode = (int)row["Code"];
            bool isStandard = (bool)row["IsStandard"];
            string field = OPUS.General.Functions.NotDBNullString(row["FieldName"]);
            string fieldEnglish = OPUS.General.Functions.NotDBNullString(row["FieldNameEnglish"]);

            // For standard rows the field name columns are read but not used; the text depends on
            // Code alone.
            if (isStandard)
            {
                return GetTextForHealthCode(healthCode);
            }
            else if (Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName.Equals("en") && !string.IsNullOrWhiteSpace(fieldEnglish))
            {
                return fieldEnglish;
            }
            else
            {
                return field;
            }
        }

        /// <summary>
        /// Codes not listed, such as 1310 or 1500 to 1520, return "", as do any other unknown
        /// values, so callers get an empty string rather than an exception.
        /// </summary>
        public string GetTextForHealthCode(int healthCode)
        {
            switch (healthCode)
            {
                // Most codes are spaced ten apart and each maps to one resource string from the
                // data-access resources, so the text follows the current UI culture.
                case 1000: return OPUS.DataAccess.Properties.Resources.strHeart;
                case 1010: return OPUS.DataAccess.Properties.Resources.strHighBloodPressure;
                case 1020: return OPUS.DataAccess.Properties.Resources.strDiabetes;
                case 1030: return OPUS.DataAccess.Properties.Resources.strEpilepsy;
                case 1040: return OPUS.DataAccess.Properties.Resources.strImmunologicDisease;
                case 1050: return OPUS.DataAccess.Properties.Resources.strHepatitis;
                case 1060: return OPUS.DataAccess.Properties.Resources.strFeverOfGout;
                case 1070: return OPUS.DataAccess.Properties.Resources.strEarsNoseThroat;
                case 1080: return OPUS.DataAccess.Properties.Resources.strMentalHealthProblems;
                case 1090: return OPUS.DataAccess.Properties.Resources.strHeadNeckRadiotherapy;
                case 1100: return OPUS.DataAccess.Properties.Resources.strNourishmentDiet;
                case 1110: return OPUS.DataAccess.Properties.Resources.strComplicAfterDentCare;
                case 1120: return OPUS.DataAccess.Properties.Resources.strSmokerSnuffUser;
                case 1130: return OPUS.DataAccess.Properties.Resources.strAsthma;
                case 1140: return OPUS.DataAccess.Properties.Resources.strHaemophilia;
                case 1150: return OPUS.DataAccess.Properties.Resources.strDystopia;
                case 1160: return OPUS.DataAccess.Properties.Resources.strHIVAIDS;
                case 1170: return OPUS.DataAccess.Properties.Resources.strLungDisease;
                case 1180: return OPUS.DataAccess.Properties.Resources.strCerebralHaemmorhage;
                case 1190: return OPUS.DataAccess.Properties.Resources.strParkinsonsDisease;
                case 1200: return OPUS.DataAccess.Properties.Resources.strCancer;
                case 1210: return OPUS.DataAccess.Properties.Resources.strRheumaticDisease;
                // 1220, 1340 and 1430 all map to the same strOther resource, so the code alone
                // cannot be recovered from that text.
                case 1220: return OPUS.DataAccess.Properties.Resources.strOther;
                case 1230: return OPUS.DataAccess.Properties.Resources.strVisionDisorder;
                case 1240: return OPUS.DataAccess.Properties.Resources.strHearingDisorder;
                case 1250: return OPUS.DataAccess.Properties.Resources.strSpeechDisorder;
                case 1260: return OPUS.DataAccess.Properties.Resources.strMobilityDisorder;
                case 1270: return OPUS.DataAccess.Properties.Resources.strPenicillin;
                case 1280: return OPUS.DataAccess.Properties.Resources.strLocalAnaesthesia;
                case 1290: return OPUS.DataAccess.Properties.Resources.strPollen;
                case 1300: return OPUS.DataAccess.Properties.Resources.strFood;
                case 1320: return OPUS.DataAccess.Properties.Resources.strNickel;
                case 1330: return OPUS.DataAccess.Properties.Resources.strLatex;
                case 1340: return OPUS.DataAccess.Properties.Resources.strOther;
                case 1350: return OPUS.DataAccess.Properties.Resources.strBleedingGums;
                case 1360: return OPUS.DataAccess.Properties.Resources.strBadBreath;
                case 1370: return OPUS.DataAccess.Properties.Resources.strMouthWound;
                case 1380: return OPUS.DataAccess.Properties.Resources.strDryMouth;
                case 1390: return OPUS.DataAccess.Properties.Resources.strBruxism;
                case 1400: return OPUS.DataAccess.Properties.Resources.strTenderBitingMuscles;
                case 1410: return OPUS.DataAccess.Properties.Resources.strThumbSucker;
                case 1420: return OPUS.DataAccess.Properties.Resources.strMouthBreather;
                // Third and last use of strOther in this switch.
                case 1430: return OPUS.DataAccess.Properties.Resources.strOther;
                case 1440: return OPUS.DataAccess.Properties.Resources.strFacialTrauma;
                case 1450: return OPUS.DataAccess.Properties.Resources.strOrganTransplantationJointProsthesis;
                case 1460: return OPUS.DataAccess.Properties.Resources.strNeurologicalDisease;
                case 1470: return OPUS.DataAccess.Properties.Resources.strAutoimmuneDisease;
                case 1480: return OPUS.DataAccess.Properties.Resources.strStomachAndIntestinalDisease;
                case 1490: return OPUS.DataAccess.Properties.Resources.strKidneyDisease;
                case 1530: return OPUS.DataAccess.Properties.Resources.strNothingToObserve;
                // 1005 is the only code whose text is formatted at run time: the resource's
                // placeholder gets "FM" when UseFM is set and "SFM" otherwise.
                case 1005:
                    string fmName = "SFM";
                    if (OPUS.BusinessLogic.Const.General.UseFM)
                    {
                        fmName = "FM";
                    }
                    return string.Format(OPUS.DataAccess.Properties.Resources.strCaveFromFm, fmName);
                // Unknown codes yield an empty string.
                default: return "";
            }
        }
    }
}

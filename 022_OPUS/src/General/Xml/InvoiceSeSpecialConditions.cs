/*
 * Turns a special-condition code into a descriptive Swedish label, unlike the short category codes
 * that CalrenixSeSpecialConditions produces for the invoice XML. The code is parsed into the
 * SeSpecialCondition enum, and each listed member is matched to fixed text. A code that does not
 * parse, or any member without a case, gives an empty string.
 */
using System.Xml;
using System.Xml.Serialization;
using System.Xml.Schema;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using log4net;

namespace OPUS.General.Xml
{
    /// <summary>
    /// Lists more members than CalrenixSeSpecialConditions does, including S15 to S20, S051, S081,
    /// S90, ATV, Uppsökande and Riskfond. A code can therefore have a label here and still give an
    /// empty patient category in the invoice XML.
    /// </summary>
    public static class InvoiceSeSpecialConditions
    {
        public static string ParseSpecialCondition(string code)
        {
            var spc = EnumHelper.Parse<SeSpecialCondition>(code);

            // When Parse gives no value, the method returns an empty string before reaching the
            // switch.
            if (!spc.HasValue)
                return string.Empty;

            switch (spc.Value)
            {
                // The S members return their code, a comma and a short description in one string,
                // so S03 gives "S03, epilepsi".
                case SeSpecialCondition.S01:
                    return "S01, missbildning";
                case SeSpecialCondition.S02:
                    return "S02, defekt av sjd";
                case SeSpecialCondition.S03:
                    return "S03, epilepsi";
                case SeSpecialCondition.S04:
                    return "S04, infektionsfrihet";
                case SeSpecialCondition.S05:
                    return "S05, munslemhinneförändr";
                case SeSpecialCondition.S06:
                    return "S06, grundsjukdom";
                case SeSpecialCondition.S07:
                    return "S07, strålbehandling";
                case SeSpecialCondition.S08:
                    return "S08, orofac. smärta";
                case SeSpecialCondition.S09:
                    return "S09, sömnapné";
                case SeSpecialCondition.S10:
                    return "S10, extrem tandvårdsrädsla";
                case SeSpecialCondition.S11:
                    return "S11, avvikande reaktion";
                case SeSpecialCondition.S12:
                    return "S12, fyllningsbyte";
                case SeSpecialCondition.S13:
                    return "S13, Sjögren";
                case SeSpecialCondition.S14:
                    return "S14, muntorr strålning";
                case SeSpecialCondition.S15:
                    return "S15, Hjälpmedel mm";
                case SeSpecialCondition.S16:
                    return "S16, Ätstörningar";
                case SeSpecialCondition.S17:
                    return "S17, Extremt muntorr";
                case SeSpecialCondition.S18:
                    return "S18, Mag - och tarmsjukdomar";
                case SeSpecialCondition.S19:
                    return "S19, Parodontit yngre";
                case SeSpecialCondition.S20:
                    return "S20, Systemsjukdom ";
                // S051 and S081 are members in their own right, separate from S05 and S08, and
                // each has its own label.
                case SeSpecialCondition.S051:
                    return "S051, Särskild slemhinneproblematik";
                case SeSpecialCondition.S081:
                    return "S081, bettfyspatient";
                case SeSpecialCondition.S90:
                    return "S90, Speciallisttandvård 20 år";
                case SeSpecialCondition.ATV:
                    return "ATV, Allmän tandvård 20 år";
                case SeSpecialCondition.Uppsökande:
                    return "Uppsökande";
                case SeSpecialCondition.Riskfond:
                    return "T Riskfond";
                // The FK members return only a description, without the code prefix that the S and
                // N members carry.
                case SeSpecialCondition.FK5100:
                    return "Svår psykisk funktionsnedsättning";
                case SeSpecialCondition.FK5300:
                    return "Parkinsons sjukdom";
                case SeSpecialCondition.FK5500:
                    return "Multipel skleros (MS)";
                case SeSpecialCondition.FK5700:
                    return "Cerebral pares (CP)";
                case SeSpecialCondition.FK5900:
                    return "Reumatoid artrit (RA)";
                case SeSpecialCondition.FK6100:
                    return "Systemisk lupus erythematosus (SLE)";
                case SeSpecialCondition.FK6300:
                    return "Sklerodermi";
                case SeSpecialCondition.FK6500:
                    return "Amyotrofisk lateralskleros (ALS)";
                case SeSpecialCondition.FK6700:
                    return "Orofacial funktionsnedsättning";
                case SeSpecialCondition.FK6900:
                    return "Kvarstående symtom efter stroke";
                case SeSpecialCondition.FK7100:
                    return "En sällsynt diagnos";
                // The N members repeat their code before the description, and N4_2 keeps its
                // underscore in the returned text.
                case SeSpecialCondition.N1:
                    return "N1, särskilt boende";
                case SeSpecialCondition.N2:
                    return "N2, hemsjukvård";
                case SeSpecialCondition.N3:
                    return "N3, LSS";
                case SeSpecialCondition.N4:
                    return "N4, eget boende";
                case SeSpecialCondition.N4_2:
                    return "N4_2, Psykisk störning som innebär omfattande funktionsnedsättning";

                // This is reached only for a member that parsed successfully but has no case
                // above.
                default:
                    return string.Empty;
            }
        }
    }
}

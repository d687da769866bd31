/*
 * Turns SeSpecialCondition values into fixed Swedish display texts and builds the combo-box item
 * list that offers them for selection. The enum overload of GetSpecialConditionText holds the only
 * text table. The string overload parses a name into the enum and then uses that table.
 * CreateCboItemOpus pairs each value's integer with the same text, and GetSpecialConditionList
 * uses it to build the list in a fixed order. Unknown input gives an empty string rather than an
 * exception, so callers can show the result directly.
 */
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.UI.General
{
    /// <summary>
    /// Stateless static helpers with no shared fields, so calls need no set-up and may come in any
    /// order.
    /// </summary>
    public static class SeSpecialConditionTexts
    {

        /// <summary>
        /// Returns the display text for one condition; Ingen maps to its own text, while a value
        /// without a case here gets an empty string.
        /// </summary>
        public static string GetSpecialConditionText(SeSpecialCondition pCondition)
        {
            switch (pCondition)
            {
                case SeSpecialCondition.Ingen:
                    return "Ingen";
                case SeSpecialCondition.N1:
                    return "8100, N1. Särskilt boende mm.";
               case SeSpecialCondition.N2: 
                     return "8300, N2. Omfattande hemsjukvård";
                case SeSpecialCondition.N3: 
                    return "8500, N3. Omfattas av LSS";
                case SeSpecialCondition.N4: 
                    return "8700, N4. Egen bostad, omfattande omsorg";
                case SeSpecialCondition.N4_2: 
                    return "8900. N4:2 Psykisk störning som innebär omfattande funktionsnedsättning";
                case SeSpecialCondition.F1: 
                    return "F1 Svår psykisk funktionsnedsättning";
               case SeSpecialCondition.F2: 
                     return "F2 Parkinsons sjukdom";
               case SeSpecialCondition.F3: 
                     return "F3 Multipel skleros, MS";
               case SeSpecialCondition.F4: 
                     return "F4 Cerebral pares";
               case SeSpecialCondition.F5: 
                     return "F5 Reumatoid artrit, RA";
               case SeSpecialCondition.F6: 
                     return "F6 Systemisk lupus erythematosus, SLE";
               case SeSpecialCondition.F7: 
                     return "F7 Sklerodermi";
               case SeSpecialCondition.F8: 
                     return "F8 Amyotrofisk lateralskleros, ALS";
               case SeSpecialCondition.F9: 
                     return "F9 Orofacial funktionsnedsättning";
               case SeSpecialCondition.F10: 
                     return "F10 Symtom som kvarstår sex månader efter hjärninfarkt eller hjärnblödning (stroke)";
               case SeSpecialCondition.F11: 
                     return "F11 Sällsynt diagnos";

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
                    return "S15, Bettrehabilitering efter frätskador";
              case SeSpecialCondition.S16: 
                    return "S16, Ätstörningar";
              case SeSpecialCondition.S17: 
                    return "S17, Extremt muntorr";
              case SeSpecialCondition.S18: 
                    return "S18, Mag - och tarmsjukdomar";
              case SeSpecialCondition.S19: 
                    return "S19, Parodontit yngre";
              case SeSpecialCondition.S20: 
                    return "S20, Systemsjukdom";
              case SeSpecialCondition.S90: 
                    return "S90, Speciallisttandvård 20 år";
              case SeSpecialCondition.S051:
                  return "S051, Särskild slemhinneproblematik";
              case SeSpecialCondition.S081:
                    return "S081, bettfyspatient";
              case SeSpecialCondition.T:  
                   return "T Riskfond";
             case SeSpecialCondition.ATV: 
                   return "ATV, Allmän tandvård 20 år";
             case SeSpecialCondition.Uppsökande: 
                   return "Uppsökande";

   // Covers any enum value not listed above, including integers cast to SeSpecialCondition that
   // match no named member, so callers never get null.
   default: 
       return "";

            }
        }


        /// <summary>
        /// Accepts a stored or serialized form of the enum and reuses the enum overload's table for
        /// its text.
        /// </summary>
        public static string GetSpecialConditionText(string id)
        {
            SeSpecialCondition sc;

            // Enum.TryParse is case-sensitive by default, so "n1" fails and yields "". A null id
            // also fails. A numeric string such as "999" parses even if no member has that value,
            // and then the switch default returns "".
            if (System.Enum.TryParse(id, out sc) == false)
            {
                return "";
            }
            return SeSpecialConditionTexts.GetSpecialConditionText(sc);

        }


        /// <summary>
        /// The item's value is the enum's underlying integer, so a selected item can be cast back
        /// to SeSpecialCondition; its text is the same one GetSpecialConditionText shows.
        /// </summary>
        public static CboItemOpus CreateCboItemOpus(OPUS.BusinessLogic.Enums.SeSpecialCondition pSeSpecialCondition)
        {
            return new CboItemOpus((int)pSeSpecialCondition, SeSpecialConditionTexts.GetSpecialConditionText(pSeSpecialCondition));
        }

        /// <summary>
        /// Builds a new list on every call, in display order, so callers may change it without
        /// affecting later calls.
        /// </summary>
        public static List<CboItemOpus> GetSpecialConditionList()
        {
            List<CboItemOpus> liRetVal = new List<CboItemOpus>();
            // A blank first entry with value 0 and empty text lets the combo box show no choice.
            liRetVal.Add(new CboItemOpus(0, ""));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.N1));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.N2));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.N3));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.N4));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.N4_2));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F1));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F2));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F3));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F4));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F5));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F6));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F7));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F8));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F9));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F10));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.F11));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S01));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S02));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S03));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S04));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S05));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S06));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S07));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S08));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S09));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S10));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S11));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S12));
            // The list moves from S12 straight to S15. S13, S14, S16–S20, S90, S051 and S081 are
            // never added, and neither is Ingen. GetSpecialConditionText can still show a text for
            // these values when they come from elsewhere.
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.S15));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.T));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.ATV));
            liRetVal.Add(CreateCboItemOpus(SeSpecialCondition.Uppsökande));

            // Holds 33 items: the blank entry plus 32 conditions.
            return liRetVal;
        }
    }
}

/*
 * Maps a special-condition code string to the short code written to the export. It returns an
 * empty string when the code does not parse or has no mapping.
 */
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.General.Xml
{
  public static class SymfoniSeSpecialConditions
  {
    public static string ParseSpecialCondition(string code) {
      // A null result from EnumHelper.Parse is treated as an unknown code.
      var specialCondition = EnumHelper.Parse<SeSpecialCondition>(code);
      if (specialCondition != null) {
        switch (specialCondition) {
          // S01 to S15 map to S followed by the number without its leading zero; for example, S05
          // gives "S5" and S10 gives "S10".
          case SeSpecialCondition.S01:
            return "S1";
          case SeSpecialCondition.S02:
            return "S2";
          case SeSpecialCondition.S03:
            return "S3";
          case SeSpecialCondition.S04:
            return "S4";
          case SeSpecialCondition.S05:
            return "S5";
          case SeSpecialCondition.S06:
            return "S6";
          case SeSpecialCondition.S07:
            return "S7";
          case SeSpecialCondition.S08:
            return "S8";
          case SeSpecialCondition.S09:
            return "S9";
          case SeSpecialCondition.S10:
            return "S10";
          case SeSpecialCondition.S11:
            return "S11";
          case SeSpecialCondition.S12:
            return "S12";
          case SeSpecialCondition.S13:
            return "S13";
          case SeSpecialCondition.S14:
            return "S14";
          case SeSpecialCondition.S15:
            return "S15";
          // All N variants, including N4_2, collapse to "N".
          case SeSpecialCondition.N1:
            return "N";
          case SeSpecialCondition.N2:
            return "N";
          case SeSpecialCondition.N3:
            return "N";
          case SeSpecialCondition.N4:
            return "N";
          case SeSpecialCondition.N4_2:
            return "N";
          // Every FK member listed, FK5100 through FK7100, maps to "F".
          case SeSpecialCondition.FK5100:
            return "F";
          case SeSpecialCondition.FK5300:
            return "F";
          case SeSpecialCondition.FK5500:
            return "F";
          case SeSpecialCondition.FK5700:
            return "F";
          case SeSpecialCondition.FK5900:
            return "F";
          case SeSpecialCondition.FK6100:
            return "F";
          case SeSpecialCondition.FK6300:
            return "F";
          case SeSpecialCondition.FK6500:
            return "F";
          case SeSpecialCondition.FK6700:
            return "F";
          case SeSpecialCondition.FK6900:
            return "F";
          case SeSpecialCondition.FK7100:
            return "F";
        }
      }
      // Reached for a null parse result and for any enum member without a case above.
      return "";
    }
  }
}

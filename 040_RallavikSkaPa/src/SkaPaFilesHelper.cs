using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;

namespace Rallavik.SkaPa
{
    /// <summary>
    /// Shared value conversions for the SkaPa file rows: IDs, dates, ages, body parts and surfaces,
    /// and the expansion of a periodontal examination into observation rows.
    /// </summary>
    public class SkaPaFilesHelper
    {
        /// <summary>
        /// Keeps letters and digits only, so "19800101-1234" becomes "198001011234".
        /// </summary>
        public string CreateAlphaNumericalString(string text)
        {
            return new string((text ?? "").Where(char.IsLetterOrDigit).ToArray());
        }

        public string FormatStringToDateStringyyyyMMddHHmmss(string date)
        {
            DateTime dateTime;
            return DateTime.TryParse(date, out dateTime) ? dateTime.ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture) : "";
        }

        /// <summary>
        /// The tooth code where there is one, else the registry jaw code; a supernumerary tooth
        /// gets its quadrant letter before its position.
        /// </summary>
        public string GetBodyPartCode(string toothCode, string opusJawCode, string opusSupernumeraryQuadrant, string supernumeraryPosition)
        {
            if (!string.IsNullOrWhiteSpace(opusSupernumeraryQuadrant))
            {
                return opusSupernumeraryQuadrant.Trim().GetSkaPaValueFromOpusValue<SkaPaSupernumeraryPositionCode>() + supernumeraryPosition.Trim();
            }
            if (!string.IsNullOrWhiteSpace(toothCode))
            {
                return toothCode.Trim();
            }
            return (opusJawCode ?? "").Trim().GetSkaPaValueFromOpusValue<SkaPaJawCodeType>();
        }

        /// <summary>
        /// A periodontal site code (DB, B, MB ...) gives its registry site number; otherwise the Opus
        /// surface bit mask gives the registry letters of its surfaces, each once, in M, O, D, B, L order.
        /// </summary>
        public string GetSkaPaBodypartSurfaceCode(string opusBodypartSurfaceCode, string opusPeriodontalSurfaceCode)
        {
            if (!string.IsNullOrWhiteSpace(opusPeriodontalSurfaceCode))
            {
                return opusPeriodontalSurfaceCode.GetSkaPaValueFromOpusValue<OpusBodypartSurfaceCodePeriodontalType>();
            }
            int mask;
            if (!int.TryParse(opusBodypartSurfaceCode, out mask))
            {
                return "";
            }
            var letters = Enum.GetValues(typeof(OpusBodypartSurfaceCodeType)).Cast<OpusBodypartSurfaceCodeType>()
                .Where(surface => (mask & (int)surface) != 0)
                .Select(surface => surface.GetAttribute<SkaPaOpusValueAttribute>().SkaPaValue)
                .ToList();
            return string.Concat(Enum.GetNames(typeof(SkaPaBodypartSurfaceCodeType)).Where(letters.Contains));
        }

        /// <summary>
        /// Age in days on the contact date.
        /// </summary>
        public string GetPatientAgeCode(string date, string birthDate)
        {
            DateTime contactDate, born;
            if (!DateTime.TryParse(date, out contactDate) || !DateTime.TryParse(birthDate, out born))
            {
                return "";
            }
            return ((int)(contactDate.Date - born.Date).TotalDays).ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Age in whole years on the contact date.
        /// </summary>
        public string GetPatientYearAgeCode(string date, string birthDate)
        {
            DateTime contactDate, born;
            if (!DateTime.TryParse(date, out contactDate) || !DateTime.TryParse(birthDate, out born))
            {
                return "";
            }
            var years = contactDate.Year - born.Year;
            if (contactDate.Date < born.Date.AddYears(years))
            {
                years--;
            }
            return years.ToString(CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Reads the examination the journal row refers to (RefTBID) and gives one observation row
        /// per recorded finding: pocket depth, bleeding, plaque, gingival retraction and suppuration
        /// per site, furcation per furcation slot and mobility per tooth. The examination strings
        /// hold one character per site, eight sites per tooth.
        /// </summary>
        public List<SkaPaFileRowPatientobservationer1> GetPeriodontalRowsForPatientobservationer1(DataRow row, SkaPaDataAccess dataAccess)
        {
            var rows = new List<SkaPaFileRowPatientobservationer1>();
            var examination = dataAccess.GetPeriodontalData(int.Parse(row["RefTBID"].ToString()));
            if (examination == null || examination.Rows.Count == 0)
            {
                return rows;
            }
            var exam = examination.Rows[0];
            var pocket = exam["Pocket"].ToString();
            for (var index = 0; index < 256; index++)
            {
                var site = new Periodontal(index)
                {
                    Pocket = CharAt(pocket, index),
                    Bleeding = CharAt(exam["Bleeding"].ToString(), index),
                    Plaque = CharAt(exam["Plaque"].ToString(), index),
                    GingivalRetraction = CharAt(exam["Ret"].ToString(), index),
                    Suppuration = CharAt(exam["Suppuration"].ToString(), index)
                };
                site.Mobility = CharAt(exam["MOB"].ToString(), site.MobilityIndex);
                site.Furkation = site.FurkationIndex < 0 ? "" : CharAt(exam["INV"].ToString(), site.FurkationIndex);

                var findings = new List<string>();
                if (site.Pocket != "") findings.Add("P" + site.Pocket);
                if (site.Bleeding != "") findings.Add("BLEEDING");
                if (site.Plaque != "") findings.Add("PLAQUE");
                if (site.GingivalRetraction != "") findings.Add("GINGIVAL_RETRACTION");
                if (site.Furkation != "") findings.Add("F" + site.Furkation);
                if (site.Suppuration != "") findings.Add("SUPPURATION");
                if (site.Mobility != "") findings.Add("M" + site.Mobility);

                foreach (var codeX in findings)
                {
                    rows.Add(new SkaPaFileRowPatientobservationer1(row["Initials"].ToString(), row["PatientActorID"].ToString(),
                        row["EmployeeLicenseID"].ToString(), row["Dato"].ToString(), row["PatientSSN"].ToString(),
                        row["Sex"].ToString(), row["PatientBirthDate"].ToString(),
                        CreateAlphaNumericalString(row["ClinicNo"].ToString() + row["OrgNo"].ToString()),
                        site.ToothCode, "", "", row["Kode"].ToString(), codeX, row["EmployeeSSN"].ToString(), row["JournalID"].ToString(),
                        codeX.StartsWith("M") ? "" : site.OpusSurfaceCode));
                }
            }
            return rows;
        }

        /// <summary>
        /// The site's character, or "" where the string is shorter or holds a blank.
        /// </summary>
        private static string CharAt(string values, int index)
        {
            if (index < 0 || index >= values.Length) return "";
            return values.Substring(index, 1).Trim();
        }
    }
}

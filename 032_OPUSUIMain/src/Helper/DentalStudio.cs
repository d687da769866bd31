/*
 * Launches an external program for the current patient with eight quoted command-line arguments
 * built from the patient's name, sex, id and birth date, and reports success as a bool rather than
 * throwing.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using System.Windows.Forms;
using OPUS.UI.Components;

namespace OPUS.UI.Main.Helper
{
    public class DentalStudio
    {
        public bool StartDentalStudio(string firstName, string lastName, byte sex, int patientId, DateTime birthDate, string program)
        {
            try
            {
                // Argument order is fixed and the literal values are passed as they stand. The
                // birth date uses the invariant culture so the separator stays '/', e.g. 5 March
                // 1980 becomes 05/03/1980.
                List<string> arguments = new List<string>
                                         {
                                             Argument("User"),
                                             Argument("11111111"),
                                             Argument(lastName),
                                             Argument(firstName),
                                             Argument(GetSex(sex)),
                                             Argument(patientId.ToString()),
                                             Argument("O"),
                                             Argument(birthDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture))
                                         };
                string arg = string.Join(" ", arguments);
                Process.Start(program, arg);
                return true;
            }
            catch
            {
                // Any failure, such as a program that cannot be started, ends here as false with
                // no details kept.
                return false;
            }
        }

        private string Argument(string parameter)
        {
            // Null becomes an empty quoted string and embedded quotes are removed, so each value
            // stays a single argument: Ann "Lee" gives "Ann Lee".
            return "\"" + (parameter ?? string.Empty).Replace("\"", string.Empty) + "\"";
        }

        private string GetSex(byte sex)
        {
            if (sex == 1)
            {
                return "M";
            }
            if (sex == 2)
            {
                return "F";
            }
            // Any code other than 1 or 2 maps to O.
            return "O";
        }
    }
}

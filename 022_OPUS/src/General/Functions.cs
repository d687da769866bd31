/*
 * Static helpers that turn database values (DBNull) into typed values and SQL literal text, map
 * between build, country and culture settings, find the local or remote client computer name and
 * its IPv4 addresses, check Swedish and Norwegian personal identity numbers and derive a birth
 * date and sex from them, and handle small string, e-mail and age tasks. Most members stand alone;
 * the chains are build to country to culture code to CultureInfo, the computer-name helpers that
 * look at UseLocalComputerName first, and the Norwegian check, which hands digit checks to
 * ChecksumValidation. UseLocalComputerName is the only shared state.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.OleDb;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml.Schema;
using System.Security.Cryptography;
using OPUS.Main;

namespace OPUS.General
{
	public static class Functions
	{
		
		#region public conversion functions
		/// <summary>
		/// When true, GetComputerName and GetFullComputerName return Environment.MachineName at
		/// once and skip the client-name and DNS lookups.
		/// </summary>
		public static bool UseLocalComputerName { get; set; }

		public const string CustomerBrilato = "72616DA8-30A2-4313-8F55-11DBE602E50B";

		public static int Asc(char ch)
		{
			// Returns the UTF-16 code unit value, e.g. 'A' gives 65.
			int i = ch;
			return i;
		}

		public static char Chr(int i)
		{
			// Convert.ToChar throws OverflowException for values outside 0 to 65535.
			char ch = Convert.ToChar(i);
			return ch;
		}

		public static bool IsDateEqual(DateTime date1, DateTime date2)
		{
			// Only the calendar day is compared, so time of day and DateTimeKind are ignored:
			// 23:59 and 00:01 on the same day give true.
			if (date1.Year == date2.Year && date1.Month == date2.Month && date1.Day == date2.Day)
				return true;
			else
				return false;
		}

		public static string NotDBNullString(object o)
		{
			// DBNull becomes ""; a null reference, unlike DBNull, throws at GetType, as in every
			// NotDBNull helper.
			if (o.GetType() == typeof(DBNull))
				return "";
			else
				return o.ToString();
		}

		public static int NotDBNullInt(object o)
		{
			if (o.GetType() == typeof(DBNull))
				return 0;
			// Empty text also yields 0; other text is parsed with the current culture and throws
			// FormatException if it is not an integer.
			if (o.ToString().Length == 0)
				return 0;
			else
				return Int32.Parse(o.ToString());
		}

		public static byte NotDBNullByte(object o)
		{
			if (o.GetType() == typeof(DBNull))
				return 0;
			if (o.ToString().Length == 0)
				return 0;
			else
				return Byte.Parse(o.ToString());
		}

		public static short NotDBNullShort(object o)
		{
			if (o.GetType() == typeof(DBNull))
				return 0;
			else
				return Int16.Parse(o.ToString());
		}

		public static decimal NotDBNullDecimal(object o)
		{
			// decimal.Parse uses the current culture, so the value's ToString and the parse agree
			// on the decimal separator.
			if (o.GetType() == typeof(DBNull))
				return decimal.Zero;
			else
				return decimal.Parse(o.ToString());
		}

		public static double NotDBNullDouble(object o)
		{
			if (o.GetType() == typeof(DBNull))
				return 0;
			else
				return Double.Parse(o.ToString());
		}

		public static bool NotDBNullBool(object o)
		{
			if (o.GetType() == typeof(DBNull))
				return false;
			else
				return bool.Parse(o.ToString());
		}

		public static string NotDBNullBoolToSQL(object o)
		{
			// bool.Parse accepts "True" or "False" in any case, which is what a boxed bool prints,
			// and the result is a 1 or 0 literal for a bit column.
			if (o.GetType() == typeof(DBNull))
				return "0";
			if (bool.Parse(o.ToString()))
				return "1";
			else
				return "0";
		}

		public static string NotDBNullToSQL(object o)
		{
			// DBNull becomes the unquoted SQL keyword; any other value is returned as its ToString
			// with no quotes or escaping added, unlike GetSQLString.
			if (o.GetType() == typeof(DBNull))
				return "null";
			return o.ToString();
		}

		public static string GetSQLDate(object o)
		{
			// Anything that is not a DateTime, null included, gives the unquoted null; a date is
			// written month first, e.g. day 5 of month 3 gives '03-05- followed by the four-digit
			// year and a closing quote.
			if (o is DBNull)
				return "null";
			if (o is DateTime)
			{
				DateTime date = (DateTime)o;
				return "'" + date.ToString("MM-dd-yyyy") + "'";
			}
			return "null";
		}

		public static string GetSQLDateTime(object o)
		{
			// Same as GetSQLDate but adds a 24-hour time, so 14:05:09 appears as 14:05:09 after
			// the date.
			if (o is DBNull)
				return "null";
			if (o is DateTime)
			{
				DateTime date = (DateTime)o;
				return "'" + date.ToString("MM-dd-yyyy HH:mm:ss") + "'";
			}
			return "null";
		}

		public static string GetSQLString(string strText, string strReplace)
		{
			string strSQL = strText;
			// Each apostrophe becomes strReplace before the text is wrapped in single quotes, e.g.
			// O'Hara with an empty strReplace gives 'OHara'.
			strSQL = strSQL.Replace("'", strReplace);
			strSQL = strSQL.Replace("|", Convert.ToChar(124).ToString());

			strSQL = "'" + strSQL + "'";

			return strSQL;
		}

		public static string GetSQLString(string strText)
		{
			string strSQL = strText;
			// Apostrophes are doubled, so O'Hara becomes 'O''Hara', the standard SQL escape inside
			// a quoted literal.
			strSQL = strSQL.Replace("'", "''");
			strSQL = strSQL.Replace("|", Convert.ToChar(124).ToString());

			strSQL = "'" + strSQL + "'";

			return strSQL;
		}

		public static string GetSQLString(object objText)
		{
			// DBNull gives the unquoted null keyword; other objects are quoted and escaped through
			// their ToString.
			if (objText.GetType() == typeof(DBNull))
				return "null";
			else
				return GetSQLString(objText.ToString());
		}

		public static bool IsInteger(string value)
		{
			// Accepts an optional leading minus then one or more digits; a plus sign, spaces or
			// separators fail, e.g. "-42" true, "+42" false.
			return System.Text.RegularExpressions.Regex.IsMatch(value, "^([-]?[0-9]+)$");
		}

		public static bool IsNumber(string value)
		{
			if (IsInteger(value))
				return true;

			// Also accepts one comma between two digit runs: "-12,5" true, "12.5", "1,2,3" and
			// ",5" false.
			return System.Text.RegularExpressions.Regex.IsMatch(value, "^([-]?[0-9]{1,}[,]?[0-9]{1,})$");
		}

		// Changes a string so that first letter is capitalized and the rest of the text is lower case
		public static string Capitalize(string normal)
		{
			// Upper-cases the first character and lower-cases the rest, e.g. "hELLO wORLD" gives
			// "Hello world"; null stays null and "" stays "".
			string capital = "";
			if (normal != null)
			{
				if (normal.Length > 0)
				{
					if (normal.Length > 1)
					{
						capital = normal.Substring(0, 1).ToUpper();
						capital += normal.Substring(1, normal.Length - 1).ToLower();
					}
					else
						capital = normal.ToUpper();
				}
				else
					capital = "";
			}
			else
				capital = null;
			return capital;
		}

		// Get Text to the left of the next separator
		public static string GetLeftText(string allText)
		{
			return GetLeftText(allText, "|");
		}

		public static string GetLeftText(string allText, string separator)
		{
			// Cuts at the first separator only, e.g. "a|b|c" gives "a"; with no separator the
			// whole text returns, and null gives "".
			string left = "";
			if (allText != null)
			{
				int sepPos = allText.IndexOf(separator);
				if (sepPos != -1)
					left = allText.Substring(0, sepPos);
				else
					left = allText;
			}
			return left;
		}

		// Get Text to the right of the next separator
		public static string GetRightText(string allText)
		{
			return GetRightText(allText, "|");
		}

		public static string GetRightText(string allText, string separator)
		{
			// Skips the whole separator, which may be several characters, e.g. "a|b|c" gives
			// "b|c"; with no separator the whole text returns.
			string right = "";
			if (allText != null)
			{
				int sepPos = allText.IndexOf(separator);
				if (sepPos != -1)
					right = allText.Substring(sepPos + separator.Length);
				else
					right = allText;
			}
			return right;
		}

		public static CultureInfo GetCultureFromOpusBuild(OpusBuild opusBuild)
		{
			return GetCultureInfo(opusBuild);
		}

		public static CultureInfo GetCultureInfo(OpusBuild opusBuild)
		{
			// Goes build to country to culture code, so internal builds get the culture of their
			// matching country.
			return GetCultureInfo(GetCountry(opusBuild));
		}

		public static CultureInfo GetCultureInfo(OpusCountry opusCountry)
		{
			string cultureString = GetCulture(opusCountry);

			// Passing true lets the user's own regional overrides on this machine shape number and
			// date formats; the name helpers below pass false to get the stock names.
			bool useUserOverride = true;
			CultureInfo culture = new CultureInfo(cultureString, useUserOverride);

			return culture;
		}

		public static string GetCulture(OpusCountry opusCountry)
		{
			// None, General and unknown values give "", and new CultureInfo("") is the invariant
			// culture, so GetCultureInfo returns invariant for them.
			string culture = "";
			switch (opusCountry)
			{
				case OpusCountry.None:
					culture = "";
					break;
				case OpusCountry.Default:
					culture = "en-GB";
					break;
				case OpusCountry.Norway:
					culture = "nb-NO";
					break;
				case OpusCountry.Sweden:
					culture = "sv-SE";
					break;
				case OpusCountry.Denmark:
					culture = "da-DK";
					break;
				case OpusCountry.Finland:
					culture = "fi-FI";
					break;
				case OpusCountry.Iceland:
					culture = "is-IS";
					break;
				case OpusCountry.General:
					culture = "";
					break;
				default:
					culture = "";
					break;
			}

			return culture;
		}

		public static OpusBuild GetBuild(OpusCountry opusCountry)
		{
			// Internal build values are never produced here; unknown countries fall back to
			// Default.
			OpusBuild opusBuild = OpusBuild.Default;
			switch (opusCountry)
			{
				case OpusCountry.None:
					opusBuild = OpusBuild.None;
					break;
				case OpusCountry.Default:
					opusBuild = OpusBuild.Default;
					break;
				case OpusCountry.Norway:
					opusBuild = OpusBuild.Norway;
					break;
				case OpusCountry.Sweden:
					opusBuild = OpusBuild.Sweden;
					break;
				case OpusCountry.Denmark:
					opusBuild = OpusBuild.Denmark;
					break;
				case OpusCountry.Finland:
					opusBuild = OpusBuild.Finland;
					break;
				case OpusCountry.Iceland:
					opusBuild = OpusBuild.Iceland;
					break;
				case OpusCountry.General:
					opusBuild = OpusBuild.General;
					break;
				default:
					opusBuild = OpusBuild.Default;
					break;
			}
			return opusBuild;
		}

		public static OpusCountry GetCountry(OpusBuild opusBuild)
		{
			// Internal builds fold onto public countries (Internal to Default, InternalNorway to
			// Norway, InternalSweden to Sweden), so GetBuild(GetCountry(b)) drops the internal
			// flag.
			OpusCountry opusCountry = OpusCountry.Default;
			switch (opusBuild)
			{
				case OpusBuild.None:
					opusCountry = OpusCountry.None;
					break;
				case OpusBuild.Default:
					opusCountry = OpusCountry.Default;
					break;
				case OpusBuild.Internal:
					opusCountry = OpusCountry.Default;
					break;
				case OpusBuild.Norway:
				case OpusBuild.InternalNorway:
					opusCountry = OpusCountry.Norway;
					break;
				case OpusBuild.Sweden:
				case OpusBuild.InternalSweden:
					opusCountry = OpusCountry.Sweden;
					break;
				case OpusBuild.Denmark:
					opusCountry = OpusCountry.Denmark;
					break;
				case OpusBuild.Finland:
					opusCountry = OpusCountry.Finland;
					break;
				case OpusBuild.Iceland:
					opusCountry = OpusCountry.Iceland;
					break;
				case OpusBuild.General:
					opusCountry = OpusCountry.General;
					break;
				default:
					opusCountry = OpusCountry.Default;
					break;
			}
			return opusCountry;
		}

		public static string GetCountry(OpusCountry opusCountry)
		{
			string country = "";

			string culture = GetCulture(opusCountry);
			if (culture != "")
			{
				bool useUserOverride = false;
				CultureInfo ci = new CultureInfo(culture, useUserOverride);
				// Takes the text between the first "(" and the next ")" of each culture name, e.g.
				// sv-SE gives "svenska (Sverige)" and "Swedish (Sweden)", so the result is
				// "Sverige (Sweden)"; Capitalize lower-cases all but the first letter of
				// multi-word names.
				string nativeCountry = Functions.Capitalize(Functions.GetLeftText(Functions.GetRightText(ci.NativeName, "("), ")"));
				string englishCountry = Functions.Capitalize(Functions.GetLeftText(Functions.GetRightText(ci.EnglishName, "("), ")"));
				country = string.Format("{0} ({1})", nativeCountry, englishCountry);
			}
			else if (opusCountry == OpusCountry.Default)
			{
				country = "Default";
			}

			return country;
		}

		public static string GetLanguage(OpusCountry opusCountry)
		{
			string language = "";

			string culture = GetCulture(opusCountry);
			if (culture != "")
			{
				bool useUserOverride = false;
				CultureInfo ci = new CultureInfo(culture, useUserOverride);
				// Keeps the text before " (", so sv-SE gives "Svenska (Swedish)".
				string nativeLanguage = Functions.Capitalize(Functions.GetLeftText(ci.NativeName, " ("));
				string englishLanguage = Functions.Capitalize(Functions.GetLeftText(ci.EnglishName, " ("));
				language = string.Format("{0} ({1})", nativeLanguage, englishLanguage);
			}
			else if (opusCountry == OpusCountry.Default)
			{
				language = "Default";
			}

			return language;
		}

		#endregion

		#region Computer and ipaddress
		public static string GetComputerName()
		{
			// Order: the flag, then CLIENTNAME if it is non-empty and not "console" in any case
			// (lower-cased), else the local host name as returned; any exception gives "".
			string computerName = "";
			if (UseLocalComputerName)
				return Environment.MachineName;
			try
			{
				string hostName = GetHostName();
				string clientName = GetClientName();

				if (clientName != "" && clientName.ToLower() != "console")
					computerName = clientName.ToLower();
				else
					computerName = hostName;
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetComputerName()", exc.Message));
				computerName = "";
			}
			return computerName;
		}

		public static string GetFullComputerName()
		{
			// Like GetComputerName but falls back to the DNS host name, and the DNS lookup runs
			// only when no usable client name exists.
			if (UseLocalComputerName)
				return Environment.MachineName;
			string computerName = "";

			try
			{
				string clientName = GetClientName();
				if (clientName != "" && clientName.ToLower() != "console")
					computerName = clientName.ToLower();
				else
					computerName = GetFullHostName();
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetFullComputerName()", exc.Message));
				computerName = "";
			}
			return computerName;
		}
		
		private static string GetHostName()
		{
			string hostName = "";
			try
			{
				// SystemInformation.ComputerName is the local machine name without any DNS lookup.
				hostName = System.Windows.Forms.SystemInformation.ComputerName;
			}
			catch (System.Net.Sockets.SocketException exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetHostName()", exc.Message));
				hostName = "";
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetHostName()", exc.Message));
				hostName = "";
			}
			return hostName;
		}

		private static string GetFullHostName()
		{
			string hostName = "";
			try
			{
				// A DNS lookup of the local name; HostName is the name DNS resolves it to, and any
				// failure gives "".
				IPHostEntry hostByName = Dns.GetHostEntry(System.Windows.Forms.SystemInformation.ComputerName);
				hostName += hostByName.HostName;
			}
			catch (System.Net.Sockets.SocketException exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetFullHostName()", exc.Message));
				hostName = "";
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetFullHostName()", exc.Message));
				hostName = "";
			}
			return hostName;
		}

		public static string GetIpAddress()
		{
			// Resolves the name chosen by GetComputerName, so inside a remote session with
			// CLIENTNAME set it looks up the client machine.
			return GetIpAddress(GetComputerName());
		}
		
		public static string GetIpAddress(string hostName)
		{
			string ipAddress = "";
			try 
			{
				
				IPAddress[] localIPs = Dns.GetHostAddresses(hostName);
				bool first = true;
				foreach (IPAddress netAddress in localIPs)  
				{
					if (netAddress.AddressFamily == AddressFamily.InterNetwork) 
					{
						if (first == false)
							ipAddress += ", ";
						else
							first = false;
						ipAddress += netAddress.ToString();
					}
				}
			}
			catch (System.Net.Sockets.SocketException exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetIpAddress()", exc.Message));
				ipAddress = "";
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetIpAddress()", exc.Message));
				ipAddress = "";
			}
			return ipAddress;
		}

		public static bool CheckIpAddress(string ipString)
		{
			bool ok = false;
			if (ipString != "")
			{
				string[] ips = ipString.Split(',');
				if (ips.Length > 0)
				{
					foreach (string ip in ips)
					{
						IPAddress ipAddress = null;
						if (IPAddress.TryParse(ip.Trim(), out ipAddress) == false)
						{
							ok = false;
							break;
						}
						else
						{
							if (ipAddress.AddressFamily == AddressFamily.InterNetwork)
								ok = true;
						}
					}
				}
				else
					ok = false;
			}
			else
				ok = false;
			return ok;
		}

		public static string GetClientName()
		{
			string clientName = "";
			try
			{
				// A missing variable comes back as null and is turned into "" so callers can
				// compare without null checks.
				clientName = Environment.GetEnvironmentVariable("CLIENTNAME");
				if (clientName == null)
					clientName = "";
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in GetClientName()", exc.Message));
				clientName = "";
			}
			return clientName;
		}
		#endregion 

		#region Personnummer och födelsedatum
		// Age has to be between 0 and 120
		public static int CalculateAge(DateTime birthDate)
		{
			int age = -1;
			try
			{
				// Starts one year low and adds it back once the birthday has been reached this
				// year: born on day 15 of month 6, on the same day 30 years later gives 29 + 1 =
				// 30, the day before gives 29.
				age = DateTime.Now.Year - (birthDate.Year + 1);
				if (birthDate.Month < DateTime.Now.Month ||
					(birthDate.Month == DateTime.Now.Month && birthDate.Day <= DateTime.Now.Day))
					age++;
				// Results outside 0 to 119, including a birth date in the future, become -1.
				if (age < 0 || age >= 120)
					age = -1;
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in CalculateAge()", exc.Message));
				age = -1;
			}
			return age;
		}

		public static int CalculateAgeGroup(DateTime birthDate)
		{
			int age = -1;
			try
			{
				// Only the difference of calendar years counts; the birthday within the year is
				// ignored.
				age = DateTime.Now.Year - birthDate.Year;
				if (age < 0 || age >= 120)
					age = -1;
			}
			catch (Exception exc)
			{
				Trace.WriteLine(string.Format("Exception: {0} in CalculateAgeGroup()", exc.Message));
				age = -1;
			}
			return age;
		}

        public static void DisposeImage(PictureBox pictureBox)
        {
            // Frees the image's resources and then clears the property so the control no longer
            // holds the disposed image; a null control or image is skipped.
            if (pictureBox != null && pictureBox.Image != null)
            {
                pictureBox.Image.Dispose();
                pictureBox.Image = null;
            }
        }

        public static short ValidateSwedishSSN(string ssn)
		{
			// Return codes exactly as produced: 8 when the input is under 8 characters or anything
			// throws (null included), 6 when the digits to check are not 10, 4 for a 13-character
			// form without '-' or '+' at index 8, 9, 2 and 7 for early stops, 5 for a failed check
			// digit, 9 when characters 4 and 5 of Check read 61 to 91, else 0 for the 13-character
			// form and 1 for the others.
			short result = 0; // fel i validering vet ej
			short checksum = 0;

			try
			{
				string Check = "";
				short i, y;
				// Builds a 10-digit Check: the 13-character form drops the first two year digits
				// and the separator, the 11-character form drops the separator, and any other
				// length is used as is and meets the length-10 test.
				if (ssn.Length == 13)
				{
					// 19670252-1234 => 6702521234
					Check = ssn.Substring(2, 6) + ssn.Substring(9, 4);
					result = 0;
				}
				else if (ssn.Length == 11)
				{
					// 670252-1234 => 6702521234
					Check = ssn.Substring(0, 6) + ssn.Substring(7, 4);
					result = 1;
				}
				else
				{
					Check = ssn;							// ssn med längd 10
					result = 1;
				}

				if (ssn.Length < 8)
					return 8;
				if (Check.Length != 10)
					return 6;
				if (ssn.Length == 13)
				{ 
					if ((ssn.Substring(8, 1) != "-") & (ssn.Substring(8, 1) != "+"))
						return 4;
				}
				// Luhn-style sum over the first nine digits, doubling odd positions and
				// subtracting 9 from results over 9, stopping at the first non-digit; e.g.
				// "8112189876" sums 7+1+2+2+2+8+9+8+5 = 44, and 44 plus the last digit 6 is 50, a
				// multiple of 10, so it passes.
				i = 1;
				int position = 0;
				while (System.Text.RegularExpressions.Regex.IsMatch(Check.Substring(position, 1), "[0-9]") && i < 10)
				{
					y = 0;
					if (i % 2 != 0)
						y = (short)(Convert.ToInt16(Check.Substring(position, 1)) * 2);
					else
						y = Convert.ToInt16(Check.Substring(position, 1));

					if (y > 9)
						y -= 9;
					checksum += y;
					i++;
					position++;
				}
				// i below 9 means a non-digit turned up within the first eight positions, so no
				// check digit can be tested.
				if (i < 9)
				{
					if ((Convert.ToInt16(Check.Substring(4, 2)) >= 61) && (Convert.ToInt16(Check.Substring(4, 2)) <= 91))
						return 9;
					if ((Convert.ToInt32(Check.Substring(8, 1)) >= 0) & (Convert.ToInt32(Check.Substring(8, 1)) <= 10))
						return 2;
					return 7; //Kontrollsiffran saknas..<> ingen valid ssn!
				}
				// After a full loop position is 9, the check digit, which must bring the sum to a
				// multiple of 10.
				if (((checksum + Convert.ToInt16(Check.Substring(position, 1))) % 10) != 0)
				{
					if ((Convert.ToInt16(Check.Substring(4, 2)) >= 61) && (Convert.ToInt16(Check.Substring(4, 2)) <= 91))
						return 9;
					else
						return 5; 
				}

				if ((Convert.ToInt16(Check.Substring(4, 2)) >= 61) && (Convert.ToInt16(Check.Substring(4, 2)) <= 91))//kollar om samordningsnr
					return 9;
				else 
					return result; 
			}
			catch
			{
				return 8;
			}
		}



		// validera svenskt ssn
		public static bool IsSwedishSSNValid(string ssn)
		{
			try
			{
				// Only codes 5, 3, 4 and 7 count as invalid, so 0, 1, 2, 6, 8 and 9 all return
				// true.
				short checkResult = ValidateSwedishSSN(ssn);
				if (checkResult != 5 && checkResult != 3 && checkResult != 4 && checkResult != 7)
					return true;
				else
					return false;
			}
			catch (Exception exc)
			{
				Trace.WriteLine("Exception: " + exc.Message);
				return false;
			}
		}

		public static short ValidateNorwegianSSN(string ssn)
		{
			// Dots are removed and only the first space or hyphen is cut out, so "010190 12345"
			// becomes "01019012345"; the reassigned ssn is what ChecksumValidation later measures.
			short result = 0; // fel i validering vet ej   
			try
			{
				// Removes the "dot"
				ssn = ssn.Replace(".", "");
				char[] split = { ' ', '-' };
				int positionOfSplit = ssn.IndexOfAny(split);
				string Check = "";
				if (positionOfSplit != -1) // separate: check the first character 
				{
					Check = ssn.Substring(0, positionOfSplit);
					Check += ssn.Substring(positionOfSplit + 1);
					result = 0;
				}
				else // Everything is together 
				{
					Check = ssn;
					result = 0;
				}

				#region Validate Basic (DDMMYY xxxxx)
				// Eight- or 13-character forms drop the characters at index 4 and 5, shrinking a
				// four-digit year: "0101199012345" becomes "01019012345".
				if (Check.Length == 8 || Check.Length == 13)
				{
					Check = Check.Substring(0, 4) + Check.Substring(6);
				}
				
				DateTime date = DateTime.MinValue;
				string ssnDate = "";
				// A six-digit value is only date-checked, ddMMyy, giving 0 or 3 with no check
				// digits.
				if (Check.Length == 6)
				{
					ssnDate = Check.Substring(0, 6);
					if (DateTime.TryParseExact(ssnDate, "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date) == false)
						result = 3;
				}
				#endregion
				else if (Check.Length == 11)
				{
					ssnDate = Check.Substring(0, 6);
					// When the first six digits are not a date, alternatives are tried in order,
					// each only while the result is still 3, and an altered ssnDate carries into
					// the next try; a first digit of 4 to 7 is lowered by 4, so "410190" reads as
					// "010190" and gives 9.
					if (DateTime.TryParseExact(ssnDate, "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date) == false)
					{
						date = DateTime.MinValue;
						result = 3;
						int separationDetermine = 0;
						if (int.TryParse(ssnDate.Substring(0, 1), out separationDetermine))
						{
							if (separationDetermine >= 4 && separationDetermine <= 7)
							{
								ssnDate = ssnDate.Remove(0, 1);
								separationDetermine = separationDetermine - 4;
								ssnDate = ssnDate.Insert(0, separationDetermine.ToString());
								if (DateTime.TryParseExact(ssnDate, "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date))
									result = 9;
							}
						}
						if (result == 3)
						{
							// A month tens digit of 4 or 5 is lowered by 4, so "014190" reads as
							// "010190" and gives 10.
							int daySeparationDetermine = 0;
							if (int.TryParse(ssnDate.Substring(2, 1), out daySeparationDetermine))
							{
								if (daySeparationDetermine == 4 || daySeparationDetermine == 5)
								{
									ssnDate = ssnDate.Remove(2, 1);
									daySeparationDetermine = daySeparationDetermine - 4;
									ssnDate = ssnDate.Insert(2, daySeparationDetermine.ToString());
									if (DateTime.TryParseExact(ssnDate, "ddMMyy", DateTimeFormatInfo.InvariantInfo, DateTimeStyles.None, out date))
										result = 10;
								}
							}
						}
						if (result == 3)
						{
							// A first digit of 8 or 9 gives 11 without any date check.
							int BASovdSeparationDetermine = 0;
							if (int.TryParse(ssnDate.Substring(0, 1), out BASovdSeparationDetermine))
							{
								if (BASovdSeparationDetermine == 8 || BASovdSeparationDetermine == 9)
								{
									result = 11;
								}
							}
						}

						if (result == 3)
						{
							// Month digits above 80 give 13 and above 65 give 16, moved to 14 or
							// 17 when the day digits are 40 or more; a failed checksum overrides
							// either with 15, while codes 9, 10 and 11 are returned without a
							// checksum.
							int idSeparationDetermine = 0;
							int.TryParse(Check.Substring(2, 2), out idSeparationDetermine);

							if (idSeparationDetermine > 80)
							{
								result = 13;
								int dayofMonth = 0;
								int.TryParse(Check.Substring(0, 2), out dayofMonth);
								if (dayofMonth >= 40)
									result = 14;
								if (ChecksumValidation(Check, ssn) != 0)
									result = 15;
							}
							else if (idSeparationDetermine > 65)
							{
								result = 16;
								int dayofMonth = 0;
								int.TryParse(Check.Substring(0, 2), out dayofMonth);
								if (dayofMonth >= 40)
									result = 17;
								if (ChecksumValidation(Check, ssn) != 0)
									result = 15;
							}
						}
					}
					else
						result = ChecksumValidation(Check, ssn);
				}
				else // Invalid length
					result = 5;
				
			}
			catch (Exception exc)
			{
				Trace.WriteLine("Exception: " + exc.Message);
				result = 8;
			}
			return result;
		}

		private static short ChecksumValidation(string sFnr, string ssn)
		{
			short result = 0;
			// All of the first 11 characters must be digits, else 4; a shorter string throws in
			// Substring, which the caller turns into 8.
			if (System.Text.RegularExpressions.Regex.IsMatch(sFnr.Substring(0, 11), "[0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9][0-9]") == false)
			{
				result = 4; //Bad format, Ej korrekt fodelsenr. 1
			}
			else
			{
				// Check Control cifra woth algorithm
				short checkNum = 0;
				// Weights 3, 7, 6, 1, 8, 9, 4, 5, 2 apply to the first nine digits; for
				// "01019012480" the sum is 7+1+72+4+10+8 = 102.
				for (int i = 0; i < 9; i++)
				{
					short test = Convert.ToInt16(sFnr.Substring(i, 1));
					switch (i + 1)
					{
						case 1:
							test *= 3;
							break;
						case 2:
							test *= 7;
							break;
						case 3:
							test *= 6;
							break;
						case 4:
							test *= 1;
							break;
						case 5:
							test *= 8;
							break;
						case 6:
							test *= 9;
							break;
						case 7:
							test *= 4;
							break;
						case 8:
							test *= 5;
							break;
						case 9:
							test *= 2;
							break;
					}
					checkNum += test;
				}
				// The check digit is 11 minus the sum mod 11, with 11 mapped to 0: 102 mod 11 is
				// 3, giving 8; a result of 10 can never equal a single digit, so it ends in 5.
				checkNum = (short)(11 - (checkNum - 11 * (checkNum / 11)));
				if (checkNum == 11)
					checkNum = 0;

				short checkNum2 = 0;
				// Weights 5, 4, 3, 2, 7, 6, 5, 4, 3, 2 apply to the first ten digits, including
				// the first check digit: for "01019012480" the sum is 110, 110 mod 11 is 0, 11
				// maps to 0, which equals the last digit, so the number passes.
				for (int i = 0; i < 10; i++)
				{
					// x5 x4 x3 x2 x7 x6 x5 x4 x3 x2
					short test2 = Convert.ToInt16(sFnr.Substring(i, 1));
					switch (i + 1)
					{
						case 1:
							test2 *= 5;
							break;
						case 2:
							test2 *= 4;
							break;
						case 3:
							test2 *= 3;
							break;
						case 4:
							test2 *= 2;
							break;
						case 5:
							test2 *= 7;
							break;
						case 6:
							test2 *= 6;
							break;
						case 7:
							test2 *= 5;
							break;
						case 8:
							test2 *= 4;
							break;
						case 9:
							test2 *= 3;
							break;
						case 10:
							test2 *= 2;
							break;
					}
					checkNum2 += test2;
				}
				checkNum2 = (short)(11 - (checkNum2 - 11 * (checkNum2 / 11)));
				if (checkNum2 == 11)
					checkNum2 = 0;

				short controlci = Convert.ToInt16(sFnr.Substring(9, 1));
				short control2ci = Convert.ToInt16(sFnr.Substring(10, 1));
				if ((checkNum != controlci || checkNum2 != control2ci))
				{
					result = 5; //Länt (21) eller kort (10) variant ev. 11. Ej korrekt kontrollciffra. 2 
				}
				else
				{
					// Only when the passed ssn is 14 characters: four characters from index 4 are
					// read as a year and three from index 9 as a number, and only the accepted
					// year and number ranges keep 0, anything else gives 12.
					if (ssn.Length == 14) //Vilket skulle innebär formatet ÅÅÅÅMMDD-NNNN
					{
						int idYear = int.Parse(ssn.Substring(4, 4));
						int idThreeDigitNumnber = int.Parse(ssn.Substring(9, 3));
						// 3. Vid första statligt utfärdade personnummer 1 januari 1967 började personer födda 1900-talet med första tre siffrorna 000-499 och 
						// 		personer födda 2000-talet med 500-999. 
						if (idYear <= 1899 && (idThreeDigitNumnber >= 500 && idThreeDigitNumnber <= 749)) // idThreeDigitNumnber <= 749 because 749,750 etc are existing numbers which are used by SPAR.
							result = 0;
						else if (idYear >= 1900 && idYear <= 1999 && (idThreeDigitNumnber >= 0 && idThreeDigitNumnber <= 499))
							result = 0;
						// 4. Personnumret förbrukas (upphör att gälla) i samband med dödsfall och medges ej för andra personer. 
						// Personnummer som inte använts på över 100 år kan dock tas i bruk av nya personer tidigast efter fyra kalenderår.
						else if (idYear >= 1940 && idYear <= 1999 && (idThreeDigitNumnber >= 900 && idThreeDigitNumnber <= 999))
							result = 0;
						else if (idYear >= 2000 && idYear <= 2039 && (idThreeDigitNumnber >= 500 && idThreeDigitNumnber <= 999))
							result = 0;
						else
							result = 12; //Ej tillåtet personnummer
					}
				}
			}
			return result;
		}
		#endregion
		
		#region GetFDatoAndPersnr

		public static DateTime GetFDato(string personalNo)
		{
			// Same as ConvertStringToDate, so the input must start with DDMMYY.
			return ConvertStringToDate(personalNo);
		}

		public static string GetPersonalNo(DateTime birthDate, string PersNr)
		{
			// Joins the unpadded year, the two-digit month and day, and PersNr, e.g. year 1990,
			// month 1, day 5 with "12345" gives "1990010512345".
			return birthDate.Year.ToString() + birthDate.Month.ToString("00") + birthDate.Day.ToString("00") + PersNr;
		}

		public static string GetFullPersonalNo(DateTime birthDate, string PersNr)
		{
			return birthDate.Year.ToString() + birthDate.Month.ToString("00") + birthDate.Day.ToString("00") + "-" + PersNr;
		}

		public static string GetPersnr(string personalNo)
		{
			// Returns the last five characters; a string shorter than five throws
			// ArgumentOutOfRangeException.
			return personalNo.Substring(personalNo.Length - 5, 5);
		}
		#endregion

		#region Checks
		public static short SetSex(string value)
		{
			try
			{
				// 0 = Unknown, 1 = Man 2 = Woman
				if (value.Length > 3)
				{
					int position = 3;
					// Reads the third character from the end: even gives 2, odd gives 1, e.g.
					// "01019012480" has '4' there and gives 2; three or fewer characters, a
					// non-digit or null give 0 through the catch.
					if ((Int32.Parse(value.Substring(value.Length - position, 1))) % 2 == 0)
						return 2;
					else
						return 1;
				}
				else
					return 0;
			}
			catch
			{
				return 0;
			}
		}

		// dateString = DDMMYY...
		public static DateTime ConvertStringToDate(string dateString)
		{
			DateTime ssnDate= new DateTime();
			// The two-digit year is first taken as 19YY.
			int thisYear = Convert.ToInt32(dateString.Substring(4, 2)) + 1900;
			int thisMonth = Convert.ToInt32(dateString.Substring(2, 2));
			int thisDay = Convert.ToInt32(dateString.Substring(0, 2));
			int number;
			// Moves to the next century only when 19YY plus 100 is not after the current year and
			// the whole string parses as an int of at least 50000, e.g. "150520" turns 1920 into
			// 2020; an 11-digit string is beyond int range and never moves.
			if ((thisYear + 100) <= (DateTime.Now.Year) && int.TryParse(dateString, out number) && number >= 50000)
				thisYear += 100;
			// Days above 40 lose 40, so "410190" gives day 1.
			if (thisDay > 40)
				thisDay -= 40;
			// An impossible day and month leave the default DateTime (DateTime.MinValue); short or
			// non-numeric input throws earlier, outside this try.
			try
			{
				ssnDate = new DateTime(thisYear, thisMonth, thisDay);
			}
			catch (Exception) { }
			return ssnDate;
		}


		// cap
		public static string StorForst(string Str)
		{
			int i = 0;
			int j = 0;
			// Turns runs of spaces into one space, capitalizes the first letter and lower-cases
			// the rest, then upper-cases the letter after the first two spaces and the first two
			// hyphens: "aa  bb-cc" gives "Aa Bb-Cc"; "" returns unchanged.
			int Len = Str.Length;

			if (Len == 0)
				return Str;

			string ch = Str.Substring(0, 1);
			string Aok = ch;

			for (int Teller = 1; Teller <= (Len - 1); Teller++)
			{
				i = Teller;
				if (ch == " ")
				{
					if (Str.Substring(i, 1) != " ")
						Aok += Str.Substring(i, 1);
				}
				else
					Aok += Str.Substring(i, 1);

				ch = Str.Substring(i, 1);
			}

			Str = Aok;
			// The count of Length - 1 leaves out the last character, so a trailing space or hyphen
			// never asks for a letter after the end.
			i = Str.IndexOf(" ", 0, Str.Length - 1);
			string Char1 = Str.Substring(0, 1).ToUpper();
			string Char2 = Str.Substring(1);
			Char2 = Char2.ToLower();
			Str = Char1 + Char2;

			if (i > 0)
			{
				j = Str.IndexOf(" ", i + 1, Str.Length - (i + 2));
				Char1 = Str.Substring(0, i + 1);
				Char2 = Str.Substring(i + 1, 1);
				Char2 = Char2.ToUpper();
				string Char3 = Str.Substring(i + 2);
				Str = Char1 + Char2 + Char3;
			}

			if (j > 0)
			{
				Char1 = Str.Substring(0, j + 1);
				Char2 = Str.Substring(j + 1, 1);
				Char2 = Char2.ToUpper();
				string Char3 = Str.Substring(j + 2);
				Str = Char1 + Char2 + Char3;
			}

			i = Str.IndexOf("-", 0, Str.Length - 1);
			if (i > 0)
			{
				j = Str.IndexOf("-", i + 1, Str.Length - (i + 2));
				Char1 = Str.Substring(0, i + 1);
				Char2 = Str.Substring(i + 1, 1);
				Char2 = Char2.ToUpper();
				string Char3 = Str.Substring(i + 2);
				Str = Char1 + Char2 + Char3;
			}

			if (j > 0)
			{
				Char1 = Str.Substring(0, j + 1);
				Char2 = Str.Substring(j + 1, 1);
				Char2 = Char2.ToUpper();
				string Char3 = Str.Substring(j + 2);
				Str = Char1 + Char2 + Char3;
			}
			return Str;
		}

		public static bool InStringS(string stringToSearch, string searchCriteria)
		{
			string Used = stringToSearch;
			int Start, Length;
			string Search = searchCriteria;
			// True only when the first match of searchCriteria is at index 0, so it answers
			// "starts with"; an empty searchCriteria gives true, and IndexOf here compares by
			// culture.
			int StrLen = Used.Length;
			Length = 0;
			Start = 0;
			Length = StrLen - Start;
			if (Used.IndexOf(Search, Start, Length) == 0)
				return true;
			else
				return false;
		}
		public static string RemoveTextFromNumber(ref string myString)
		{
			// The caller's string is trimmed in place through ref; the first match of [0-9]* is
			// the leading digit run, so "12abc" gives "12" and "abc12" gives an empty match and
			// then "0".
			myString = myString.Trim();
			string temp = new System.Text.RegularExpressions.Regex(@"[0-9]*").Matches(myString)[0].ToString();
			if (temp.Length == 0)
				temp = "0";
			return temp;			
		}
		public static byte[] ToByteArray(String str)
		{
			// Returns UTF-8 bytes with no byte order mark, so a non-ASCII letter such as 'å' takes
			// two bytes.
			return (new System.Text.UTF8Encoding()).GetBytes(str);
		}

		public static bool IsValidEmail(String input)
		{
			if (string.IsNullOrWhiteSpace(input))
				return false;

			try
			{
				// The local part is either quoted or a dot-separated run with no leading, trailing
				// or doubled dots; the domain must start and end with a letter or digit and end in
				// a dot plus letters.
				String pattern = @"^(?!\.)(""([^""\r\\]|\\[""\r\\])*""|" + @"([-a-z0-9!#$%&'*+/=?^_`{|}~]|(?<!\.)\.)*)(?<!\.)" + @"@[a-z0-9][\w\.-]*[a-z0-9]\.[a-z][a-z\.]*[a-z]$";
				// The input may hold several addresses split by ';', empty entries dropped, and
				// every one must match; each domain is first turned into its ASCII form by
				// DomainMapper so international domains can meet the ASCII-only pattern, and any
				// exception gives false.
				string[] emailParts = input.Split(new string[] { ";" }, StringSplitOptions.RemoveEmptyEntries);

				bool subResult = true;
				foreach (var email in emailParts)
				{
					subResult = Regex.IsMatch(Regex.Replace(email, @"(@)(.+)$", DomainMapper, RegexOptions.None), pattern, RegexOptions.IgnoreCase);
					if (!subResult) break;
				}
				return subResult;
			}
			catch (Exception)
			{
				return false;
			}
		}

		private static string DomainMapper(Match match)
		{
			// IdnMapping class with default property values.
			IdnMapping idn = new IdnMapping();
			// Group 1 is the first '@' and group 2 everything after it; an invalid international
			// name throws ArgumentException, which IsValidEmail catches and turns into false.
			string domainName = match.Groups[2].Value;
			try
			{
				domainName = idn.GetAscii(domainName);
			}
			catch (ArgumentException)
			{
				throw;
			}
			return match.Groups[1].Value + domainName;
		}

        public static int GetExtendedSwedishChildAge()
        {
            OPUS.BusinessLogic.Controllers.SettingController settingController = new OPUS.BusinessLogic.Controllers.SettingController();

            // Before the cutoff year in the code a setting of zero or less becomes 22, and from
            // the earlier year check on any value of 22 or less is raised to 23; from the cutoff
            // year on only a setting of zero or less is replaced, by 19.
            int extendedChildAge = (int)settingController.GetSetting(8500, 1, SettingType.Business);

			if (DateTime.Now.Year < 2025)
			{

				extendedChildAge = extendedChildAge > 0 ? extendedChildAge : 22;

				// From 2019 until 2025 the extended child age is at least 23 years
				if (DateTime.Now.Year >= 2019 && extendedChildAge <= 22)
					extendedChildAge = 23;
			}
			else
			{
				extendedChildAge = extendedChildAge > 0 ? extendedChildAge : 19;
			}

			return extendedChildAge;
        }

        private static int GetMaturityAge(OpusCountry country)
        {
            // Every country, Norway included, gives 18.
            switch (country)
            {
                case OpusCountry.Norway:
                    return 18; // When is person an adult
                default:
                    return 18; // When is person an adult
            }
        }

        public static bool IsAdult(DateTime birthDate, OpusCountry country)
        {
            // Adult once the birth date plus 18 years is on or before today's date; for a birth on
            // 29 February, AddYears lands on 28 February in a non-leap year.
            return birthDate.AddYears(GetMaturityAge(country)) <= DateTime.Now.Date;
        }

        // 055's frmChildAllowanceReport: adult on a given day (a booking's), as IsAdult is today.
        public static bool IsAdult(DateTime birthDate, DateTime onDate, OpusCountry country)
        {
            // Same rule as IsAdult but measured against the date part of onDate, ignoring its
            // time.
            return birthDate.AddYears(GetMaturityAge(country)) <= onDate.Date;
        }
    }
}
#endregion

/*
 * Maps a postal code to an employee ID using an announcement-settings DataSet, and holds helpers
 * for personal numbers, name capitalization and registry-stored settings. GetEmployee first
 * resolves the postal code to a setting ID through the AnnouncementArea table, then looks that ID
 * up in the AnnouncementSetting table. The registry helpers work under fixed keys in LocalMachine
 * or CurrentUser, and GetDatabasesFromRegistry turns each subkey into a DatabaseSetting.
 */
using System;
using System.Data;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
	public static class Announcement
	{
		/// <summary>
		/// Returns the NewChildsToEmployee_ID of the setting row whose ID matches; 0 means either
		/// no area matched or no setting row carries that ID, so real IDs must be nonzero for the
		/// result to be unambiguous.
		/// </summary>
		public static int GetEmployee(string postalCode, DataSet settings)
		{
			int AnnouncementSettingID = getAnnouncementSettingID(postalCode, settings);

			if (AnnouncementSettingID != 0)
			{
				for (int i = 0; i < settings.Tables["AnnouncementSetting"].Rows.Count; i++)
				{
					if (AnnouncementSettingID == (int)settings.Tables["AnnouncementSetting"].Rows[i]["AnnouncementSettingID"])
					{
						return (int)settings.Tables["AnnouncementSetting"].Rows[i]["NewChildsToEmployee_ID"];
					}
				}
			}
			return 0;
		}

		/// <summary>
		/// Only area rows with AreaType 2 are considered, the comparison is exact string equality
		/// on Area, and the first matching row wins; 0 is returned when nothing matches.
		/// </summary>
		public static int getAnnouncementSettingID(string postalCode, DataSet settings)
		{
			for (int i = 0; i < settings.Tables["AnnouncementArea"].Rows.Count; i++)
			{
				if (postalCode == settings.Tables["AnnouncementArea"].Rows[i]["Area"].ToString() && 2 == (int)settings.Tables["AnnouncementArea"].Rows[i]["AreaType"])
				{
					return (int)settings.Tables["AnnouncementArea"].Rows[i]["AnnouncementSetting_ID"];
				}
			}
			return 0;
		}

		internal static bool ProcessMaster()
		{
			return true;
		}

		private static void WriteParamFileTest()
		{

		}
		
		internal static bool ProcessMasterTest()
		{
			return true;

		}

	}

	/// <summary>
	/// Value type filled from one registry subkey by GetDatabasesFromRegistry; properties are plain
	/// field wrappers.
	/// </summary>
	public struct DatabaseSetting
	{
		private string server;
		private string database;
		private string masterID;

		public string Server
		{
			get
			{
				return server;
			}
			set
			{
				server = value;
			}
		}
		public string Database
		{
			get
			{
				return database;
			}
			set
			{
				database = value;
			}
		}
        public string MasterID
        {
            get
            {
                return masterID;
            }
            set
            {
                masterID = value;
            }
        }
	}
	 
	public class AnnouncementGeneral
	{
		public AnnouncementGeneral()
		{

		}
		internal System.Collections.ArrayList GetServerList()
		{
			return new System.Collections.ArrayList();
		}

		internal System.Collections.ArrayList GetInstanceNames()
		{
			return new System.Collections.ArrayList();
		}

		internal System.Collections.ArrayList GetDatabaseList(string serverName)
		{
			return new System.Collections.ArrayList();
		}

		/// <summary>
		/// Joins every Area value with ";" in row order, e.g. areas "1000" and "2000" give
		/// "1000;2000"; an empty table gives "".
		/// </summary>
		internal string GetAreas(dsAnnouncementSettings ds)
		{
			string retVal = "";
			foreach (dsAnnouncementSettings.AnnouncementAreaRow areaRow in ds.AnnouncementArea.Rows)
			{
				if (retVal == "")
				{
					retVal += areaRow.Area;
				}
				else
				{
					retVal = retVal + ";" + areaRow.Area;
				}
			}
			return retVal;

		}

		internal bool SameArea(dsAnnouncementSettings ds, string area)
		{
			foreach (dsAnnouncementSettings.AnnouncementAreaRow areaRow in ds.AnnouncementArea.Rows)
			{
				if (area == areaRow.Area) return true;
			}
			return false;
		}

		/// <summary>
		/// Reads only the first setting row, so an empty table throws.
		/// </summary>
		internal int GetUpdateTypes(dsAnnouncementSettings ds)
		{
			return ((dsAnnouncementSettings.AnnouncementSettingRow)ds.AnnouncementSetting.Rows[0]).UpdateTypes;
		}

		/// <summary>
		/// Like GetUpdateTypes, uses only the first area row.
		/// </summary>
		internal short GetAreatype(dsAnnouncementSettings ds)
		{
			return Convert.ToInt16(((dsAnnouncementSettings.AnnouncementAreaRow)ds.AnnouncementArea.Rows[0]).AreaType);
		}		

		internal DateTime GetFDato(string personalNo)
		{
			return ConvertStringToDate(personalNo);
		}

		/// <summary>
		/// Builds yyyyMMdd followed by PersNr with no separator, e.g. 7 March 1985 and "1234" give
		/// "198503071234"; GetFullPersonalNo inserts "-" between them.
		/// </summary>
		internal string GetPersonalNo(DateTime birthDate, string PersNr)
		{
			return birthDate.Year.ToString() + birthDate.Month.ToString("00") + birthDate.Day.ToString("00") + PersNr;
		}

		internal string GetFullPersonalNo(DateTime birthDate, string PersNr)
		{
			return birthDate.Year.ToString() + birthDate.Month.ToString("00") + birthDate.Day.ToString("00") + "-" + PersNr;
		}

		/// <summary>
		/// Takes the last four characters, so input shorter than four throws.
		/// </summary>
		internal string GetPersnr(string personalNo)
		{
			return personalNo.Substring(personalNo.Length - 4, 4);
		}

		/// <summary>
		/// Uses the parity of the second-to-last character: even gives 2, odd gives 1. For
		/// "198503071234" that character is '3', so the result is 1. Values of three characters or
		/// fewer, a non-digit there, or null give 0 through the catch.
		/// </summary>
		internal short SetSex(string value)
		{
			try
			{
				if (value.Length > 3)
				{
					if (Int32.Parse(value.Substring(value.Length - 2, 1)) % 2 == 0)
					{
						return 2;
					}
					else
					{
						return 1;
					}
				}
				return 0;
			}
			catch
			{
				return 0;
			}
		}

		/// <summary>
		/// Expects the string to begin with yyyyMMdd, e.g. "19850307..." becomes 1985-03-07; fewer
		/// than eight characters throws.
		/// </summary>
		internal DateTime ConvertStringToDate(string dateString)
		{
			return DateTime.Parse(dateString.Substring(0, 4) + "-" + dateString.Substring(4, 2) + "-" + dateString.Substring(6, 2));
		}

		/// <summary>
		/// Acts as a prefix test: it is true only when searchCriteria is found at index 0 of
		/// stringToSearch.
		/// </summary>
		internal bool InStringS(string stringToSearch, string searchCriteria)
		{
			string P_String, P_Interval;
			int Startpos, Antal;

			P_String = stringToSearch;
			P_Interval = searchCriteria;

			int lngWordLen = P_String.Length;

			Startpos = 0;
			Antal = lngWordLen - Startpos;
			if (P_String.IndexOf(P_Interval, Startpos, Antal) == 0)
			{
				return true;
			}
			else
			{
				return false;
			}
		}

		/// <summary>
		/// Collapses runs of spaces to a single space, lowercases everything, then uppercases the
		/// first letter and the letters after the first two spaces and the first two hyphens, e.g.
		/// "anna  marie hansen" becomes "Anna Marie Hansen".
		/// </summary>
		internal string StorForst(string Str)
		{
			int Blank;
			int Blank2;
			int Lengt;
			string OldStr;
			string NewStr;
			string Large;

			Blank = 0;
			Blank2 = 0;
			Lengt = Str.Length;
			if (Lengt == 0) return Str;
			OldStr = Str.Substring(0, 1);
			NewStr = OldStr;
			// Keeps each character unless both it and the previous character are spaces, so only
			// the first space of a run survives.
			for (int Teller = 1; Teller <= Lengt - 1; Teller++)
			{
				Blank = Teller;

				if (OldStr == " ")
				{
					if (Str.Substring(Blank, 1) != " ")
						NewStr = NewStr + Str.Substring(Blank, 1);
				}
				else
				{
					NewStr = NewStr + Str.Substring(Blank, 1);
				}

				OldStr = Str.Substring(Blank, 1);
			}
			Str = NewStr;

			// The count of Length - 1 leaves out the last character, so a trailing space is never
			// chosen and Blank + 1 stays inside the string.
			Blank = Str.IndexOf(" ", 0, Str.Length - 1);

			Large = Str.Substring(0, 1).ToUpper();
			Str = Large + Str.Substring(1).ToLower();
			if (Blank > 0)
			{
				Blank2 = Str.IndexOf(" ", Blank + 1, Str.Length - (Blank + 1));
				Large = Str.Substring(Blank + 1, 1);
				Large = Large.ToUpper();
				Str = Str.Substring(0, Blank + 1) + Large + Str.Substring(Blank + 2);
			}
			if (Blank2 > 0)
			{
				Large = Str.Substring(Blank2 + 1, 1);
				Large = Large.ToUpper();
				Str = Str.Substring(0, Blank2 + 1) + Large + Str.Substring(Blank2 + 2);
			}

			// Blank2 is shared with the space pass; it is overwritten only when a hyphen is found.
			Blank = Str.IndexOf("-", 0, Str.Length - 1);
			if (Blank > 0)
			{
				Blank2 = Str.IndexOf("-", Blank + 1, Str.Length - (Blank + 1));
				Large = Str.Substring(Blank + 1, 1);
				Large = Large.ToUpper();
				Str = Str.Substring(0, Blank + 1) + Large + Str.Substring(Blank + 2);
			}
			if (Blank2 > 0)
			{
				Large = Str.Substring(Blank2 + 1, 1);
				Large = Large.ToUpper();
				Str = Str.Substring(0, Blank2 + 1) + Large + Str.Substring(Blank2 + 2);
			}
			return Str;
		}

		/// <summary>
		/// Reads a value from the CurrentUser ODBC settings key; GetValue returns null for a
		/// missing value, and a missing key makes OpenSubKey return null.
		/// </summary>
		internal string GetValueFromOpusRegistry(string key)
		{
			return (string)Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@"Software\VB and VBA Program Settings\OPUS\ODBC", false).GetValue(key);
		}

		/// <summary>
		/// Opens regKey under LocalMachine with write access and reads Database, Server and
		/// MasterID from each subkey; absent values stay null.
		/// </summary>
		internal System.Collections.ArrayList GetDatabasesFromRegistry(string regKey)
		{
			System.Collections.ArrayList retVal = new System.Collections.ArrayList();
			Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regKey, true);
			foreach (string s in key.GetSubKeyNames())
			{
				DatabaseSetting dbSetting = new DatabaseSetting();
				dbSetting.Database = (string)key.OpenSubKey(s).GetValue("Database");
				dbSetting.Server = (string)key.OpenSubKey(s).GetValue("Server");
				dbSetting.MasterID = (string)key.OpenSubKey(s).GetValue("MasterID");
				retVal.Add(dbSetting);
			}
			return retVal;
		}

		internal string GetValueFromRegistry(string key)
		{
			// CreateSubKey makes sure the key exists, so the following OpenSubKey does not return
			// null.
			Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\OPUS\OpusAnnouncementService60");
			return (string)Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"Software\OPUS\OpusAnnouncementService60", true).GetValue(key);

		}

		public void SaveToRegistry(string key, string text)
		{
			Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\OPUS\OpusAnnouncementService60");
			Microsoft.Win32.RegistryKey rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"Software\OPUS\OpusAnnouncementService60", true);
			rKey.SetValue(key, text);
			// Flush pushes the new value to the registry straight away.
			rKey.Flush();
		}

		public void CreateRegistrySubKey(string key)
		{
			Microsoft.Win32.Registry.LocalMachine.CreateSubKey(key);
		}
		public void CreateRegistryValue(string regKey, string key, string text)
		{
			Microsoft.Win32.RegistryKey rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regKey, true);
			rKey.SetValue(key, text);
			rKey.Flush();
		}
		/// <summary>
		/// DeleteSubKey throws when the key still has subkeys or does not exist; any such error is
		/// swallowed here.
		/// </summary>
		public void DeleteRegistrySubKey(string key)
		{
			try
			{
				Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(key);
			}
			catch
			{
			}
		}
		public void DeleteRegistrySubKeyTree(string key)
		{
			try
			{
				Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(key);
			}
			catch
			{
			}
		}
	}

	
}

/*
 * Holds application-wide configuration for the OPUS client: country, language, build, license,
 * modules, membership provider and culture settings. IniAppSettings fills most of these from
 * setting group 1000 and derives the build from the country. It reads the demo flag through
 * Permission, which creates and loads an OPUSPermission on first access. The other members are
 * mostly plain accessors. Helpers map membership provider types to and from strings, test the
 * minor application type bit set, and copy the user's default decimal separator into the thread
 * culture.
 */
using System;
using System.Data;

namespace OPUS.Global
{
	/// <summary>
	/// Summary description for OpusApp.
	/// </summary>
	public class OpusApp : OPUS.General.OpusApplication
	{
		// -----------------
		// Private variables
		// -----------------
		// Fields of the OpusApp class

		// System including theyr modules
		private OPUS.Main.MajorApplicationType _appMajorType;
		private OPUS.Main.MinorApplicationType _appMinorType;
		private OPUS.Main.EconomyType _appEconomyType;

		// System
		private OPUS.Main.LicenseType _appLicenseType;
		private OPUS.Main.OpusModulesKASTAS _appModules;
		private OPUS.Main.OpusBuild _dbBuild = OPUS.Main.OpusBuild.BasicBuild;
		/// <summary>
		/// Defaults used until IniAppSettings overwrites country, language and build; _dbBuild is
		/// never touched by IniAppSettings.
		/// </summary>
		private OPUS.Main.OpusBuild _appBuild = OPUS.Main.OpusBuild.BasicBuild;
		private OPUS.Main.OpusCountry _appCountry = OPUS.Main.OpusCountry.Sweden;
		private OPUS.Main.OpusCountry _appLanguage = OPUS.Main.OpusCountry.Sweden;
		private string _licenseUICulture = "";
		private string _licenseCulture = "";

		private bool _usesOffice;
		private bool _appInternal;
		private bool _appDemo;
		private bool _testSystem;
		private bool _SeFKinterfaceV2;

		private OPUS.Main.OpusMembershipProviderType _membershipProviderType;

		private System.Windows.Forms.Form _mainForm;
		private OPUSPermission _permission;


		private System.Globalization.CultureInfo _regSettingCultureInfo;

		// SQL Server specific
		private string _SQLServerProductVersion = "";
		/// <summary>
		/// Stays -1 until a caller assigns SQLServerMajorVersion.
		/// </summary>
		private int _SQLServerMajorVersion = -1;

		private bool _X509ExpireDate = false;

		/// <summary>
		/// The module set starts as FK, Starter, TS and A combined by adding their numeric values.
		/// This gives a proper combination only while each value is a distinct bit.
		/// </summary>
		public OpusApp()
		{
			_appModules = OPUS.Main.OpusModulesKASTAS.FKSystem;
			_appModules += (int) OPUS.Main.OpusModulesKASTAS.StarterSystem;
			_appModules += (int) OPUS.Main.OpusModulesKASTAS.TSSystem;
			_appModules += (int) OPUS.Main.OpusModulesKASTAS.ASystem;
			_usesOffice = true;
		}

		public OPUSPermission Permission
		{
			get
			{
				// The field is assigned before LoadApplicationPermission is reached through the
				// property. That nested read therefore returns the new instance instead of
				// creating another one.
				if(_permission == null)
				{
					_permission = new OPUSPermission();
					this.Permission.LoadApplicationPermission();
				}

				return _permission;
			}
			set{ _permission = value; }
		}

		public OPUS.Main.OpusModulesKASTAS Modules
		{
			get{ return _appModules; }
		}

		/// <summary>
		/// Comes from the running Windows Forms application, not from the settings group.
		/// </summary>
		public string ProductVersion
		{
			get{return System.Windows.Forms.Application.ProductVersion;}
		}

		public bool Internal
		{
			get{ return this._appInternal; }
			set{ this._appInternal = value; }
		}

		public bool Demo
		{
			get{ return this._appDemo; }
			set{ this._appDemo = value; }
		}

		public bool TestSystem
		{
			get{ return this._testSystem; }
			set{ this._testSystem = value; }
		}

		public OPUS.Main.OpusBuild DBBuild
		{
			get{ return this._dbBuild; }
			set{ this._dbBuild = value; }
		}

		/// <summary>
		/// Type of license, prod or evaluation
		/// </summary>
		public OPUS.Main.LicenseType LicenseType
		{
			get{ return _appLicenseType;}
			set{_appLicenseType = value;}
		}

		/// <summary>
		/// Cost Management type: public, private, etc
		/// </summary>
		public OPUS.Main.EconomyType EconomyType
		{
			get{ return _appEconomyType; }
			set{ _appEconomyType = value; }
		}

		/// <summary>
		/// Office setup : enkel standard or då
		/// </summary>
		public OPUS.Main.MinorApplicationType MinorType
		{
			get{ return _appMinorType; }
			set{_appMinorType = value; }
		}

		/// <summary>
		/// Entirely what system is present
		/// </summary>
		public OPUS.Main.MajorApplicationType MajorType
		{
			get{ return this._appMajorType; }
			set{ this._appMajorType = value; }
		}

		/// <summary>
		/// An OPUS build is used for thing such as SE_FK, BE_2, BE_7, etc
		/// </summary>
		public OPUS.Main.OpusBuild Build
		{
			get{ return this._appBuild; }
			set{ this._appBuild = value; }
		}

		/// <summary>
		/// Whats the country of the OPUS system
		/// </summary>
		public OPUS.Main.OpusCountry Country
		{
			get{ return _appCountry; }
			set{ this._appCountry = value; }
		}

		/// <summary>
		/// Requires RegSettingCultureInfo to be assigned first, since _regSettingCultureInfo has no
		/// default and a null value throws here.
		/// </summary>
		public string ShortDatePattern
		{
			get{ return this.RegSettingCultureInfo.DateTimeFormat.ShortDatePattern; }
		}

		public string ShortDatePatternAppConfig
		{
			// Reads the current thread's culture rather than RegSettingCultureInfo, so the two
			// patterns can differ.
			get{ return System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern; }
		}

		public System.Globalization.CultureInfo RegSettingCultureInfo
		{
			get { return this._regSettingCultureInfo; }
			set { this._regSettingCultureInfo = value; }
		}

		public bool UsesOffice
		{
			get { return this._usesOffice; }
			set { this._usesOffice = value; }
		}

		public bool UsesInsuranceSystem
		{
			get
			{
				bool temp=false;
				// Matches _appBuild by exact value. A build with extra flags OR-ed in, as
				// IniAppSettings does for internal systems, counts only when the combined value is
				// itself one of the listed cases.
				switch (this._appBuild)
				{
					case OPUS.Main.OpusBuild.BasicBuild:

					case OPUS.Main.OpusBuild.FK:
					case OPUS.Main.OpusBuild.FT:

					case OPUS.Main.OpusBuild.ALL:
					case OPUS.Main.OpusBuild.Basic6:
						temp = false;
					break;
					case OPUS.Main.OpusBuild.DK:
					case OPUS.Main.OpusBuild.BE:
					case OPUS.Main.OpusBuild.ES:
					case OPUS.Main.OpusBuild.HK:
					case OPUS.Main.OpusBuild.SE:
						temp = true;
					break;
					default:
						temp = false;
					break;
				}
				return temp;
			}
		}

		public bool UsesActiveDirectory
		{
			// True only for DomainMembershipProvider; None and OpusMembershipProvider both give
			// false.
			get{ return _membershipProviderType == OPUS.Main.OpusMembershipProviderType.DomainMembershipProvider; }
		}

		public OPUS.Main.OpusMembershipProviderType MembershipProviderType
		{
			get{ return this._membershipProviderType; }
			set{ this._membershipProviderType = value; }
		}

		public string GetMembershipProviderString(OPUS.Main.OpusMembershipProviderType membershipProviderType)
		{
			string tmpstr = "";
			// Produces names that GetMembershipProviderType reads back to the same type, e.g.
			// "AdProvider" lowercases to "adprovider". Unknown values map to "(None)".
			switch(membershipProviderType)
			{
				case OPUS.Main.OpusMembershipProviderType.None:
					tmpstr = "(None)";
					break;
				case OPUS.Main.OpusMembershipProviderType.OpusMembershipProvider:
					tmpstr = "OpusProvider";
					break;
				case OPUS.Main.OpusMembershipProviderType.DomainMembershipProvider:
					tmpstr = "AdProvider";
					break;
				default:
					tmpstr = "(None)";
					break;
			}

			return tmpstr;
		}

		public OPUS.Main.OpusMembershipProviderType GetMembershipProviderType(string membershipProviderString)
		{
			OPUS.Main.OpusMembershipProviderType providerType = OPUS.Main.OpusMembershipProviderType.None;
			// Matching is case-insensitive through ToLower. A null string throws
			// NullReferenceException, and unrecognised text yields None.
			switch(membershipProviderString.ToLower())
			{
				case "(none)":
					providerType = OPUS.Main.OpusMembershipProviderType.None;
					break;
				case "opusprovider":
					providerType = OPUS.Main.OpusMembershipProviderType.OpusMembershipProvider;
					break;
				case "domainmembershipprovider":
				case "adprovider":
				case "activedirectorymembershipprovider":
					providerType = OPUS.Main.OpusMembershipProviderType.DomainMembershipProvider;
					break;
				default:
					providerType = OPUS.Main.OpusMembershipProviderType.None;
					break;
			}
			return providerType;
		}

		/// <summary>
		/// Save the current application formular, normally mainForm in the Opus.OpusWin.opusMain;
		/// </summary>
		public System.Windows.Forms.Form MainForm
		{
			get{ return _mainForm;}
			set{ _mainForm = value;}
		}

		public string LicenseUICulture
		{
			get
			{
				// Recomputed from _appLanguage on every read, so it follows later changes made by
				// IniAppSettings. The backing field is only ever written here.
				_licenseUICulture = OPUS.General.Functions.GetCulture(_appLanguage);
				return _licenseUICulture;
			}
		}

		public string LicenseCulture
		{
			get
			{
				// Likewise recomputed from _appCountry on every read.
				_licenseCulture = OPUS.General.Functions.GetCulture(_appCountry);
				return _licenseCulture;
			}
		}

		public string DataCulture
		{
			// Fixed culture name, independent of the country and language settings.
			get{ return "en-US"; }
		}

		public void IniApp()
		{

		}

		/// <summary>
		/// Initialise the application settings applicable for the given user
		/// </summary>
		public void IniAppSettings()
		{
			OPUS.General.GroupSetting groupSetting;
			OpusSetting tmpSetting = new OpusSetting(false);
			// The indexes used below are positions in group 1000: 1 country, 7 language, 2
			// internal flag, 3 major, 4 minor, 5 economy and 10 license type.
			groupSetting = tmpSetting.GetSettingGroup(1000);

			_appCountry			= (OPUS.Main.OpusCountry)groupSetting[1].ValueToInt16();
			// A country value of Int16.MaxValue falls back to Sweden.
			if( _appCountry == (OPUS.Main.OpusCountry)Int16.MaxValue)
				_appCountry			= OPUS.Main.OpusCountry.Sweden;
			_appLanguage	= (OPUS.Main.OpusCountry)groupSetting[7].ValueToInt16();
			// The language uses a different sentinel from the country: 0 falls back to Sweden.
			if (_appLanguage == 0)
				_appLanguage = OPUS.Main.OpusCountry.Sweden;
			// Any non-zero value counts as internal, because Convert.ToBoolean of a number is true
			// for non-zero.
			_appInternal		= Convert.ToBoolean(groupSetting[2].ValueToInt16());
			// The build is derived from the country rather than read from settings. Internal
			// systems then also get BrightPensionBuild OR-ed in.
			_appBuild			= OPUS.General.Functions.GetBuild(_appCountry);
			if(_appInternal == true)
			{
				 _appBuild |= OPUS.Main.OpusBuild.BrightPensionBuild;
			}
				
			_appMajorType		= (OPUS.Main.MajorApplicationType)groupSetting[3].ValueToInt16();
			// The minor type is read as a 32-bit value, but IsMinorType scans only its low 16
			// bits.
			_appMinorType		= (OPUS.Main.MinorApplicationType)groupSetting[4].ValueToInt32();
			_appEconomyType		= (OPUS.Main.EconomyType)groupSetting[5].ValueToInt32();

			// Reading Permission here creates and loads it if nothing has done so yet, so
			// permissions must be loadable at this point.
			_appDemo			= Permission.HasAccess(OPUS.Main.Entity.MainForm, OPUS.Main.Permission.Levittivarning);
			_appLicenseType		= (OPUS.Main.LicenseType)groupSetting[10].ValueToInt16();
		}

		public void IniAppPermissions()
		{
			// If Permission has not been read before, its getter loads once on creation and this
			// line loads a second time.
			this.Permission.LoadApplicationPermission();
		}

		/// <summary>
		/// Return true if the current application subset/type has the specified minorType included.
		/// </summary>
		public bool IsMinorType(OPUS.Main.MinorApplicationType minorType)
		{
			bool returnValue = false;
			int appBit = (int)_appMinorType;
			// With no minor types set, the result stays false.
			if(appBit != 0)
			{
				// Search the appBit 
				int calcBit = 0x8000;
				// Walks bits 15 down to 0, subtracting each set bit found. Integer division by the
				// next smaller power of two then yields 1 only when that bit is set. For example,
				// with minor type 0x0005 tested for 4, 5/0x8000 down to 5/8 are 0, 5/4 is 1 and 4
				// matches, so the result is true.
				int appBitPart = appBit;
				// A bit above 0x8000 makes every quotient 2 or more, so nothing matches and the
				// result is false. A minorType with more than one bit set never equals a single
				// calcBit.
				for(int x = 16; x>0; x--)
				{
					if( (appBitPart / calcBit) == 1)
					{  // We have found a match !!! Great
						if(calcBit == (int)minorType)
						{
							returnValue = true;
							// Ends the loop after the first match.
							x = 0;
						}
						// Removing the matched bit keeps appBitPart below 2 * calcBit for the
						// next, halved calcBit.
						appBitPart = appBitPart - calcBit;
					}
					// Query for next setting
					calcBit = calcBit / 2;
				}

			}

			return returnValue;
		}
		/// <summary>
		/// Om SeFK Interfaces version 2b skall anv‰ndas sÂ mÂste denna flagga vara satt till true
		/// </summary>
		public bool SeFKInterface2b
		{
			get{ return true;}
			set{ _SeFKinterfaceV2 = value; }
		}

        public OPUS.BusinessLogic.Enums.FKServiceVersion FKServiceVersion { get; set; }

		// SQL Server
		public string SQLServerProductVersion
		{
			get{ return _SQLServerProductVersion; }
			set{ this._SQLServerProductVersion = value; }
		}
		public int SQLServerMajorVersion
		{
			get{ return this._SQLServerMajorVersion; }
			set{ this._SQLServerMajorVersion = value; }
		}

		public bool X509ExpireDateChecked
		{
			get
			{
				return this._X509ExpireDate;
			}
			set
			{
				this._X509ExpireDate = value;
			}
		}

        public void SetDefaultDecimalSeparator()
        {
            try
            {
                // Drops cached culture data so the separators compared below reflect the current
                // system settings.
                System.Threading.Thread.CurrentThread.CurrentCulture.ClearCachedData();

                // Reads the non-public static CultureInfo.UserDefaultCulture through reflection.
                // The array passed as target is ignored because the property is static. If the
                // property cannot be found or read, the catch below applies.
                System.Globalization.CultureInfo systemCulture = (System.Globalization.CultureInfo)typeof(System.Globalization.CultureInfo).GetProperty("UserDefaultCulture", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.GetProperty).GetValue(new object[] { 0 }, null);

                // Only the decimal separator is copied; the culture's other number format settings
                // stay as they are.
                if (System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator != systemCulture.NumberFormat.NumberDecimalSeparator)
                    System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = systemCulture.NumberFormat.NumberDecimalSeparator;
            }
            catch (Exception)
            {
                // On any failure, writes a message to the console and falls back to a comma
                // separator.
                System.Console.WriteLine("Couldn't set decimal separator, defaulting to ','");
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ",";
            }
        }


	}
}

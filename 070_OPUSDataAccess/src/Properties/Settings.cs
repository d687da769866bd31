using System.Configuration;

namespace OPUS.DataAccess.Properties
{
	/// <summary>
	/// The settings of OPUS.DataAccess: the connection string of the export file (an Access file
	/// the export table adapters read and write over OleDb).
	/// </summary>
	internal sealed class Settings : ApplicationSettingsBase
	{
		private static readonly Settings defaultInstance = (Settings)Synchronized(new Settings());

		public static Settings Default
		{
			get { return defaultInstance; }
		}

		[ApplicationScopedSetting]
		[SpecialSetting(SpecialSetting.ConnectionString)]
		[DefaultSettingValue("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=OPUSExport.mdb")]
		public string OPUSExportConnectionString
		{
			get { return (string)this["OPUSExportConnectionString"]; }
		}
	}
}

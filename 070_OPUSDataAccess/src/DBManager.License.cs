namespace OPUS.DataAccess
{
	public partial class DBManager
	{
		/// <summary>
		/// The licence of a classic (pre-6.0) bin file as the licence XML of this version.
		/// </summary>
		public string ConvertClassicBinToRomeLicense(string oldBinFilePathName)
		{
			DataDBVersion version = GetDataDBVersion(Fetcher().GetCurrentDBVer());
			return new OpusConvert(CreateDM(version), _loginInfo).ConvertClassicBinToRomeLicense(oldBinFilePathName);
		}
	}
}

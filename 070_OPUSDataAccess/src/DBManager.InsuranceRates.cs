using OPUS.Main;

namespace OPUS.DataAccess
{
	public partial class DBManager
	{
		/// <summary>
		/// Imports the insurance rates of the edition from the supply (OpusConvert's Convert6041-6043: the Finnish,
		/// Norwegian and Swedish lists), adding those the database lacks.
		/// </summary>
		public void ImportInsuranceRates(OpusBuild build)
		{
			new Supply(_loginInfo.DBCulture) { LoginInfo = _loginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.Insert, build);
		}
	}
}

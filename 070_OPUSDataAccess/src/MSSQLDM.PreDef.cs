using System.Data;

namespace OPUS.DataAccess
{
	internal partial class MSSQLDM
	{
		partial void SavePreDef(DataTable dt, int? id, bool updateFromSupply, ref bool done)
		{
			DBModifier modifier = new DBModifier();
			modifier.LoginInfo = _loginInfo;
			if (id.HasValue)
				modifier.UpdatePreDef(dt, id.Value, updateFromSupply);
			else
				modifier.UpdatePreDef(dt);
			done = true;
		}
	}
}

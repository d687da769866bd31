/*
 * Runs a conversion, chosen by method name or number, through a new OpusConvert, then sets done.
 */
namespace OPUS.DataAccess
{
	internal partial class MSSQLDM
	{
		partial void InvokeConvert(string methodName, ref bool done)
		{
			new OpusConvert(this, _loginInfo).InvokeMethod(methodName);
			done = true;
		}

		partial void InvokeConvert(short convertNo, ref bool done)
		{
			new OpusConvert(this, _loginInfo).InvokeMethod(convertNo);
			done = true;
		}
	}
}

/*
 * Declares a modifier for phone data that adds nothing to OPUSModifier beyond an empty
 * constructor.
 */
#region Using Directives

using System.Data.Sql;
using System.Data.SqlClient;

using OPUS.General;
using OPUS.DataAccess.General;
#endregion
namespace OPUS.DataAccess.Main
{
	#region PhoneModifier


    public class PhoneModifier : OPUSModifier
	{
        public PhoneModifier()
		{
            //nothing here 
		}

    }
    #endregion
}

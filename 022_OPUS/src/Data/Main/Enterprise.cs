/*
 * Concrete enterprise actor that adds only two constructors passing through to EnterpriseBase.
 */
using System.Data;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class Enterprise : EnterpriseBase
    {
        public Enterprise()
            : base()
        {
        }

        public Enterprise(DataRow dr)
            : base(dr)
        {
        }
    }
}

/*
 * Concrete employee actor that only forwards both constructors to EmployeeBase.
 */
using System.Data;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class Employee : EmployeeBase
    {
        public Employee()
            : base()
        {
        }

        public Employee(DataRow dr)
            : base(dr)
        {
        }
    }
}

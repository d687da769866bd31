// The business layer's entry to its data accessors (FacadeDB.EF, .Dental, .FileManagement, .PediatricManagement,
// .TreatmentMacroAccessor, .EmployeeAccessorReader, .EmployeeAccessorWriter, .Remittance), each working under the
// current login (Facade.Connection.LoginInfo).
using OPUS.DataAccess.Main;

namespace OPUS.BusinessLogic.DA
{
    public static partial class FacadeDB
    {
        /// <summary>
        /// Each get builds a new context on the login's EF connection string, so two reads give two
        /// separate contexts that do not share tracked entities, and the caller owns and disposes
        /// each one.
        /// </summary>
        public static EF.Entities EF
        {
            get { return new EF.Entities(Facade.Connection.LoginInfo.ConnectionStringEF); }
        }

        internal static ADO.FileAccessor FileManagement
        {
            get { return new ADO.FileAccessor(); }
        }

        internal static ADO.PediatricAccessor PediatricManagement
        {
            get { return new ADO.PediatricAccessor(); }
        }

        internal static ADO.TreatmentMacroAccessor TreatmentMacroAccessor
        {
            // Unlike FileManagement, PediatricManagement and Dental, this accessor receives the
            // current LoginInfo through its constructor, read anew at every get.
            get { return new ADO.TreatmentMacroAccessor(Facade.Connection.LoginInfo); }
        }

        internal static ADO.DentalAccessor Dental
        {
            get { return new ADO.DentalAccessor(); }
        }

        public static EmployeeFetcher EmployeeAccessorReader
        {
            // Both employee accessors are new on every get and receive the login through a
            // property initializer right after construction.
            get { return new EmployeeFetcher() { LoginInfo = Facade.Connection.LoginInfo }; }
        }

        public static EmployeeModifier EmployeeAccessorWriter
        {
            get { return new EmployeeModifier() { LoginInfo = Facade.Connection.LoginInfo }; }
        }
    }
}

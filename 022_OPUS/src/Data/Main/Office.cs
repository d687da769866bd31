/*
 * Concrete office record that adds nothing to OfficeBase; both constructors pass straight through
 * to it.
 */
using OPUS.General;
using System.Data;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Summary description for Office
    /// </summary>
    public class Office : OfficeBase
    {
        #region Construktor-funktioner
        public Office()
            : base()
        {
        }

        public Office(DataRow dr)
            : base(dr)
        {
        }
        #endregion
    }
}

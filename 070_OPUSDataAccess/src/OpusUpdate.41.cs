using OPUS.Main;
using System.Text;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Private database support class executes DDL updates.
    /// </summary>
    partial class OpusUpdate
    {

        #region Updates

        /// <summary>
        /// Changed datatype of column RegDate in table CustomerHistory to datetime 
        /// </summary>
        [OpusDB(2147, OpusAppVer.Opus71, 2147, OPUS.Main.OpusBuild.General)]
        public void Update2147()
        {
            // SQL Server converts the existing values in place; if any stored value cannot become
            // a datetime, the whole statement fails and the column keeps its old type.
            MSSQLDM.ExecuteSQL("ALTER TABLE CustomerHistory ALTER COLUMN Regdate DATETIME ");
        }

        /// <summary>
        ///  Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2148, OpusAppVer.Opus71, 2148, OPUS.Main.OpusBuild.General)]
        public void Update2148()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        /// <summary>
        /// Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2149, OpusAppVer.Opus71, 2149, OPUS.Main.OpusBuild.General)]
        public void Update2149()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }



        [OpusDB(2150, OpusAppVer.Opus71, 2150, OPUS.Main.OpusBuild.General)]
        public void Update2150()
        {
        }

        [OpusDB(2151, OpusAppVer.Opus71, 2151, OPUS.Main.OpusBuild.General)]
        public void Update2151()
        {
        }

        [OpusDB(2152, OpusAppVer.Opus71, 2152, OPUS.Main.OpusBuild.General)]
        public void Update2152()
        {
        }

        /// <summary>
        ///  Updated/created SP: SearchFreeWorkPeriodsBELSAVEL
        /// </summary>
        [OpusDB(2153, OpusAppVer.Opus71, 2153, OPUS.Main.OpusBuild.General)]
        public void Update2153()
        {
            DM.CreateSP("SearchFreeWorkPeriodsBELSAVEL");
        }

        [OpusDB(2154, OpusAppVer.Opus71, 2154, OPUS.Main.OpusBuild.General)]
        public void Update2154()
        {
        }






        /// <summary>
        /// Deletes inactive booking categories that are not in use.
        /// </summary>
        [OpusDB(2160, OpusAppVer.Opus71, 2160, OPUS.Main.OpusBuild.General)]
        public void Update2160()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("DELETE FROM BookingCategory \n");
            sb.Append("WHERE  Active = 0 \n");
            // The IS NULL filter is needed because NOT IN against a set that contains a NULL
            // matches no rows, which would make this delete do nothing.
            sb.Append("       AND NOT BookingCategoryGUID IN (SELECT DISTINCT BookingCategory_GUID \n");
            sb.Append("                                       FROM   BaseBookingObject \n");
            sb.Append("                                       WHERE  NOT BookingCategory_GUID IS NULL) ");

            MSSQLDM.ExecuteSQL(sb.ToString());
        }

        #endregion
    }
}

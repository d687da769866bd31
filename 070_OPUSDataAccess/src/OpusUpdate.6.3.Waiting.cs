// steps of OpusUpdate.6.3 that wait for what stands nowhere: Supply, TempTableType, eSpecialFunctionUpdateOption.All (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Properties;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        [OpusDB((short)1523, OpusAppVer.Opus62, (short)1523, OPUS.Main.OpusBuild.General)]
        public void Update1523()
        {
            DM.CreateView(TempTableType.RecordTextView.ToString());
            
        }

        /// <summary>
        /// Addresstype expand, Get rid of postalcode funktionality
        /// </summary>
        [OpusDB((short)1499, OpusAppVer.Opus62, (short)1499, OPUS.Main.OpusBuild.General)]
        public void Update1499()
        {
            // Addresstype expand, Get rid of postalcode funktionality
            DM.CreateView("Customer");
            DM.CreateView("Business");
            DM.CreateView("Enterprise");
            DM.CreateView("Guardian");

            DM.DeleteView("AddressView");
            DM.CreateSP("SelectAddressByID");
            DM.CreateSP("SelectAddressByType");

            var supply = new Supply.Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
            supply.SpecialFunctionUpdateZipcode();
        }

        /// <summary>
        /// InsuranceKindTypeCode2 corresponds to 495 regarding BusinessEntity UseSocialIndividualNumber
        /// </summary>
        [OpusDB((short)1474, OpusAppVer.Opus60, (short)1474, OPUS.Main.OpusBuild.General)]
        public void Update1474()
        {
            // The social insurance update runs only when the database started at a version above
            // 60000.
            if (DM.DB.StartDBVer > 60000)
            {
                var supply = new Supply.Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.All);
            }
        }

        /// <summary>
        /// InsuranceKindTypeCode2 corresponds to 495 regarding BusinessEntity UseSocialIndividualNumber
        /// </summary>
        [OpusDB((short)1471, OpusAppVer.Opus60, (short)1471, OPUS.Main.OpusBuild.General)]
        public void Update1471()
        {
            // The social insurance update runs only when the database started at a version above
            // 60000.
            if (DM.DB.StartDBVer > 60000)
            {
                var supply = new Supply.Supply(this.MSSQLDM.LoginInfo.DBCulture) { LoginInfo = this.MSSQLDM.LoginInfo };
                supply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.All);
            }
        }
    }
}

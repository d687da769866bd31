// Members of Dental moved unchanged out of Dental.12.Tanden.cs: they wait for 022 Tanden facade members still left out or called in another form (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Windows.Forms;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.Server.Facade
{
    public partial class Dental : Base
    {
        public DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessDentalCareContractResponses(businessID, clinicID);
        }

        /// <summary>
        /// Processes the stored claim responses for one business and clinic and returns the
        /// resulting DataSet unchanged. No error handling here, so exceptions reach the caller.
        /// </summary>
        public DataSet ProcessClaimResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessClaimResponses(businessID, clinicID);
        }
    }
}

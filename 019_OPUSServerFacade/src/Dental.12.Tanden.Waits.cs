// Members of Dental moved unchanged out of Dental.12.Tanden.cs: they wait for 022 Tanden facade members still left out or FK schema types written nowhere (see the project file).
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
        /// <summary>
        /// Each call builds a fresh TandenFacade and copies this session's LoginInfo onto it before
        /// use, so the data layer runs under the caller's session. Dropping the assignment would
        /// run the call with no session.
        /// </summary>
        public DataSet GetTreatmentPeriodStart(int actorID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetTreatmentPeriodStart(actorID);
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

        public DataSet ProcessDentalCareContractResponses(int businessID, string clinicID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.ProcessDentalCareContractResponses(businessID, clinicID);
        }

        public DataSet GetDentalExaminationById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationById(ExaminationID);
        }

        public DataSet GetDentalExaminationFIById(int ExaminationID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetDentalExaminationFIById(ExaminationID);
        }

        /// <summary>
        /// The caller's DataSet is passed straight through, and the DataSet the facade returns is
        /// handed back unchanged.
        /// </summary>
        public DataSet InsertDentalExaminationFI(global::System.Data.DataSet dataSetToUse)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.InsertDentalExaminationFI(dataSetToUse);
        }

        public DataSet GetSePreDefDentalContractByBusinessID(int businessID)
        {
            TandenFacade tanFacade = new TandenFacade();
            tanFacade.LoginInfo = LoginInfo;
            return tanFacade.GetSePreDefDentalContractByBusinessID(businessID);
        }
    }
}

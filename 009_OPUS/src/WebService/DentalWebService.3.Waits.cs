// Moved unchanged out of DentalWebService.3.cs: members that wait for the FK Tanden V5-V8 schema types
// (OPUS.DataAccess.Dental.TandenV5..V8, not yet in 022) or for 019 Dental facade members still left out (Dental.N.Tanden.Waits.cs).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.Server.Facade;
using System.Security.Cryptography.X509Certificates;

namespace OPUS.WebService
{
    public partial class DentalWebService : BaseServer
    {
        public DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessDentalCareContractResponses_V2(businessID, clinicID);
        }

        /// <summary>
        /// This is the same processing as the overload above, limited to the response to a single
        /// request ID, such as one returned by a submit call.
        /// </summary>
        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID, requestID);
        }

        public DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.ProcessClaimResponses_V2(businessID, clinicID);
        }

        public DataSet TandenGetSubmitClaimResponse_V2(int businessID)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            return svFacade.TandenGetSubmitClaimResponse_V2(businessID);
        }

        /// <summary>
        /// Reverses and saves a claim request to tandenP/Värderbase
        /// </summary>
        /// <param name="sqlCon">Denna facade metoden ska göra både databasanrop och webbtjänstanrop som hänger ihop. Databasen måste anropas med
        /// samma databas, som uppkopplingen och Transaktionen ligger i efter det att webbtjänstanropet har gjorts. Därför måste
        /// uppkopplingen stickas in i facade metoden. Returneras inte den uppdaterade uppkopplingen kommer NEDAN att anropa databasen mha clientens uppkoppling 
        /// och inte samma uppkoppling som skapades innan webbtjänstanropet gjordes</param>
        /// <param name="trans">Se ovan</param>
        /// <returns>A dataset with the result of the reversal</returns>
        public DataSet TandenReverseAndSaveClaimRequest_V8(int businessID, string organizationNumber, DataSet dsToReverse, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            var svFacade = new Server.Facade.Dental { LoginInfo = LoginInfo };
            // The logged-in user's personal identity number is sent to the facade as the acting
            // user for the reversal. It is read from the session-global user, so it always
            // reflects whoever is logged in, whatever the caller passes.
            var surName = _opusGlb.ActiveUser.PersonalIdentityNumber;

            // The connection and transaction go by ref because the facade makes a web service call
            // between database steps and may hand back a different connection or transaction.
            // After the call returns, the caller must use the values left in sqlCon and trans, not
            // copies taken before the call. Otherwise later statements run outside the transaction
            // the reversal was saved in.
            return svFacade.TandenReverseAndSaveClaimRequest_V8(surName, businessID, organizationNumber, dsToReverse, ref sqlCon, ref trans);
        }

        /// <summary>
        /// GET TANDEN-SUBSCRIPTION-CERTIFICATE
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V8(int businessID)
        {
            // Every method builds a new facade and copies this session's LoginInfo into it, so the
            // facade acts under the caller's login. No facade instance is shared between calls or
            // threads.
            var svFacade = new Server.Facade.Dental {LoginInfo = LoginInfo};
            return svFacade.GetTandenCertificate_V8(businessID);
        }
    }
}

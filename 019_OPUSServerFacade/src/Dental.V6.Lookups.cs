/*
 * Read-only lookups for dental claim messages, FK responses, patients, actors and dental care
 * contracts, each served by one thin wrapper. Every method makes a new data-layer object for the
 * call, gives it this facade's LoginInfo, then calls the matching data-layer method and returns
 * its result unchanged. Most calls go to TandenFacade methods of the same name. No state is kept
 * between calls, so the methods can be called in any order.
 */
using System;
using System.Collections.Generic;
using System.Data;
using Rallavik.BusinessLogic;
using OPUS.Main;
using OPUS.DataAccess.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV6;

using System.Xml.Xsl;
using System.Xml.XPath;

using System.Web.Services.Protocols;

using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;


namespace OPUS.Server.Facade
{
	public partial class Dental : Base
	{








		
		
		

		


		
		
		
		
        
        
		

		



		
		
		
		



		




		
		

		public DataSet GetSeFKResponseMessageByID_V6(int messageID){
			TandenFacade tandenFacade = new TandenFacade();
			// The LoginInfo must be assigned before the call so the data layer works for the
			// current caller; the TandenFacade is built fresh here and dropped after the return.
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeFKResponseMessageByID_V6(messageID);
		}
		
		
		
		public DataSet GetSeFKATBByActorID_V6(int actorID){
			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			return tandenFacade.GetSeFKATBByActorID_V6(actorID); 
		}
		
		public DataSet GetSeFKPatientByActors_V6(DataSet ds, string PatientTableName, string patientPK)
		{

			TandenFacade tandenFacade = new TandenFacade();
			tandenFacade.LoginInfo = LoginInfo;
			// The DataSet, the table name and the key column name are passed on as they are. They
			// must match a table and column in ds, and nothing is checked at this layer.
			return tandenFacade.GetSeFKPatientByActors_V6(ds, PatientTableName, patientPK);
		}

    



        public int GetFaktIDByFKResponseMessageID_V6(int SeFKResponseMessageID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            // The int comes straight from the data layer; this wrapper adds no check for a missing
            // match.
            return tandenFacade.GetFaktIDByFKResponseMessageID_V6(SeFKResponseMessageID);
        }

        public DataSet GetClaimInvoiceInfoByID_V6(int fkActorID, List<string> claims)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            // The claims list is passed through as it is, so any handling of an empty or null list
            // is left to the data layer.
            return tandenFacade.GetClaimInvoiceInfoByID_V6(fkActorID, claims);
        }

        public DataSet GetDentalConractInfoByID_V6(int fkActorID, List<string> ID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            // The spelling "Conract" is the same in this wrapper and in the data-layer method it
            // calls, so renaming one means renaming the other.
            return tandenFacade.GetDentalConractInfoByID_V6(fkActorID, ID);
        }




        





        public DataSet GetSeDentalCareContractByID_V6(int ID)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            return tandenFacade.GetSeDentalCareContractByID_V6(ID);
        }

        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V6(int seDentalCareContractId, Guid messageGuid)
        {
            TandenFacade tandenFacade = new TandenFacade();
            tandenFacade.LoginInfo = LoginInfo;
            // The contract id and the message Guid both go to the data layer, which narrows the
            // lookup to that pair.
            return tandenFacade.GetSeDentalCareContractByIdAndMessageRequestId_V6(seDentalCareContractId, messageGuid);
        }



        public DataSet GetClaimInfoByID_V6(int SeClaimMessageID, int fkActorID)
        {
            // This wrapper and GetLastTreatmentDate_V6 are the only ones that go through
            // TandenFetcher instead of TandenFacade, and it calls the _V3 method. Callers get
            // whatever that fetcher returns, not a facade result.
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            return tandenFetcher.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID);
        }

        /// <summary>
        /// This also uses TandenFetcher rather than TandenFacade, and it returns a DateTime value
        /// instead of a DataSet.
        /// </summary>
        public DateTime GetLastTreatmentDate_V6(int SeClaimMessageID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            // The date comes straight from the fetcher, with no conversion or default applied
            // here.
            return tandenFetcher.GetLastTreatmentDate(SeClaimMessageID);
        }
    }
}

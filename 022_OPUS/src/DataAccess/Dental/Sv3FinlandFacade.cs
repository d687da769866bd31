/*
 * Facade over the Sv3 Finland data. Each method creates a new Sv3FinlandFetcher, or a
 * Sv3FinlandModifier for the two inserts, gives it the facade's LoginInfo and returns its result.
 * Every method except GetSv3FormData catches any exception and returns null, so callers must treat
 * null as failure, with no error detail. With the parameterless constructor, LoginInfo is whatever
 * Base provides.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.General;
using OPUS.DataAccess.Dental;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
     /// Class to fetch Sv3 Finland related data from the database (only for using in BL-class)
     /// </summary>
    public class Sv3FinlandFacade : Base
    {
        public Sv3FinlandFacade()
        {
        }

        public Sv3FinlandFacade(LoginInfo loginInfo)
		{
			// The stored login is handed to every fetcher or modifier this facade creates later.
			LoginInfo = loginInfo;
		}

        /// <summary>
        /// Get connectable column ID's from database
        /// </summary>
        /// <returns></returns>
        public List<string> GetSv3ConnectableUsItems()
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                List<string> list = fetcher.GetSv3ConnectableUsItems();
                return list;
            }
            catch (Exception)
            {
                // Any exception, including one raised while setting the login, becomes null.
                // Callers cannot tell this apart from a fetcher that itself returned null.
                return null;
            }
        }

        /// <summary>
        /// The price-list GUID is passed to the fetcher as a string; the facade neither parses nor
        /// checks it.
        /// </summary>
        public DataSet GetSv3FvTreatments(string priceListGuid)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3FvTreatments(priceListGuid);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3UsTreatments(string priceListGuid)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3UsTreatments(priceListGuid);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3PriceList()
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3PriceList();
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3ActorInfo(string actorId)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3ActorInfo(actorId);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3ConnectionCandidates(string kelaCode, int patientId)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3ConnectionCandidates(kelaCode, patientId);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3FormFiById(int sv3FormId)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3FormFiById(sv3FormId);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Sv3FormID defaults to 0 and is passed through unchanged; how 0 is handled depends on the
        /// fetcher.
        /// </summary>
        public DataSet GetSv3TreatmentFiById(int Sv3TreatmentID, int Sv3FormID = 0)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.GetSv3TreatmentFiById(Sv3TreatmentID, Sv3FormID);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet InsertSv3FormFi(DataSet dataSetToUse)
        {
            try
            {
                // Inserts go through Sv3FinlandModifier rather than the fetcher. The DataSet the
                // modifier returns is passed back unchanged, or null if anything throws.
                Sv3FinlandModifier fetcher = new Sv3FinlandModifier();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = fetcher.InsertSv3FormFi(dataSetToUse);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet InsertSv3TreatmentFi(DataSet dataSetToUse)
        {
            try
            {
                Sv3FinlandModifier modifier = new Sv3FinlandModifier();
                modifier.LoginInfo = LoginInfo;
                DataSet ds = modifier.InsertSv3TreatmentFi(dataSetToUse);
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        public DataSet GetSv3FormTreatments(int sv3FormId)
        {
            try
            {
                Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
                DataSet ds = null;
                return ds;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// There is no try/catch here, so an exception from GetSv3ReportData reaches the caller.
        /// invoiceId and paymentId may be null and are passed on as they are.
        /// </summary>
        public DataSet GetSv3FormData(int sv3FormId, int? invoiceId, int? paymentId)
        {
            //get columns
            Sv3FinlandFetcher fetcher = new Sv3FinlandFetcher();
                fetcher.LoginInfo = LoginInfo;
             return fetcher.GetSv3ReportData(sv3FormId, invoiceId, paymentId);
        }
    }
}

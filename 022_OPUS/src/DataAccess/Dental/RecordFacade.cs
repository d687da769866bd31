/*
 * Thin facade that looks up records by TVRID through a new RecordFetcher, after copying the
 * caller's LoginInfo onto it.
 */
using System.Data;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Summary description for RecordFacade.
    /// </summary>
    public class RecordFacade : Base
    {	
        public RecordFacade()
        {
        }

        public RecordFacade(LoginInfo loginInfo)
		{
			LoginInfo = loginInfo;
		}

        public DataSet GetRecordsByTVRID(int tvrid)
        {
            RecordFetcher fetcher = new RecordFetcher();
            // The fetcher needs the facade's login set before the query runs.
            fetcher.LoginInfo = LoginInfo;
            
            return fetcher.GetRecordByTVRID(tvrid);
        }
    }
}

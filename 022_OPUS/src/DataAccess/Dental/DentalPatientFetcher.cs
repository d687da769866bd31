using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;

using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public class DentalPatientFetcher : General.OPUSFetcher
    {

        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public DentalPatientFetcher()    // constructor 
        {

        }
        #endregion

		#region Methods:Public

        /// <summary>
        /// Retrieves the last examination and X-ray dates from the PatientActor table for a designated Patient ID
        /// </summary>
        /// <param name="patientID">Patient id</param>
        /// <returns>A data set with the row</returns>
        public DataSet GetLastExamXrayByPatientID(int patientID)
        {
            DataSetToUse = new DataSet();

            //Define the select command
            SelectString = "SELECT ExaminationDate, XRayDate, OPGDate, BWDate FROM PatientActor WHERE ActorID = "
                + patientID.ToString();
            
            //Define select command parameters
            selectParamsArrList = new ArrayList(); 

            //Define table mappings
            ArrayList tableMap = new ArrayList();
            tableMap.Add(new DataTableMapping("Table", "Patient"));
            tableMapArray = tableMap;

            //Define update source
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;

        }
        #endregion
    } // end of class DentalPatientFetcher
}

/*
 * Reads pivot grid report definitions, report sources and report data into new DataSets. Each
 * method creates a fresh DataSetToUse and sets the inherited SelectString, CmdType, table mappings
 * and select parameter list. It then calls GetData. For the definition tables it also sets a
 * primary key on the GUID column of the filled table. These fields are shared instance state, so a
 * call must finish its setup before GetData runs. The report data methods run caller-supplied
 * T-SQL and map its result to a caller-chosen table name, optionally with parameters taken from an
 * XML document.
 */
#region Using Directives

using System;
using System.Data;
using System.Data.Sql;
using System.Linq;
using System.Xml.Linq;
using System.Data.SqlClient;
using System.Collections;

using OPUS.General;
using OPUS.DataAccess.General;
#endregion

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// This class is responsible for fetching data from the database.
    /// </summary>
    public class PivotReportDataFetcher : OPUSFetcher
    {

        public PivotReportDataFetcher()
        {

        }

        /// <summary>
        /// Gets the Pivot Grid Reports for this Business
        /// </summary>
        /// <returns></returns>
        public DataSet GetPivotReports(int businessID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT PivotGridReport.* FROM PIVOTGridReport ";

            CmdType = CommandType.Text;

            tableMapArray = new ArrayList();
            // The adapter names its first result set Table, so this mapping stores it as
            // PIVOTGridReport in the filled DataSet.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PIVOTGridReport"));

            selectParamsArrList = null;
            GetData();
            SetPrimaryKeyConstraint(DataSetToUse, "PIVOTGridReport", "PIVOTGridReportGUID", false);

            return DataSetToUse;
        }

        /// <summary>
        /// returns the pivotgridreport with the guid passed in -  
        /// </summary>
        /// <param name="reportGUID"></param>
        /// <param name="pivotGridReportSource_GUID"></param>
        /// <returns></returns>
        public DataSet GetPivotReportByGUID(Guid reportGUID,Guid pivotGridReportSource_GUID)
        {
            DataSetToUse = new DataSet();
            // The GUID is formatted into the text as a quoted literal, and the trailing newline
            // separates it from the optional second query in the same batch.
            SelectString = "SELECT * FROM PIVOTGridReport " +
               "WHERE PivotGridReportGUID = '" + reportGUID.ToString() + "' \n";


            // With a non-empty source GUID the batch returns two result sets, the report and its
            // source. With Guid.Empty only the report is queried.
            if (pivotGridReportSource_GUID != Guid.Empty)
            {
                SelectString = SelectString + " SELECT * FROM PivotGridReportSource " +
               "WHERE PivotGridReportSourceGUID = '" + pivotGridReportSource_GUID.ToString() + "'";
            }

            CmdType = CommandType.Text;

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PivotGridReport"));

            if (pivotGridReportSource_GUID != Guid.Empty)
            {
                // The second result set arrives as Table1, so it is mapped only when the second
                // SELECT was added. The key set below follows the same test.
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "PivotGridReportSource"));
            }

            selectParamsArrList = null;
            GetData();
            SetPrimaryKeyConstraint(DataSetToUse, "PivotGridReport", "PivotGridReportGUID", false);

            if (pivotGridReportSource_GUID != Guid.Empty)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "PivotGridReportSource", "PivotGridReportSourceGUID", false);
            }

            return DataSetToUse;
        }

        /// <summary>
        /// returns the types - 
        /// </summary>
        /// <returns></returns>
        public DataSet GetPivotReportTypes()
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT * FROM PivotGridReportSource";

            CmdType = CommandType.Text;

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PivotGridReportSource"));

            selectParamsArrList = null;

            GetData();
            SetPrimaryKeyConstraint(DataSetToUse, "PivotGridReportSource", "PivotGridReportSourceGUID", false);

            return DataSetToUse;
        }

        /// <summary>
        /// The standard use for this method is to get pivot report data where the report source is a view
        /// </summary>
        /// <param name="commandTSQL"></param>
        /// <param name="dataSourceName"></param>
        /// <returns></returns>
        public DataSet GetPivotReportData(string commandTSQL,string dataSourceName)
        {
            DataSetToUse = new DataSet();
            // The caller's text is run exactly as given, and its first result set is stored under
            // dataSourceName.
            SelectString = commandTSQL;

            CmdType = CommandType.Text;

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", dataSourceName));

            selectParamsArrList = null;

            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// The standard use for when the report source is a stored procedure
        /// </summary>
        /// <param name="commandTSQL"></param>
        /// <param name="dataSourceName"></param>
        /// <param name="xDoc"></param>
        /// <returns></returns>
        public DataSet GetPivotReportData(string commandTSQL, string dataSourceName, XDocument xDoc)
        {
            DataSetToUse = new DataSet();

            // Unlike the other methods, this one passes parameters, and they are built from the
            // XML before the query text is set.
            selectParamsArrList = new ArrayList();

            string parameterName = "";
            string parameterValue = "";

            try
            {
                // Expects a root PivotGridParam element whose children each hold a Parametername
                // and a ParameterValue element. A missing root throws inside the try and surfaces
                // as OpusException.
                foreach (XElement element in xDoc.Element("PivotGridParam").Elements().ToList())
                {
                    // A child lacking either element yields an empty string for that name or value
                    // rather than failing.
                    parameterName = element.Element("Parametername") != null ? element.Element("Parametername").Value.ToString() : "";
                    parameterValue = element.Element("ParameterValue") != null ? element.Element("ParameterValue").Value.ToString() : "";

                    DateTime dateValue;
                    // Any value DateTime.TryParse accepts under the current culture is sent as a
                    // DateTime, so the server receives a date type. Anything else, such as abc, is
                    // sent as a string.
                    if (DateTime.TryParse(parameterValue, out dateValue))
                        selectParamsArrList.Add(new SqlParameter(parameterName, dateValue));
                    else
                        selectParamsArrList.Add(new SqlParameter(parameterName, parameterValue));
                }

                SelectString = commandTSQL;

                CmdType = CommandType.Text;

                tableMapArray = new ArrayList();
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", dataSourceName));
                GetData();

                return DataSetToUse;
            }
            catch (Exception ex)
            {
                // Every failure, from reading the XML through GetData, is wrapped with the
                // original exception kept as the inner exception.
                throw new OpusException("Error in method GetPivotReportData in PivotReportDataFetcher", ex);
            }
        }
    }
}

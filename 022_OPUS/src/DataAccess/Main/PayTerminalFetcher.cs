/*
 * Reads pay terminal data through stored procedures and one text query. It covers physical
 * terminals with their logical terminals, the logical terminals available to a business and
 * computer, and the links between businesses, computers and logical terminals. Each public method
 * sets the shared inherited query fields and then calls GetData, and the result is read from
 * DataSetToUse. The two physical/logical reads map two result sets to named tables and then add
 * keys and a relation, which need those tables to be loaded first.
 */
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic.Extensions;

namespace OPUS.DataAccess.Main
{
	public class PayTerminalFetcher: OPUSFetcher
	{
		public PayTerminalFetcher()
		{
		}

        protected virtual void SetSelectParams(int PTPhysicalID)
        {
            selectParamsArrList = new System.Collections.ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PTPhysicalID", PTPhysicalID));
        }

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new System.Collections.ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PayTerminalPhysical"));
            // Table1 is the name given to the second result set, so the procedure must return the
            // physical rows first and the logical rows second.
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "PayTerminalLogical"));
        }


        /// <summary>
        /// Must run after GetData, because it looks up both mapped tables by name in DataSetToUse.
        /// </summary>
        protected virtual void SetDataSetRelations()
        {
            //Create PrimaryKeyConstraints
            SetPrimaryKeyConstraint(DataSetToUse, "PayTerminalPhysical", "PTPhysicalID", true, -1, -1);
            SetPrimaryKeyConstraint(DataSetToUse, "PayTerminalLogical", "PTLogicalID", true, -1, -1);
            
            //Create datarelation between PayTerminalPhysical and PayTerminalLogical
            DataRelation relPaymentTypeTerminal = new DataRelation
                ("PhysicalToLogical", DataSetToUse.Tables["PayTerminalPhysical"].Columns["PTPhysicalID"],
				DataSetToUse.Tables["PayTerminalLogical"].Columns["PTPhysicalID"]);
            
            DataSetToUse.Relations.Add(relPaymentTypeTerminal);
		    // With constraints enforced, the key columns must be unique. Each PayTerminalLogical
		    // row must also have a PTPhysicalID found among the loaded PayTerminalPhysical rows.
		    DataSetToUse.EnforceConstraints = true;
		}

        public virtual DataSet GetPayTerminalPhysicalByID(int PTPhysicalID)
        {
            DataSetToUse = new DataSet("PayTerminalDataSet");

            SelectString = "SelectPayTerminalPhysicalByID";
            SetSelectParams(PTPhysicalID);
            SetTableMapArray();
            UpdRowSource = System.Data.UpdateRowSource.Both;

            CmdType = CommandType.StoredProcedure;
            //fyller tabellerne i DataSetToUse 

            GetData();

            SetDataSetRelations();

            return DataSetToUse;
        }


        public virtual DataSet GetPayTerminals()
        {
            selectParamsArrList = new System.Collections.ArrayList();
            // The list ends up null, so SelectPayTerminals runs with no parameters.
            selectParamsArrList = null;

            SourceTable = "";

            DataSetToUse = new DataSet("PayTerminalsDataSet");
            SelectString = "SelectPayTerminals";
            SetTableMapArray();
            UpdRowSource = UpdateRowSource.Both;

            CmdType = CommandType.StoredProcedure;
            //fyller tabellerne i DataSetToUse 

            GetData();

            SetDataSetRelations();


            return DataSetToUse;
        }

        public virtual DataSet GetAvailablePayTerminalLogical(int BusinessID, int ComputerID)
        {
            DataSetToUse = new DataSet("PayTerminalsAvailableDataSet");
            // tableMapArray is not reset here, so any mapping left by an earlier call on this
            // instance stays in place.
            SelectString = "SelectAvailablePayTerminals";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));
            selectParamsArrList.Add(new SqlParameter("@ComputerID", ComputerID));

            UpdRowSource = UpdateRowSource.Both;

            SourceTable = "PayTerminalLogical";

            CmdType = CommandType.StoredProcedure;
            //fyller tabellerne i DataSetToUse 

            GetData();

            return DataSetToUse;
        }

        public virtual DataSet GetPayTerminalLink(int BusinessID, int ComputerID)
        {
            DataSetToUse = new DataSet("PayTerminalLinkDataSet");
            SelectString = "SelectPayTerminalLink";

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BusinessID", BusinessID));
            selectParamsArrList.Add(new SqlParameter("@ComputerID", ComputerID));

            UpdRowSource = UpdateRowSource.Both;

            SourceTable = "PayTerminalLink";

            CmdType = CommandType.StoredProcedure;
            //fyller tabellerne i DataSetToUse 

            GetData();

            return DataSetToUse;
        }

        public virtual int GetPayTerminalLinkLogicalID(int BusinessID, int ComputerID)
        {
            // Calls GetPayTerminalLink, so it also overwrites the shared query fields, then passes
            // its PayTerminalLink table and PTLogicalID column to FirstRowOrDefault.
            return SQLExtensionClass.FirstRowOrDefault<int>(GetPayTerminalLink(BusinessID, ComputerID), "PayTerminalLink", "PTLogicalID");
        }

        public virtual DataSet GetPayTerminalLinksAll()
        {
            DataSetToUse = new DataSet("PayTerminalLinks");
            SelectString = "SelectPayTerminalLinksAll";
            // Setting the list to null clears any parameters left from an earlier call.
            selectParamsArrList = null;

            UpdRowSource = UpdateRowSource.Both;

            SourceTable = "PayTerminalLink";

            CmdType = CommandType.StoredProcedure;
            //fyller tabellerne i DataSetToUse 

            GetData();

            return DataSetToUse;
        }

        public virtual List<int> GetBusinessesWithPayTerminalsByComputerID(int computerID)
        {
            DataSetToUse = new DataSet("PayTerminalLinks");
            // selectParamsArrList is not reset here. The computer ID is written into the SQL text
            // instead of being sent as a parameter.
            SelectString = "SELECT [BusinessID], [PTLogicalID], [ComputerID] FROM [PayTerminalLink] WHERE [ComputerID] = " + computerID.ToString();

            UpdRowSource = UpdateRowSource.Both;

            SourceTable = "PayTerminalLink";

            CmdType = CommandType.Text;
            //fyller tabellerne i DataSetToUse 

            GetData();

            int businessID = 0;
            List<int> businesses = new List<int>();
            // Tables[0] is the first table GetData loaded, whatever name it was mapped to.
            for (int i = 0; i < DataSetToUse.Tables[0].Rows.Count; i++)
            {
                
                businessID = DataSetToUse.Tables[0].Rows[i].NotDBNull<int>("BusinessID");
                // Only IDs above zero are kept, and duplicates are not removed. For example,
                // BusinessID values 3, 0 and 3 give the list [3, 3].
                if (businessID > 0)
                {
                    businesses.Add(businessID);
                }
            }

            return businesses;
        }
	}
}

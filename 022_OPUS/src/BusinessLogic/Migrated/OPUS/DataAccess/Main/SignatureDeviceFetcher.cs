/*
 * Reads signature device data through the inherited fetcher. Each method fills the base class
 * fields with a fresh DataSet, the parameter list, a table mapping, the select text and the
 * command type, then calls GetData, which fills DataSetToUse. Because these are shared instance
 * fields, one instance must not run two of these queries at the same time.
 */
using System.Data;
using System.Data.SqlClient;

using OPUS.DataAccess.General;


namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main{
		public class SignatureDeviceFetcher : global::OPUS.DataAccess.General.OPUSFetcher
		{
			public SignatureDeviceFetcher() : base() {}
			
			///<summary>GetData for the table SignatureDevice</summary>
			public DataSet GetSignatureDevices( int computerID)
			{
DataSetToUse = new System.Data.DataSet();			
SignatureDeviceFetcher fetch = this;
selectParamsArrList = new System.Collections.ArrayList();
selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ComputerID", computerID));

tableMapArray = new System.Collections.ArrayList();
// Maps the adapter's default "Table" name to "SignatureDevice", so callers find the rows under
// that table name.
tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SignatureDevice")); 


SelectString = 
"SELECT * FROM SignatureDevice WHERE Computer_ID = @ComputerID ORDER BY Name ";
UpdRowSource= System.Data.UpdateRowSource.Both;
CmdType = System.Data.CommandType.Text;

			GetData();					
			return DataSetToUse;			
			}
			
			
			///<summary>GetData Function for the table lnkSignatureDeviceBusiness</summary>
			public bool IsConnectedSignatureDevice( int signatureDeviceID, int computerID)
			{
DataSetToUse = new System.Data.DataSet();			
SignatureDeviceFetcher fetch = this;
selectParamsArrList = new System.Collections.ArrayList();
selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@SignatureDevice_ID", signatureDeviceID));
selectParamsArrList.Add(new System.Data.SqlClient.SqlParameter("@ComputerID", computerID));

tableMapArray = new System.Collections.ArrayList();
tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkSignatureDeviceBusiness")); 


SelectString = 
"SELECT Business_ID FROM lnkSignatureDeviceBusiness WHERE SignatureDevice_ID = @SignatureDevice_ID AND Computer_ID = @ComputerID ";
UpdRowSource= System.Data.UpdateRowSource.Both;
CmdType = System.Data.CommandType.Text;

			GetData();					
			// Returns true when at least one lnkSignatureDeviceBusiness row links the device to
			// that computer. Tables[0] is the mapped table filled by GetData.
			return (DataSetToUse.Tables[0].Rows.Count>0);			
			}
	}
}

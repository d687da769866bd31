using System.Data;
using System.Data.SqlClient;
using System.Collections;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that retrieve information from the User table in Opus.
	/// </summary>
	public class UserFetcher : General.OPUSFetcher
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserFetcher()
		{
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(int userID)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@UserID",userID));
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(string userName)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@UserName",userName));
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list tableMapArray.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			tableMapArray.Add(new system.DataTableMapping("Table","User"));
		}		

		#region Public Methods
		///<summary>
		///KOMMENTAR - Retrieves a DataSet with user information for the user with the unique identifier value passed from OPUS2 to OPUS2.
		///</summary>
		///<param name="userID">Unique user identifier.</param>
		///<param name="dataSet">DataSet.</param>
		///<returns>DataSet with user information in table User.</returns>
		public virtual DataSet GetUserByID(int userID,DataSet dataSet)
		{
			DataSetToUse = dataSet;

			// The column list must match the User table schema in the DataSet that is passed in,
			// because the adapter fills its columns by name.
			string cmdText = @"
SELECT UserID, 
       TS_User, 
       ExternalUser_ID, 
       Employee_ID, 
       [FullName], 
       ShortName, 
       Username, 
       Description, 
       Active, 
       RegDeletedDate, 
       PersonalIdentityNumber, 
       ForceUpdatePassword, 
       Expires, 
       ExpiryDate, 
       UsePKILogin, 
       EprescriptionAssistant, 
       EprescriptionPrescriber, 
       AnonymizedTimebook,
       SfmAdmin,
	   SfmAssistant,
	   Email
FROM   [User]
WHERE  UserID = @UserID";

            SelectString = cmdText.ToString();

			// A seed and step of -1 give new client rows negative keys (-1, -2, ...) so they
			// cannot clash with positive keys from the database. The User table and UserID column
			// must already exist in the DataSet passed in, or this throws.
			DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementStep = -1;
			
			
			SetSelectParams(userID);
			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.Text;

			try
			{
				GetData();
			}
			catch (SqlException ex) 
			{
				// Rethrowing with throw(ex) resets the stack trace to this line.
				throw(ex);
			}
			return DataSetToUse;
		}
		///<summary>
		///KOMMENTAR - Retrieves a DataSet with user information for the user with the user name passed from OPUS2 to OPUS2.
		///</summary>
		///<param name="userName">Username.</param>
		///<param name="dataSet">DataSet.</param>
		///<returns>DataSet with user information in table User.</returns>
		public virtual DataSet GetUserByUsername(string userName,DataSet dataSet)
		{
			DataSetToUse = dataSet;

			SelectString = "SelectUserByUsername";

			DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementStep = -1;
			
			SetSelectParams(userName);
			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			try
			{
				GetData();
			}
			catch (SqlException ex) 
			{
				throw(ex);
			}
			return DataSetToUse;
		}
		
		public virtual DataSet GetUserList(DataSet dataSet, bool includeNonInteractiveUsers = false)
		{
			DataSetToUse = dataSet;

			SelectString = "SelectUserList";

            // The parameter is sent only when it is true; otherwise the procedure gets no
            // parameter and uses its own default.
            // selectParamsArrList is reset here, so nothing an earlier call on this instance
            // left in it is sent.
            selectParamsArrList = new ArrayList();
            if (includeNonInteractiveUsers)
            {
                selectParamsArrList.Add(new SqlParameter("@IncludeNonInteractiveUsers", true));
            }

            DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementSeed = -1;
			DataSetToUse.Tables["User"].Columns["UserID"].AutoIncrementStep = -1;
						
			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			try
			{
				GetData();
			}
			catch (SqlException ex) 
			{
				throw(ex);
			}
			return DataSetToUse;
		}
        /// <summary>
        /// All entries in table 'dbo.User'
        /// </summary>
        public virtual DataSet GetAllUsers()
        {
            // GetAllUsers builds its own DataSet, so the User table is created from the query
            // result and has none of the negative key settings used above.
            DataSetToUse = new DataSet();


            string cmdText = @"
SELECT UserID, 
       TS_User, 
       ExternalUser_ID, 
       Employee_ID, 
       [FullName], 
       ShortName, 
       U.Username,
       Description, 
       Active, 
       RegDeletedDate, 
       PersonalIdentityNumber, 
       ForceUpdatePassword, 
       Expires, 
       ExpiryDate,
       IsOnlineBooking,
       UsePKILogin, 
       AnonymizedTimebook, 
       SfmAdmin, 
	   SfmAssistant,
       Email,
       EU.ADUser_ID,
       EU.Username AS ExternalUser
FROM   [User] U
LEFT JOIN ExternalUser EU ON U.ExternalUser_ID = EU.ExternalUserID
";

            SelectString = cmdText.ToString();
            selectParamsArrList = new ArrayList();
            CmdType=CommandType.Text;
            SetTableMapArray();
            GetData();

            return DataSetToUse;
        }
		#endregion
		public int? GetBELSAVELUserId()
		{
            // Only the first user with no ExternalUser_ID is returned, and which one that is
            // depends on the order the server chooses, since there is no ORDER BY. The result is
            // null when there is no such user.
            return (int?)ExecuteSQLScalar("Select TOP(1) UserID from [User] WHERE ExternalUser_ID IS NULL");			
		}
	}
}

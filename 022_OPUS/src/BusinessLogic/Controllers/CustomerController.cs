/*
 * Reads and writes customer actor rows in SQL. Creating a customer first inserts the base actor
 * through MainActorController, then inserts the CustomerActor row inside a transaction held in the
 * class fields. After the commit it gets a customer number from CustomerModifier on the same
 * connection and stores it. Updating goes through MainActorController too, then updates
 * CustomerActor and Address, each by its own statement with no transaction opened here. The
 * remaining methods build parameterized queries and return either DataSets or single values.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.Main;
using OPUS.Data.Main;

namespace OPUS.BusinessLogic.Controllers
{
	public class CustomerController
	{
		/// <summary>
		/// CreateCustomer sets the connection and transaction on every call and passes the
		/// connection on to CustomerModifier. No other method here reads either field.
		/// </summary>
		private System.Data.SqlClient.SqlConnection _conn = null;
		private System.Data.SqlClient.SqlTransaction _transaction = null;

        /// <summary>
        /// Returns the ActorID of the first matching row with ActorType 1, or 0 when no row
        /// matches. birthDate must have at least 7 characters, and characters 5 and 6 must parse as
        /// an integer, otherwise Substring or Convert throws.
        /// </summary>
        public int GetCustomerIdByBirthDateAndPersonalNo(string birthDate, string personalNo)
        {
            string birthDateStr = birthDate;

            int birthYear = Convert.ToInt32(birthDateStr.Substring(5, 2));

            // A two-digit value above 80 is reduced by 80 and written back zero-padded, so "92" at
            // index 5 becomes "12" before the query. A value of 80 or below is sent unchanged.
            if (birthYear > 80)
            {
                birthYear -= 80;
                birthDateStr = birthDateStr.Remove(5, 2).Insert(5, birthYear.ToString("D2"));
            }

            List<System.Data.SqlClient.SqlParameter> parameterList = new List<System.Data.SqlClient.SqlParameter>();
            parameterList.Add(new System.Data.SqlClient.SqlParameter("BirthDate", birthDateStr));
            parameterList.Add(new System.Data.SqlClient.SqlParameter("PersonalNo", personalNo));

            System.Data.DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT ActorID from MainActor WHERE BirthDate = @BirthDate AND PersonalNo = @PersonalNo AND ActorType = 1", null, parameterList, null, 30, System.Data.CommandType.Text);

            if (ds.Tables[0].Rows.Count == 0)
            {
                return 0;
            }

            // The cast assumes the database returns ActorID as an int.
            return (int)ds.Tables[0].Rows[0]["ActorID"];
        }

		/// <summary>
		/// Returns the new ActorID. CustomerNo and InvoicingRefNo are inserted as NULL, and
		/// CustomerNo is filled in by the update further down.
		/// </summary>
		public int CreateCustomer( System.Data.DataRow dr )
		{
            _conn = Facade.Connection.CreateConnection();
            _transaction = _conn.BeginTransaction();

			try
			{
                MainActorController mainActorController = new MainActorController();
				
				//Create mainActor
				int actorId = mainActorController.CreateMainActor( dr );
				
				//then create customer...
				string sql = "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked)" +
					" VALUES(@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked);";
				
				List<System.Data.SqlClient.SqlParameter> parameterList = new List<System.Data.SqlClient.SqlParameter>();
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "ActorID", actorId ) );
				// A null RespEmployee_ID is sent as DBNull, so the column is stored as NULL.
				if ( !dr.IsNull( "RespEmployee_ID" ) )
					parameterList.Add( new System.Data.SqlClient.SqlParameter( "RespEmployee_ID", dr["RespEmployee_ID"] ) );
				else
					parameterList.Add( new System.Data.SqlClient.SqlParameter( "RespEmployee_ID", System.DBNull.Value ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "CustomerNo", System.DBNull.Value ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "Protected", dr["Protected"] ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "Speciality", dr["Speciality"] ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "SocialSecurityOfficeNo", dr["SocialSecurityOfficeNo"] ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "InvoicingRefNo", System.DBNull.Value ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "Locked", dr["Locked"] ) );

                int respEmployeeId;
                // When RespEmployee_ID is DBNull its string is empty, so TryParse fails and
                // respEmployeeId stays 0. That 0 is then what CreateNewCustomerNo receives.
                int.TryParse(dr["RespEmployee_ID"].ToString(), out respEmployeeId);
				
				DatabaseFactory.ExecuteNonQuery( sql, _transaction, parameterList, 30 );
				// The commit comes before the customer number is created, so the main actor and
				// CustomerActor inserts are already committed when the number step and its update
				// run.
				_transaction.Commit();
                //Create customerNo and update customerActor
                CustomerModifier customerModifier = new CustomerModifier();
                // CustomerModifier works on the connection opened at the top of this method.
                customerModifier.Conn = _conn;
                int customerNo = customerModifier.CreateNewCustomerNo((ActorType)dr["ActorType"], actorId, respEmployeeId, true);
                sql = "UPDATE CustomerActor SET CustomerNo = @CustomerNo WHERE ActorID = @ActorID";
				parameterList = new List<System.Data.SqlClient.SqlParameter>();
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "CustomerNo", customerNo ) );
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "ActorID", actorId ) );
				// This update runs without the transaction, which was committed earlier.
				DatabaseFactory.ExecuteNonQueryNoTrans( sql, parameterList );

				return actorId;
			}
			catch ( System.Exception )
			{
				_transaction.Rollback();
				throw;
			}
		}

		/// <summary>
		/// Updates the main actor, then the CustomerActor row, then the Address row matched on
		/// Actor_ID, and returns the row's ActorID. The row must hold every column read below, or
		/// the indexer throws.
		/// </summary>
		public int UpdateCustomer( System.Data.DataRow dr )
		{
			MainActorController mainActorController = new MainActorController();
			mainActorController.UpdateMainActor( dr );

			string sql = 
				"UPDATE CustomerActor SET " +
				"RespEmployee_ID=@RespEmployee_ID, Protected=@Protected, Locked=@Locked, " +
				"Speciality=@Speciality, SocialSecurityOfficeNo=@SocialSecurityOfficeNo, InvoicingRefNo=@InvoicingRefNo " +
				"WHERE ActorID=@ActorID";

			List<System.Data.SqlClient.SqlParameter> parameterList = new List<System.Data.SqlClient.SqlParameter>();
			if ( !dr.IsNull("RespEmployee_ID") )
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "RespEmployee_ID", dr["RespEmployee_ID"] ) );
			else
				parameterList.Add( new System.Data.SqlClient.SqlParameter( "RespEmployee_ID", System.DBNull.Value ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Protected", dr["Protected"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Speciality", dr["Speciality"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "SocialSecurityOfficeNo", dr["SocialSecurityOfficeNo"] ) );
			// InvoicingRefNo is set to NULL on every update, whatever the row holds.
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "InvoicingRefNo", System.DBNull.Value ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Locked", dr["Locked"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "ActorID", dr["ActorID"] ) );
			DatabaseFactory.ExecuteNonQueryNoTrans( sql, parameterList );

			//Update address for main actor.
			sql = "UPDATE Address SET " +
					"Address1=@Address1, Address2=@Address2, PostalCode=@PostalCode, " +
					"City=@City, MunicipalityCode=@MunicipalityCode, AddressDiffer=@AddressDiffer " +
					"WHERE Actor_ID=@Actor_ID";

			parameterList = new List<System.Data.SqlClient.SqlParameter>();
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Address1", dr["Address1"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Address2", dr["Address2"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "PostalCode", dr["PostalCode"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "City", dr["City"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "MunicipalityCode", dr["MunicipalityCode"] ) );
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "AddressDiffer", dr["AddressDiffer"] ) );
			// The Address table keys on Actor_ID, which is filled from the row's ActorID column.
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Actor_ID", dr["ActorID"] ) );

			DatabaseFactory.ExecuteNonQueryNoTrans( sql, parameterList );

			return (int)dr["ActorID"];
		}

		// Get all customer information from customer
        public System.Data.DataSet GetCustomer(int actorType, string firstName, string lastName, string title, string companyName)
		{
            // Rows need ActorType -13, and rows whose Active is 0 are excluded. Each non-empty
            // filter argument adds one more AND condition.
            string sql = " SELECT ActorID, CompanyName, OrgNo, Title, FirstName, LastName, EmailExtranet, ActorType ";
            sql += "FROM Customer WHERE ";
            sql += "ActorType = -13 AND Isnull(Active, '') <> 0 ";
            List<System.Data.SqlClient.SqlParameter> paramList = new List<System.Data.SqlClient.SqlParameter>();
            if (!string.IsNullOrEmpty(firstName))
            {
                // The search text goes in as a parameter and is wrapped in % inside SQL, so "ann"
                // matches "Joanna". COALESCE turns a NULL column into an empty string, and an
                // empty string never matches a non-empty search.
                sql += "AND COALESCE(FirstName, '') LIKE '%' + @firstName + '%'";
                paramList.Add(new System.Data.SqlClient.SqlParameter("@firstName", firstName));
            }

            if (!string.IsNullOrEmpty(lastName))
            {
                sql += "AND COALESCE(LastName, '') LIKE '%' + @lastName + '%'";
                paramList.Add(new System.Data.SqlClient.SqlParameter("@lastName", lastName));
            }

            if (!string.IsNullOrEmpty(title))
            {
                sql += "AND COALESCE(Title, '') LIKE '%' + @title + '%'";
                paramList.Add(new System.Data.SqlClient.SqlParameter("@title", title));
            }

            if (!string.IsNullOrEmpty(companyName))
            {
                sql += "AND COALESCE(CompanyName, '') LIKE '%' + @companyName + '%'";
                paramList.Add(new System.Data.SqlClient.SqlParameter("@companyName", companyName));
            }

            return DatabaseFactory.ExecuteDataSet(sql, null, paramList, null, 30, System.Data.CommandType.Text);
		}

		// Gets all sectionactors for a specific customer(p-person)!
		public System.Data.DataSet GetSectionListByParentID( int id )
		{
			List<System.Data.SqlClient.SqlParameter> parameterList = new List<System.Data.SqlClient.SqlParameter>();
			parameterList.Add( new System.Data.SqlClient.SqlParameter( "Home_ID", id ) );

            // Returns the MainActor columns joined with SectionActor for every section whose
            // Home_ID equals id. Descending Active puts rows with higher Active values first.
            return DatabaseFactory.ExecuteDataSet("SELECT * FROM MainActor INNER JOIN SectionActor ON MainActor.ActorID = SectionActor.ActorID "+
			                                     "WHERE SectionActor.Home_ID = @Home_ID ORDER BY Active desc", null, parameterList, null, 30, System.Data.CommandType.Text);
		}


        /// <summary>
        /// Returns null when no row exists or AlternativeId is NULL. Otherwise it returns the value
        /// zero-padded to six digits, so 42 becomes "000042".
        /// </summary>
        public string GetAlternativeId(int customerActorId)
        {
            List<System.Data.SqlClient.SqlParameter> paramList = new List<System.Data.SqlClient.SqlParameter>();
            paramList.Add(new System.Data.SqlClient.SqlParameter("actorId", customerActorId));
            var result = DA.SqlClientDataAccess.ExecuteScalar("SELECT AlternativeId FROM CustomerActor WHERE ActorID = @actorId", paramList);

            if (result == null) return null;
            if (result == DBNull.Value) return null;
            // The cast assumes the scalar comes back as an int. A value with more than six digits
            // is not padded or cut.
            return ((int)result).ToString("D6");
        }
	}

}

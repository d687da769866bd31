/*
 * Writes User table changes from a DataSet back to the database, and inserts a single user from
 * separate values. DeleteUserToSource and UpdateUserToSource fill the insert, update and delete
 * command texts and parameter arrays inherited from OPUSModifier, then call SaveData for the User
 * table. InsertUser fills only the insert fields and calls SaveDataScalar. These fields are
 * instance state kept between calls, so each method clears or overwrites the ones it needs before
 * saving. The HandleSqlExceptions override passes errors to CheckConstraintException with the
 * username index name.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that update User table in Opus.
	/// </summary>
	public class UserModifier : General.OPUSModifier
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserModifier()
		{
		}
		#region Public Methods
		/// <summary>
		/// KOMMENTAR - Delete a User record in the Opus database.
		/// </summary>
		/// <param name="updatedDataSet">A DataSet with user information.</param>
		public virtual DataSet DeleteUserToSource(DataSet updatedDataSet)
		{
			// A null DataSet is returned as it is, and no command fields on this instance are
			// changed.
			if(updatedDataSet!=null)
			{
				// Don't have an insert record.
				insertParams=null;
				// The insert and update text and parameters are emptied so that only the delete
				// command is filled for this save.
				InsertString = "";
				// Don't have an update record.
				updateParams=null;
				UpdateString = "";
				// Set parameters to delete record and execut stored procedure
				deleteParams = new SqlParameter[2];
				// Both values are read from the row's UserID and TS_User columns, so DeleteUser
				// gets the row version that was read with the row.
				deleteParams[0] = new SqlParameter("@UserID",			SqlDbType.Int,		    	4,	"UserID");
				deleteParams[1] = new SqlParameter("@TS_User",			SqlDbType.Timestamp,		8,	"TS_User");
				
				DeleteString = "DeleteUser";
				SourceTable="User";
				CmdType=CommandType.StoredProcedure;

				try
				{
					// FirstReturnedRecord is given for insert and update, which are empty here;
					// the delete gets None.
					SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
				}
				catch (SqlException ex) 
				{
					throw(ex);
				}
			}
			// The DataSet passed in is returned, or null when null was passed.
			return updatedDataSet;
		}

		/// <summary>
		/// The arguments are object so callers can pass DBNull.Value as well as typed values. Each
		/// SqlParameter built from a name and a value infers its SqlDbType from the value's runtime
		/// type.
		/// </summary>
		public virtual int InsertUser(object externalUser_ID, object employee_ID, object fullName, object shortName, object username, object description, object regDeletedDate, object active, object personalIdentityNumber)
		{
			// Only the insert fields and CmdType are set here. The update and delete fields keep
			// whatever an earlier call on this instance left in them.
			insertParams = new SqlParameter[15];
			insertParams[0] = new SqlParameter("@ExternalUser_ID",externalUser_ID);
			insertParams[1] = new SqlParameter("@Employee_ID",employee_ID);
			insertParams[2] = new SqlParameter("@FullName", fullName);
			insertParams[3] = new SqlParameter("@ShortName", shortName);
			insertParams[4] = new SqlParameter("@Username", username);
			insertParams[5] = new SqlParameter("@Description", description);
			insertParams[6] = new SqlParameter("@RegDeletedDate", regDeletedDate);
			insertParams[7] = new SqlParameter("@Active", active);
			insertParams[8] = new SqlParameter("@PersonalIdentityNumber", personalIdentityNumber);
			// The columns InsertUser needs beyond these take the User table's defaults.
			insertParams[9] = new SqlParameter("@ForceUpdatePassword", false);
			insertParams[10] = new SqlParameter("@Expires", false);
			insertParams[11] = new SqlParameter("@ExpiryDate", DBNull.Value);
			insertParams[12] = new SqlParameter("@EprescriptionAssistant", false);
			insertParams[13] = new SqlParameter("@EprescriptionPrescriber", false);
			insertParams[14] = new SqlParameter("@AnonymizedTimebook", false);

			// The InsertUser stored procedure is named directly, unlike the inline INSERT batch in
			// UpdateUserToSource.
			InsertString = "InsertUser";
			CmdType=CommandType.StoredProcedure;

			// The scalar result is unboxed straight to int, so it must be a boxed int. A null
			// result makes the cast throw NullReferenceException, and a boxed long or decimal
			// makes it throw InvalidCastException.
			return (int)SaveDataScalar();
		}     

		/// <summary>
		/// KOMMENTAR - Update a User record in the Opus database.
		/// </summary>
		/// <param name="updatedDataSet">A DataSet with user information.</param>
		public virtual DataSet UpdateUserToSource(DataSet updatedDataSet)
		{
			// Don't have an delete record.
			deleteParams=null;
			// Only the insert and update commands are filled for this save, so added and modified
			// rows can be written but the delete command is left empty.
			DeleteString = "";

			// Set the insert SQL statement an parameters for an new record to create
			insertParams = new SqlParameter[]
				{
					new SqlParameter("@ExternalUser_ID",	SqlDbType.Int,		    	4,	"ExternalUser_ID"),
					new SqlParameter("@Employee_ID",		SqlDbType.Int,				4,	"Employee_ID"),
					new SqlParameter("@FullName",			SqlDbType.NVarChar,		    60,	"FullName"),				
					new SqlParameter("@ShortName",		    SqlDbType.NVarChar,		    6,	"ShortName"),
					new SqlParameter("@Username",			SqlDbType.NVarChar,		    50,	"Username"),
					new SqlParameter("@Description",		SqlDbType.NVarChar,		    100,"Description"),
					new SqlParameter("@RegDeletedDate",		SqlDbType.SmallDateTime,    4,	"RegDeletedDate"),
					new SqlParameter("@Active",				SqlDbType.Bit,		    	1,	"Active"),
					new SqlParameter("@PersonalIdentityNumber", SqlDbType.VarChar,     30,  "PersonalIdentityNumber"),
                    new SqlParameter("@ForceUpdatePassword", SqlDbType.Bit,	1,	"ForceUpdatePassword"),
                    new SqlParameter("@Expires", SqlDbType.Bit, 1, "Expires"),
                    new SqlParameter("@ExpiryDate", SqlDbType.SmallDateTime, 0, "ExpiryDate"),
                    new SqlParameter("@UsePKILogin", SqlDbType.Bit, 0, "UsePKILogin"),
                    new SqlParameter("@EprescriptionAssistant",SqlDbType.Bit, 0, "EprescriptionAssistant"),
                    new SqlParameter("@EprescriptionPrescriber",SqlDbType.Bit, 0, "EprescriptionPrescriber"),
                    new SqlParameter("@AnonymizedTimebook",SqlDbType.Bit, 0, "AnonymizedTimebook"),
                    new SqlParameter("@SfmAdmin",SqlDbType.Bit, 0, "SfmAdmin"),
                    new SqlParameter("@SfmAssistant",SqlDbType.Bit, 0, "SfmAssistant"),
                    new SqlParameter("@Email",SqlDbType.NVarChar, 300, "Email")

				};

			// RegDate and RevDate come from GETDATE() rather than from parameters. The SELECT
			// after the INSERT reads the new row back through @@IDENTITY, so the generated UserID
			// and the new TS_User are returned along with the other columns.
			InsertString = @"
INSERT INTO [User]
    (ExternalUser_ID,
    Employee_ID,
    FullName,
    ShortName,
    Username,
    [Description],
    RegDeletedDate,
    Active,
    PersonalIdentityNumber,
    ForceUpdatePassword,
    Expires,
    ExpiryDate,
    UsePKILogin,
    EprescriptionAssistant,
    EprescriptionPrescriber,
    AnonymizedTimebook,
    RegDate,
    RevDate,
    SfmAdmin,
    SfmAssistant,
    Email)
VALUES
    (@ExternalUser_ID,
    @Employee_ID,
    @FullName,
    @ShortName,
    @Username,
    @Description,
    @RegDeletedDate,
    @Active,
    @PersonalIdentityNumber,
    @ForceUpdatePassword,
    @Expires,
    @ExpiryDate,
    @UsePKILogin,
    @EprescriptionAssistant,
    @EprescriptionPrescriber,
    @AnonymizedTimebook,
    GETDATE(),
    GETDATE(),
    @SfmAdmin,
    @SfmAssistant,
    @Email)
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
FROM [User]
WHERE UserID = @@IDENTITY";

			// Set up update command

			updateParams = new SqlParameter[]
				{
					new SqlParameter("@ExternalUser_ID",	SqlDbType.Int,				4,		"ExternalUser_ID"),
					new SqlParameter("@UserID",				SqlDbType.Int,			    4,		"UserID"),
					new SqlParameter("@TS_User",			SqlDbType.Timestamp,		8,		"TS_User"),
					new SqlParameter("@Employee_ID",		SqlDbType.Int,				4,		"Employee_ID"),
					new SqlParameter("@FullName",			SqlDbType.NVarChar,		    60,		"FullName"),				
					new SqlParameter("@ShortName",			SqlDbType.NVarChar,		    6,		"ShortName"),
					new SqlParameter("@Username",			SqlDbType.NVarChar,		    50,		"Username"),
					new SqlParameter("@Description",		SqlDbType.NVarChar,		    100,	"Description"),
					new SqlParameter("@RegDeletedDate",		SqlDbType.SmallDateTime,    4,		"RegDeletedDate"),
					new SqlParameter("@Active",				SqlDbType.Bit,		    	1,		"Active"),
					new SqlParameter("@PersonalIdentityNumber", SqlDbType.VarChar,     30,  "PersonalIdentityNumber"),
					new SqlParameter("@ForceUpdatePassword", SqlDbType.Bit,	1,	"ForceUpdatePassword"),
                    new SqlParameter("@Expires", SqlDbType.Bit, 1, "Expires"),
                    new SqlParameter("@ExpiryDate", SqlDbType.SmallDateTime, 0, "ExpiryDate"),
                    new SqlParameter("@UsePKILogin", SqlDbType.Bit, 1, "UsePKILogin"),
                    new SqlParameter("@EprescriptionAssistant",SqlDbType.Bit, 0, "EprescriptionAssistant"),
                    new SqlParameter("@EprescriptionPrescriber",SqlDbType.Bit, 0, "EprescriptionPrescriber"),
                    new SqlParameter("@AnonymizedTimebook",SqlDbType.Bit, 0, "AnonymizedTimebook"),
                    new SqlParameter("@SfmAdmin",SqlDbType.Bit, 0, "SfmAdmin"),
                    new SqlParameter("@SfmAssistant",SqlDbType.Bit, 0, "SfmAssistant"),
                    new SqlParameter("@Email",SqlDbType.NVarChar, 300, "Email")
				};

			// The UPDATE changes the row only while TS_User still equals the value read with it.
			// For example, if another save has changed the row, its timestamp differs and zero
			// rows are updated. The following SELECT filters by UserID alone, so it still returns
			// the row as stored.
			UpdateString = @"
UPDATE [User]
SET    
    ExternalUser_ID = @ExternalUser_ID,
    Employee_ID = @Employee_ID,
    FullName = @FullName,
    ShortName = @ShortName,
    Username = @Username,
    [Description] = @Description,
    Active = @Active,
    RegDeletedDate = @RegDeletedDate,
    PersonalIdentityNumber = @PersonalIdentityNumber,
    ForceUpdatePassword = @ForceUpdatePassword,
    Expires = @Expires,
    ExpiryDate = @ExpiryDate,
    UsePKILogin = @UsePKILogin,
    EprescriptionAssistant = @EprescriptionAssistant,
    EprescriptionPrescriber = @EprescriptionPrescriber,
    AnonymizedTimebook = @AnonymizedTimebook,
    RevDate = GETDATE(),
    SfmAdmin = @SfmAdmin,
    SfmAssistant = @SfmAssistant,
    Email = @Email
WHERE UserID = @UserID 
      AND TS_User = @TS_User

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
FROM [User]
WHERE UserID = @UserID";

            SourceTable="User";
			// Text is used because both commands are inline SQL batches, and the one CmdType
			// covers both the insert and the update.
			CmdType=CommandType.Text;

			// FirstReturnedRecord is given for insert and update so that the rows returned by the
			// trailing SELECTs can supply the new values. None is given for the delete, which is
			// empty here.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;
		}

		/// <summary>
		/// This method never returns normally: if CheckConstraintException does not throw for the
		/// IX_User_Username case, the original exception is rethrown.
		/// </summary>
		protected override void HandleSqlExceptions(Exception ex)
		{
			CheckConstraintException(ex, "IX_User_Username", "An user with this name already exists.");
			throw ex;
		}

		#endregion
	}
}
